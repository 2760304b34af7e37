' Writes the current project data to a text model file, which the code's own comments call a GAMS
' model, at a location the user picks in a save dialog. The single method builds each output line
' by joining text fragments from GetResourceByIndex with values from the form's fields
' (_activityCount, _resourceCount, _currentMode, _finishTimes, _precedenceMatrix, Variances,
' ActivityStarts) and from the Geometry.UiDefaults tables. Sections are written in a fixed order:
' activity and resource sets, first and last activity, arcs, per-activity parameters, resource
' start values, a resource-by-activity table, then fixed closing statements. Every array is read
' from index 1 up to the relevant count, so each one must be filled that far before the call.
Imports System.IO

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The only effect is the written file; no form state is changed by the body shown.
    ''' </summary>
    Public Sub GAMSModellSchreiben(ByVal Version As String)
        '###############################################################################################
        '### GAMS Modell als output
        '###############################################################################################

        Dim MyErgebnisDateiDialog As SaveFileDialog
        Dim MyPfad As String
        Dim MyOutputName As String
        Dim MyString As String
        Dim MyZelle As String
        Dim MyVorgang As String
        Dim MyNachfolger As String

        Dim Nknoten As Integer
        Dim Spalte As Integer
        Dim Kante As Integer
        Dim Nachfolger As Integer

        ' The form's SaveFileDialog1 component is reused, so its properties are overwritten on
        ' each call. The suggested name is the Personal folder path followed directly by a
        ' resource fragment, with no separator added here.
        MyErgebnisDateiDialog = SaveFileDialog1
        MyErgebnisDateiDialog.DefaultExt = GetResourceByIndex(7204)
        MyErgebnisDateiDialog.Filter = GetResourceByIndex(7214)
        MyErgebnisDateiDialog.Title = GetResourceByIndex(7266)
        MyErgebnisDateiDialog.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & GetResourceByIndex(186592)

        ' Cancelling the dialog, or confirming an empty name, returns before any file is created.
        If MyErgebnisDateiDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If MyErgebnisDateiDialog.FileName.Length = 0 Then
            Exit Sub
        End If

        ' Only the directory and the bare name are kept. The target path is rebuilt below from
        ' resource fragments, so any extension the user typed is replaced by fragment 7386.
        MyOutputName = Path.GetFileNameWithoutExtension(MyErgebnisDateiDialog.FileName)
        MyPfad = Path.GetDirectoryName(MyErgebnisDateiDialog.FileName)

        ' File.CreateText overwrites an existing file. The Using block closes and flushes the
        ' writer even if a write throws, but IO exceptions are not caught and reach the caller.
        Using Wrt As StreamWriter = File.CreateText(MyPfad & GetResourceByIndex(7380) & MyOutputName & GetResourceByIndex(7386))

            '##Preamble
            MyString = GetResourceByIndex(186652)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7566)
            Call Wrt.WriteLine(MyString)

            '1.1 Set of activities (nodes)
            MyString = GetResourceByIndex(186784)
            ' The first label is written without a leading separator and each later one gets
            ' fragment 7648 before it. With three activities the line is header, L1, sep, L2, sep,
            ' L3, terminator. With zero activities only the header and terminator are written.
            For Nknoten = 1 To _activityCount
                If Nknoten <= 1 Then
                    MyString = MyString & Geometry.UiDefaults.LabelTexts(Nknoten)
                Else
                    MyString = MyString & GetResourceByIndex(7648) & Geometry.UiDefaults.LabelTexts(Nknoten)
                End If
            Next
            MyString = MyString & GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)

            '1.2 Set of resources
            MyString = GetResourceByIndex(186854)
            ' Resource names are built from their numbers, not from labels. Resource 1 uses
            ' fragment 186940 and later ones use fragment 186926, so resource 3 becomes fragment
            ' 186926 followed by "3".
            For Nknoten = 1 To _resourceCount
                If Nknoten <= 1 Then
                    MyString = MyString & GetResourceByIndex(186940) & Nknoten.ToString
                Else
                    MyString = MyString & GetResourceByIndex(186926) & Nknoten.ToString
                End If
            Next
            MyString = MyString & GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)

            MyString = GetResourceByIndex(186950) & _currentMode.ToString & GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)

            'First and last activity
            MyString = GetResourceByIndex(187030) & Geometry.UiDefaults.LabelTexts(1) & GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(187100) & Geometry.UiDefaults.LabelTexts(_activityCount) & GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)

            '1.3 Set of arcs (links)
            MyString = GetResourceByIndex(187170)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)

            ' The loop starts at 2, so activity 1 never gets an arc line. Durations(Nknoten) is
            ' used as the number of PredecessorTable entries in that activity's row. Each entry
            ' writes the activity's own label, fragment 7844, then the entry's label, with 5734
            ' between pairs but not after the last. For example, a count of 2 with entries B and C
            ' gives "A 7844 B 5734 A 7844 C". With a count of 0 the line is just fragment 62238.
            For Nknoten = 2 To _activityCount
                MyVorgang = Geometry.UiDefaults.LabelTexts(Nknoten)
                MyString = GetResourceByIndex(62238)
                For Kante = 1 To Geometry.UiDefaults.Durations(Nknoten)
                    Nachfolger = Geometry.UiDefaults.PredecessorTable(Nknoten, Kante)
                    MyNachfolger = Geometry.UiDefaults.LabelTexts(Nachfolger)
                    If Kante <> Geometry.UiDefaults.Durations(Nknoten) Then
                        MyString = MyString & MyVorgang & GetResourceByIndex(7844) & MyNachfolger & GetResourceByIndex(5734)
                    Else
                        MyString = MyString & MyVorgang & GetResourceByIndex(7844) & MyNachfolger
                    End If
                Next
                Call Wrt.WriteLine(MyString)
            Next

            MyString = GetResourceByIndex(7748)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7756)
            Call Wrt.WriteLine(MyString)

            '1.4 Finish times of the activities
            MyString = GetResourceByIndex(187234)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            ' Each parameter section writes one line per activity in the form label, fragment
            ' 7834, value. Values come from ToString, which follows the current culture.
            For Nknoten = 1 To _activityCount
                MyString = Geometry.UiDefaults.LabelTexts(Nknoten).ToString & GetResourceByIndex(7834) & _finishTimes(Nknoten).ToString
                Call Wrt.WriteLine(MyString)
            Next
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            Call Wrt.WriteLine(GetResourceByIndex(2248))

            '1.5 Variances of the activities
            MyString = GetResourceByIndex(187320)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            For Nknoten = 1 To _activityCount
                MyString = Geometry.UiDefaults.LabelTexts(Nknoten).ToString & GetResourceByIndex(7834) & Variances(Nknoten).ToString
                Call Wrt.WriteLine(MyString)
            Next
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            Call Wrt.WriteLine(GetResourceByIndex(2248))

            '1.6 Factors of the activities
            MyString = GetResourceByIndex(187402)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            For Nknoten = 1 To _activityCount
                MyString = Geometry.UiDefaults.LabelTexts(Nknoten).ToString & GetResourceByIndex(7834) & Geometry.UiDefaults.Factors(Nknoten).ToString
                Call Wrt.WriteLine(MyString)
            Next
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            Call Wrt.WriteLine(GetResourceByIndex(2248))

            '1.7 Start values of the resources
            MyString = GetResourceByIndex(187480)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(7656)
            Call Wrt.WriteLine(MyString)
            ' Row names repeat the fragment 186940 plus number scheme, so they match the resource
            ' set written earlier. The value comes from ActivityStarts at the resource's index.
            For Nknoten = 1 To _resourceCount
                MyString = GetResourceByIndex(186940) & Nknoten.ToString & GetResourceByIndex(7834) & ActivityStarts(Nknoten).ToString
                Call Wrt.WriteLine(MyString)
            Next
            MyString = GetResourceByIndex(7748)
            Call Wrt.WriteLine(MyString)

            '2 Resource table (resources by activities)
            MyString = GetResourceByIndex(187564)
            Call Wrt.WriteLine(MyString)
            ' The header row starts with eight spaces to sit above the row-name column, and each
            ' activity label is right-aligned to width 8. PadLeft never truncates, so a label
            ' longer than eight characters pushes the later columns to the right.
            MyZelle = Space(8)
            MyString = Space(8)
            For Spalte = 1 To _activityCount
                MyZelle = Geometry.UiDefaults.LabelTexts(Spalte).ToString
                MyZelle = MyZelle.PadLeft(8)
                MyString = MyString & MyZelle
            Next
            Call Wrt.WriteLine(MyString)

            ' _precedenceMatrix is indexed (activity, resource): the first index selects the
            ' column and the second the row. Cells are padded to width 8 to line up with the
            ' header.
            For Nknoten = 1 To _resourceCount
                MyZelle = GetResourceByIndex(186940) & Nknoten.ToString
                MyZelle = MyZelle.PadLeft(8)
                MyString = MyZelle
                For Spalte = 1 To _activityCount
                    MyZelle = _precedenceMatrix(Spalte, Nknoten).ToString
                    MyZelle = MyZelle.PadLeft(8)
                    MyString = MyString & MyZelle
                Next
                Call Wrt.WriteLine(MyString)
            Next

            MyString = GetResourceByIndex(6976)
            Call Wrt.WriteLine(MyString)
            Call Wrt.WriteLine(GetResourceByIndex(2248))

            '3 Variables, equations, model and solve statements
            MyString = GetResourceByIndex(8266)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(187656)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(6976)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(8524)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(187734)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(6976)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(187832)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(187912)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188030)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188066)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(8634)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188094)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188170)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188232)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188296)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(6976)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188384)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188412)
            Call Wrt.WriteLine(MyString)
            ' An empty string makes WriteLine emit a blank line that separates the blocks of fixed
            ' statements.
            MyString = ""
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188526)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188570)
            Call Wrt.WriteLine(MyString)
            MyString = ""
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188652)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188774)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(188954)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(189008)
            Call Wrt.WriteLine(MyString)
            MyString = ""
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(189222)
            Call Wrt.WriteLine(MyString)
            MyString = ""
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(9718)
            Call Wrt.WriteLine(MyString)
            MyString = ""
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(189364)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(189438)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(9942)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(189492)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(10140)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(10170)
            Call Wrt.WriteLine(MyString)
            MyString = GetResourceByIndex(10238)
            Call Wrt.WriteLine(MyString)

        End Using

    End Sub

End Class
End Namespace
