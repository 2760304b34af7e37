' Helper routines for the main program: lookups that map module captions to short names or ribbon
' IDs, text cleanup and counting, decimal-separator normalization, extracting a title from a
' document path, chart styling, and a WibuKey dongle license check. The three caption lookups all
' scan the shared module arrays over indices 1 to 100 and stop at the first match. checkbox hands
' each dongle box entry to RestZeit, which reports back through ByRef arguments.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports System.Management
Imports WIBUKEYLib
Namespace PMT
Partial Module pomall

    ''' <summary>
    ''' Returns the short form of the first slot whose ribbon caption equals MName, or an empty
    ''' string if none does. On an exception the error goes to AllgemeinerFehler and the empty
    ''' default is returned.
    ''' </summary>
    Public Function FormNamevonQATCaption(ByVal MName) As String
        Dim i As Integer

        FormNamevonQATCaption = ""
        Try
            For i = 1 To 100
                If ModulRibbonCaption(i) = MName Then
                    FormNamevonQATCaption = CStr(ModulKurzform(i))
                    Exit For
                End If
            Next i
        Catch ex As Exception
            Call AllgemeinerFehler(ex)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Same scan as FormNamevonQATCaption, but returns ModulRibbonName, the ribbon ID, for the
    ''' matched slot.
    ''' </summary>
    Public Function QATIDvonQATCaption(ByVal MName) As String
        Dim i As Integer

        QATIDvonQATCaption = ""
        Try
            For i = 1 To 100
                If ModulRibbonCaption(i) = MName Then
                    QATIDvonQATCaption = ModulRibbonName(i)
                    Exit For
                End If
            Next i
        Catch ex As Exception
            Call AllgemeinerFehler(ex)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Matches against ModulCaption rather than the ribbon caption; the GoTo to label 1000 leaves
    ''' the loop at the first match.
    ''' </summary>
    Public Function Kurz(ByVal MName) As String
        Dim i As Integer

        Kurz = ""
        Try
            For i = 1 To 100
                If ModulCaption(i) = MName Then
                    Kurz = ModulKurzform(i)
                    GoTo 1000
                End If
            Next i
1000:
        Catch ex As Exception
            Call AllgemeinerFehler(ex)
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' The replacements are nested, so they run from the innermost outward and later ones also act
    ''' on text produced by earlier ones. Carriage returns become "&lt;br&gt;".
    ''' </summary>
    Public Function XMLPolishOut(ByVal txtString) As String
        XMLPolishOut = Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(txtString, Chr(13), "<br>", 1, -1, CompareMethod.Binary), ChrW(1606), "ü", 1, -1, CompareMethod.Binary), ChrW(1614), "Ü", 1, -1, CompareMethod.Binary), ChrW(1574), "ä", 1, -1, CompareMethod.Binary), ChrW(1580), "Ä", 1, -1, CompareMethod.Binary), ChrW(1604), "ö", 1, -1, CompareMethod.Binary), ChrW(1598), "Ö", 1, -1, CompareMethod.Binary), ChrW(8222), "„", 1, -1, CompareMethod.Binary), ChrW(8230), ChrW(8220), 1, -1, CompareMethod.Binary), ChrW(723), "-", 1, -1, CompareMethod.Binary), ChrW(8216), "'", 1, -1, CompareMethod.Binary), ChrW(8220), "'", 1, -1, CompareMethod.Binary)
    End Function
    ''' <summary>
    ''' Counts non-overlapping, case-insensitive occurrences of kw by cutting the string after each
    ''' hit. For "abcabc" and "bc", the first hit at 2 keeps Right(…, 6-2-2+1=3) = "abc", the second
    ''' hit leaves "", and the result is 2.
    ''' </summary>
    Public Function SearchForKW(ByVal str, ByVal kw) As Long
        Dim myStr As String
        Dim res As Long
        Dim num As Integer
        myStr = str
        Do
            res = InStr(1, myStr, kw, CompareMethod.Text)
            If res = 0 Then
                SearchForKW = 0
                Exit Do
            Else
                num = num + 1
            End If
            myStr = Microsoft.VisualBasic.Right(myStr, Len(myStr) - res - Len(kw) + 1)
        Loop Until res = 0
        SearchForKW = num
    End Function
    ''' <summary>
    ''' Converts the decimal separator to match strPunkt: "3.5" becomes "3,5" when strPunkt is ",".
    ''' Any other strPunkt value returns wert unchanged.
    ''' </summary>
    Public Function strSingle(ByVal wert) As String
        strSingle = wert
        If strPunkt = "," Then
            strSingle = Replace(wert, ".", ",", 1, -1, CompareMethod.Binary)
        ElseIf strPunkt = "." Then
            strSingle = Replace(wert, ",", ".", 1, -1, CompareMethod.Binary)
        End If
    End Function

    ''' <summary>
    ''' Checks for a WibuKey license and returns True or False. Failures after Open or Access return
    ''' False, and error code 35 also shows the "no free accesses" message. When no valid remaining
    ''' value is found, the End statement ends the whole application rather than returning.
    ''' </summary>
    Function checkbox()
        Dim fc As Long
        Dim uc As Long
        Dim davor As Long
        Dim danach As Long
        Dim WkBox As WIBUKEYLib.Wibukey
        Dim anzahl As Integer
        Dim anzahlText As String
        Dim adresse As Object

        checkbox = False
        WkBox = New WIBUKEYLib.Wibukey()
        fc = 2724
        uc = 9500
        WkBox.WkBoxSimUsed = False
        WkBox.ExpirationDateCheckMode = False
        WkBox.RestrictedUserQuantityMode = True
        WkBox.UsedSubsystems = 3
        WkBox.RestrictedUserQuantityMode = True
        WkBox.FirmCode = fc
        WkBox.UserCode = uc
        WkBox.TextData = "MTRK"
        WkBox.Open()
        If WkBox.LastErrorCode > 0 Then
            If WkBox.LastErrorCode = 35 Then
                MsgBox("Keine freien Zugriffe vorhanden", MsgBoxStyle.Critical, "Warnung")
            End If
            checkbox = False
            Exit Function
        End If
        WkBox.Access()
        If WkBox.LastErrorCode > 0 Then
            If WkBox.LastErrorCode = 35 Then
                MsgBox("Keine freien Zugriffe vorhanden", MsgBoxStyle.Critical, "Warnung")
            End If
            checkbox = False
            Exit Function
        End If
        ' A subsystem other than "LOCAL" is checked with expiration-date mode on; the local branch
        ' turns it off.
        If WkBox.UsedSubsystem.ServerName <> "LOCAL" Then
            WkBox.UsedSubsystem.First()
            WkBox.UsedSubsystem.Next()
            anzahl = WkBox.UsedSubsystems
            anzahlText = anzahl.ToString()
            adresse = WkBox.UsedSubsystem.Address
            WkBox.ExpirationDateCheckMode = True
            If Not WkBox.CheckEntry() Then Exit Function
            davor = 0
            danach = 0
            WkBox.UsedBoxEntry.First()
            ' Walks the box entries until RestZeit marks one as valid by setting danach to 1.
            ' davor keeps the value from that entry.
            Do While Not WkBox.UsedBoxEntry.EOF And danach = 0
                RestZeit(WkBox, davor, danach)
                WkBox.UsedBoxEntry.Next()
            Loop
            If davor <= 0 Then
                MsgBox("Keine freien Zugriffe vorhanden", MsgBoxStyle.Critical, "Warnung")
                checkbox = False
                End
            End If
            checkbox = True
        Else
            checkbox = True
            WkBox.ExpirationDateCheckMode = False
            If Not WkBox.CheckEntry() Then Exit Function
            davor = 0
            danach = 0
            WkBox.UsedBoxEntry.First()
            Do While Not WkBox.UsedBoxEntry.EOF And danach = 0
                RestZeit(WkBox, davor, danach)
                WkBox.UsedBoxEntry.Next()
            Loop
            If davor <= 0 Then
                MsgBox("Die Lizenz ist abgelaufen", MsgBoxStyle.Critical, "Warnung")
                checkbox = False
                End
            End If
            checkbox = True
        End If
    End Function

    ''' <summary>
    ''' Only a valid entry changes the ByRef arguments: EDGefunden becomes 1 and restlaufzeit takes
    ''' the added entry. A value of 65535 is stored as 0, which checkbox then treats as no remaining
    ''' license.
    ''' </summary>
    Public Sub RestZeit(ByVal wk As Object, ByRef restlaufzeit As Long, ByRef EDGefunden As Long)
        If CType(wk, IWibukey).UsedBoxEntry.IsValid Then
            EDGefunden = 1
            If CType(wk, IWibukey).UsedAddedEntry = 65535 Then
                restlaufzeit = 0
            Else
                restlaufzeit = CType(wk, IWibukey).UsedAddedEntry
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the help file HilfeDatei with Frm_Hauptmenue3 as the parent form.
    ''' </summary>
    Private Sub Hilfe_Click(ByVal sender As System.Object, ByVal e As System.Object)
        Help.ShowHelp(Frm_Hauptmenue3, HilfeDatei)
    End Sub

    ''' <summary>
    ''' Drops characters from the end until the text ends in "doc", then cuts those three letters.
    ''' "C:\Forms\Bericht.doc" gives "C:\Forms\Bericht." with the dot kept. If no match is found
    ''' before the length reaches 10, the original text is returned.
    ''' </summary>
    Function FormTitelausText(ByVal Pfad) As Object
        Dim gefunden As Boolean
        Dim tit As String

        gefunden = False
        tit = Pfad
        Do
            If Microsoft.VisualBasic.Right(Pfad, 3) = "doc" Then
                gefunden = True
                Exit Do
            End If
            If Len(Pfad) <= 10 Then Exit Do
            Pfad = Microsoft.VisualBasic.Left(Pfad, Len(Pfad) - 1)
        Loop

        If gefunden Then
            FormTitelausText = Microsoft.VisualBasic.Left(Pfad, Len(Pfad) - 3)
        Else
            FormTitelausText = tit
        End If
    End Function
    ''' <summary>
    ''' Applies a shared header, border and plot-area look to a chart passed as Object, so members
    ''' are resolved at run time. Colors come from Module1.
    ''' </summary>
    Public Sub ChartStil(ByVal Chart As Object)
        With Chart
            .Header.Visible = True
            .Header.Style.Font = New System.Drawing.Font("Calibri", 14)
            .Header.Style.BackColor = Module1.HeaderStyleBackColor
            .Header.Style.BackColor2 = Module1.HeaderStyleBackColor2
            .Header.Style.ForeColor = System.Drawing.Color.Black
            .Header.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Solid
            .BorderStyle = BorderStyle.None

            .ChartArea.PlotArea.GradientStyle = C1.Win.C1Chart.GradientStyleEnum.None
            .BackColor = System.Drawing.Color.White
            .ChartArea.PlotArea.BackColor = Module1.ChartAreaPlotAreaBackColor
            .ChartArea.PlotArea.BackColor2 = Module1.ChartAreaPlotAreaBackColor2
            .ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Solid
            .ChartArea.Style.Border.Rounding.All = 0
            .Style.Border.Color = System.Drawing.Color.White
        End With
    End Sub

End Module
End Namespace
