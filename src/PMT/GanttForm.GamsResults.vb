' Loads an optimisation result file into the results grid and then redraws the Gantt chart, and
' sets which export and optimisation menu items are visible. GAMSErgebnisEinlesen reads the chosen
' file and fills the grid Ergeb, along with _values and _deviations, from the "verzug" records. It
' then settles _currentIndex, by prompting if needed, and calls gantt. The click handlers pass a
' mode key to the file writers. MIPanschalten derives menu visibility from four
' Geometry.UiDefaults flags.
Option Explicit On
Imports System.IO
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form
    '25.01.2005

#Region "Private Deklarationen"
#End Region

    ''' <summary>
    ''' k counts groups of records by their second field, starting at 1, and indexes _values,
    ''' _deviations and the UiDefaults arrays. For example, second fields A, A, B give k = 1, 1, 2.
    ''' </summary>
    Public Sub GAMSErgebnisEinlesen()
        'Einlesen der Ergebnis-DA von GAMS-Lösung
        'Declare Statements

        Dim ladeDateiDialog As OpenFileDialog
        Dim Mengenstring As String
        Dim TStr() As String
        Dim Teststring() As String
        Dim LSName As String
        Dim k As Integer ' Zählvariable
        Dim z As Integer
        Dim Besetzung As Integer

        ladeDateiDialog = Me.OpenFileDialog1
        ladeDateiDialog.DefaultExt = ""
        ladeDateiDialog.Filter = ""
        ladeDateiDialog.Title = ""
        ladeDateiDialog.FileName = ""
        ladeDateiDialog.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & ""

        'Aufruf des Oeffnungsdialogs
        If ladeDateiDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' A cancelled dialog leaves the grid and the chart as they are.
            Exit Sub
        End If

        If Len(ladeDateiDialog.FileName) = 0 Then
            Exit Sub
        End If

#Region "GAMS-Ergebnisse einlesen"
        'Einlesen der .put-Datei
        Using infile As New StreamReader(ladeDateiDialog.FileName)
            Mengenstring = infile.ReadToEnd
        End Using

        ' This keeps only row 0 and blanks its columns 3 to 5, so rows from an earlier load don't
        ' remain.
        Me.Ergeb.Rows.Count = 1
        Me.Ergeb(0, 3) = ""
        Me.Ergeb(0, 4) = ""
        Me.Ergeb(0, 5) = ""

        ReDim TStr(200)
        TStr = Split(Mengenstring, "")

        z = 0
        LSName = ""
        k = 0

        ' The loop stops at the end of the parts or at the first part containing "verzugmax". That
        ' part also contains "verzug", so stopping here keeps it from being read as a data record.
        Do While z <= UBound(TStr) AndAlso Not TStr(z).Contains("verzugmax")
            ReDim Teststring(10)
            Teststring = Split(TStr(z), "")
            z = z + 1

            If Teststring(0).Contains("verzug") Then
                ' Only a change from the previous name advances k. A name that comes back after
                ' another name starts a new group.
                If LSName <> Teststring(1) Then
                    LSName = Teststring(1)
                    k = k + 1
                End If

                Besetzung = CInt(Regex.Replace(Teststring(2), "", ""))

                ' Only records with a positive fourth field are stored. For example, Besetzung 5
                ' with a factor of 3 gives a deviation of 2.
                If CSng(Trim(Teststring(3))) > 0 Then
                    _values(k) = Besetzung
                    _deviations(k) = _values(k) - Geometry.UiDefaults.Factors(k)
                    Me.Ergeb.AddItem(CStr(Geometry.UiDefaults.LabelTexts(k)) & "" & CStr(_deviations(k)) & "" & _values(k).ToString)
                End If
            End If
        Loop
#End Region

' Val returns 0 for non-numeric text, so zero, text and conversion errors all lead to a new
' prompt. When _isActive is False, _currentIndex keeps its previous value.
nochmal:
        If _activityCount > 1 Then
            If _isActive Then
                Try
                    _currentIndex = CInt(Val(InputBox(Localization.SharedState.MessagePrefix & "", Me.Text, "", -1, -1)))
                    If _currentIndex = 0 Then GoTo nochmal
                Catch ex As Exception
                    GoTo nochmal
                End Try
            End If
        Else
            ' With one activity or none, index 1 is chosen without a prompt.
            _currentIndex = 1
        End If

        gantt()
    End Sub


    Private Sub OnExportAmplClick(sender As System.Object, e As System.EventArgs)
        'Statistikdaten in DA schreiben
        AMPLDateiSchreiben("vollstat")
    End Sub

    Private Sub OnExportAmplAltClick(sender As System.Object, e As System.EventArgs)
        'Kritische Belegungstage
        AMPLDateiSchreiben("pmameld")
    End Sub

    Private Sub OnExportOplClick(sender As System.Object, e As System.EventArgs)
        'Schichtplandaten in DA schreiben
        OPLDateienSchreiben()
    End Sub

    ''' <summary>
    ''' Start failures are shown to the user rather than propagated.
    ''' </summary>
    Private Sub OnOptimizeOnlineClick(sender As System.Object, e As System.EventArgs)
        Try
            Process.Start("SAPAnbindung")
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The optimisation menu is only ever hidden here, when all four flags are False. The Python
    ''' separator is never made visible here, only hidden.
    ''' </summary>
    Public Sub MIPanschalten()
        'Neue Aufteilung der Menüs (05.02.2010)
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag And Not Geometry.UiDefaults.IsVisibleFlag And Not Geometry.UiDefaults.IsDirtyFlag Then
            Me.OptimierungMenuItem.Visible = False
        End If

        If Geometry.UiDefaults.IsLockedFlag Then
            Me.AmplLocalFileCreateMenuItem.Visible = True
            Me.AmplNewFileCreateMenuItem.Visible = True
            Me.OnlineOptimizeMenuItem.Visible = True
        Else
            Me.AmplLocalFileCreateMenuItem.Visible = False
            Me.AmplNewFileCreateMenuItem.Visible = False
            Me.OnlineOptimizeMenuItem.Visible = False
        End If

        If Geometry.UiDefaults.IsVisibleFlag Then
            Me.OplFileCreateMenuItem.Visible = True
        Else
            Me.OplFileCreateMenuItem.Visible = False
        End If

        If Geometry.UiDefaults.IsActiveFlag Then
            Me.GamsFileCreateMenuItem.Visible = True
            Me.GamsResultReadMenuItem.Visible = True
        Else
            Me.GamsFileCreateMenuItem.Visible = False
            Me.GamsResultReadMenuItem.Visible = False
        End If

        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag Then
            Me.PythonSeparator.Visible = False
        End If

        If Geometry.UiDefaults.IsDirtyFlag Then
            Me.PythonModelMenuItem.Visible = True
        Else
            Me.PythonSeparator.Visible = False
            Me.PythonModelMenuItem.Visible = False
        End If
    End Sub
End Class
End Namespace
