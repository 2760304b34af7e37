' Reads an optimiser result file chosen by the user and turns it into start and finish times per
' project. It fills the result grid, may ask the user for a step value, and then redraws the
' resource load and both Gantt charts. Two handlers write data files under fixed names, and a
' third opens a file with its associated program. A final method shows or hides the optimisation
' menu entries from four flags in Geometry.UiDefaults.
Imports System.Text.RegularExpressions

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Returns with nothing changed if the dialog is cancelled or gives no file name. Otherwise
        ''' it reads the whole file at once, rebuilds the grid from the matching lines and then
        ''' redraws the charts from the new times.
        ''' </summary>
        Public Sub GAMSErgebnisEinlesen()

            Dim AktuelleIteration As Integer
            Dim Verzeichnis As String
            Dim DateiName As String
            Dim Dialog As System.Windows.Forms.OpenFileDialog
            Dim Auswertung As String
            Dim Projekte() As String
            Dim AktuellerProNr As Integer
            Dim ProNr As Integer
            Dim LetztesProjekt As String
            Dim FileReader As System.IO.StreamReader
            Dim Resultate() As String

            '1. Datei auswählen
            Dialog = Me.OpenFileDialog1
            Dialog.DefaultExt = GetResourceByIndex(10260)
            Dialog.Filter = GetResourceByIndex(189668)
            Dialog.Title = GetResourceByIndex(10344)
            Dialog.FileName = "AnalyseErgebnisGAMS.dat"
            Dialog.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & GetResourceByIndex(189766)
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            If Len(Dialog.FileName) = 0 Then Return

            DateiName = IO.Path.GetFileNameWithoutExtension(Dialog.FileName)
            Verzeichnis = IO.Path.GetDirectoryName(Dialog.FileName)
            String.Concat(Verzeichnis, vbTab, DateiName)

            '2. FileReader öffnen
            FileReader = New System.IO.StreamReader(Dialog.FileName)
            Using FileReader
                Auswertung = FileReader.ReadToEnd
            End Using

            ' Only the first row is kept and its columns 3 to 5 are blanked, so results from an
            ' earlier run are gone before new rows are added.
            Me.ResultGrid.Rows.Count = 1
            Me.ResultGrid(0, 3) = ""
            Me.ResultGrid(0, 4) = ""
            Me.ResultGrid(0, 5) = ""

            ReDim Projekte(200)
            ' CRLF is turned into LF before splitting on LF, so files with either line ending give
            ' the same lines.
            Projekte = Split(Replace(Auswertung, vbCrLf, vbLf), vbLf, -1, CompareMethod.Binary)

            AktuelleIteration = 0
            LetztesProjekt = ""
            AktuellerProNr = 0

            ' Lines are read until one contains this marker text, or until the last line has been
            ' read if the marker is missing.
            Do While AktuelleIteration < Projekte.Length AndAlso Not Projekte(AktuelleIteration).Contains(GetResourceByIndex(10496))
                ReDim Resultate(10)
                Resultate = Split(Projekte(AktuelleIteration), ";", -1, CompareMethod.Binary)
                ' The counter moves on before the line is handled, so the loop condition next
                ' looks at the following line.
                AktuelleIteration = AktuelleIteration + 1

                ' Lines matching here must have at least four semicolon-separated fields, because
                ' fields 1 to 3 are read.
                If Resultate(0).Contains(GetResourceByIndex(10474)) Then
                    ' The project number goes up whenever field 1 differs from the last matching
                    ' line, starting at 1. Field 1 values A, A, B give 1, 1, 2; A, B, A give 1, 2,
                    ' 3.
                    If LetztesProjekt <> Resultate(1) Then
                        LetztesProjekt = Resultate(1)
                        AktuellerProNr = AktuellerProNr + 1
                    End If

                    ' Every match of the resource pattern is removed from field 2, and the rest
                    ' must convert to an integer; that value becomes the finish time.
                    ProNr = CInt(Regex.Replace(Resultate(2), GetResourceByIndex(10480), ""))

                    ' Lines whose field 3 converts to zero or less record nothing. Start equals
                    ' finish minus the project's factor, so a finish of 12 and a factor of 5 give
                    ' a start of 7.
                    If CSng(ConvertWithConverter(Resultate(3))) > 0 Then
                        _finishTimes(AktuellerProNr) = ProNr
                        _startTimes(AktuellerProNr) = _finishTimes(AktuellerProNr) - Geometry.UiDefaults.Factors(AktuellerProNr)
                        Me.ResultGrid.AddItem(CStr(Geometry.UiDefaults.LabelTexts(AktuellerProNr)) & "; " & CStr(_startTimes(AktuellerProNr)) & "; " & _finishTimes(AktuellerProNr).ToString())
                    End If
                End If
            Loop

            FormatResultGrid(CStr(Localization.SharedState.ResultCaption))

            ' With one resource or fewer the step is 1. Otherwise, if Gantt is on, the prompt
            ' repeats until Val yields a nonzero value, and conversion errors are ignored. If
            ' neither case applies, the earlier step is kept.
            If _resourceCount <= 1 Then
                _currentStep = 1
            ElseIf _ganttEnabled Then
                Do
                    Try
                        _currentStep = CInt(Val(InputBox(Localization.SharedState.PromptPrefix & GetResourceByIndex(2432), Me.Text, GetResourceByIndex(28086))))
                        If _currentStep <> 0 Then Exit Do
                    Catch ex As Exception
                    End Try
                Loop
            End If

            ' All three drawings read the start and finish arrays filled above.
            Me.RessourcenBelastung()
            Me.gantt()
            Me.MaschinenGantt()
        End Sub

        Private Sub HandleWriteDataFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DatDateiSchreiben("alleAnalyseErgebnisse.dat")
        End Sub

        Private Sub HandleWriteSecondFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
            Call DatDateiSchreiben("SolverErgebnisse.dat")
        End Sub

        ''' <summary>
        ''' Opens the file with its associated program; any failure is ignored without a message.
        ''' </summary>
        Private Sub HandleExecuteClick(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Process.Start("alleAnalyseErgebnisse.kry")
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Each flag controls its own group of entries: locked controls AMPL, NEOS and online;
        ''' visible controls OPL; active controls GAMS export and import; dirty controls Python. The
        ''' separators here are only ever hidden, never shown.
        ''' </summary>
        Public Sub MIPanschalten()

            If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag And Not Geometry.UiDefaults.IsVisibleFlag And Not Geometry.UiDefaults.IsDirtyFlag Then
                Me.OptimierungToolStripMenuItem.Visible = False
            End If

            Me.MipToolStripSeparator.Visible = False

            If Geometry.UiDefaults.IsLockedFlag Then
                Me.AmplDateilokalErzeugenToolStripMenuItem.Visible = True
                Me.AmplDateiNeosErzeugenToolStripMenuItem.Visible = True
                Me.OnlineOptimierenToolStripMenuItem.Visible = True
            Else
                Me.AmplDateilokalErzeugenToolStripMenuItem.Visible = False
                Me.AmplDateiNeosErzeugenToolStripMenuItem.Visible = False
                Me.OnlineOptimierenToolStripMenuItem.Visible = False
            End If

            If Geometry.UiDefaults.IsVisibleFlag Then
                Me.OplDateiErzeugenToolStripMenuItem.Visible = True
            Else
                Me.OplDateiErzeugenToolStripMenuItem.Visible = False
            End If

            If Geometry.UiDefaults.IsActiveFlag Then
                Me.GamsDateiErzeugenToolStripMenuItem.Visible = True
                Me.GamsResultEinlesenToolStripMenuItem2.Visible = True
            Else
                Me.GamsDateiErzeugenToolStripMenuItem.Visible = False
                Me.GamsResultEinlesenToolStripMenuItem2.Visible = False
            End If

            If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsVisibleFlag And Not Geometry.UiDefaults.IsActiveFlag Then
                Me.PythonToolStripSeparator.Visible = False
            End If

            If Geometry.UiDefaults.IsDirtyFlag Then
                Me.PythonModellToolStripMenuItem.Visible = True
            Else
                Me.PythonToolStripSeparator.Visible = False
                Me.PythonModellToolStripMenuItem.Visible = False
            End If
        End Sub

    End Class
End Namespace
