' Provides random sampling functions and print and export helpers for a C1FlexGrid. Two of the
' samplers draw from VB's shared Rnd generator. NextSeededUniform instead advances its own state
' in Geometry.UiDefaults.RandomSeed, so that value must be positive before the first call, and
' every call changes it. The grid helpers take the grid as Object and reach its members through
' late binding.
Imports C1.Win.C1FlexGrid
Namespace Helpers
Partial Friend Module FlexGridHelpers
    ''' <summary>
    ''' Combines two Rnd draws. When u1 is below 0.919544, one linear formula gives the result.
    ''' Otherwise one of three rejection loops produces a magnitude, and u2 chooses its sign.
    ''' </summary>
    Function NextNormal() As Single
        Dim result As Single
        Dim u1 As Single
        Dim u2 As Single
        Dim x As Single
        u1 = Rnd()
        u2 = Rnd()
        If u1 < 0.919544 Then
            result = 2.40376 * (u2 + u1 * 0.825339) - 2.11403
            Return result
        End If
        ' While Rnd() stays below 1, the square root is at least sqrt(4.46911), which is about
        ' 2.11403. This branch therefore returns only magnitudes at or beyond that bound.
        If u1 >= 0.965487 Then
            Do
                x = Math.Sqrt(4.46911 - 2 * Math.Log(Rnd()))
            Loop While x * Rnd() > 2.11403
        ElseIf u1 >= 0.949991 Then
            Do
                x = 1.8404 + Rnd() * 0.273629
            Loop While 0.398942 * Math.Exp(-x * x / 2) - 0.443299 + x * 0.209694 < Rnd() * 0.0427026
        Else
            Do
                x = Rnd() * 0.28973
            Loop While 0.398942 * Math.Exp(-x * x / 2) - 0.382545 < Rnd() * 0.0163977
        End If
        If u2 <= 0.5 Then x = -x
        result = x
        Return result
    End Function
    Function NextSeededUniform() As Single
        Dim q As Long
        ' Splits the multiply so that 16807 times the seed cannot overflow: 127773 and 2836 are
        ' the quotient and remainder of 2147483647 divided by 16807. Starting from seed 1, q is 0,
        ' so the new seed is 16807 and the function returns about 0.0000078.
        q = CLng(Geometry.UiDefaults.RandomSeed / 127773)
        Geometry.UiDefaults.RandomSeed = 16807 * (Geometry.UiDefaults.RandomSeed - q * 127773) - q * 2836
        ' Adding the modulus moves a non-positive result back into the range 1 to 2147483646.
        If Geometry.UiDefaults.RandomSeed <= 0 Then Geometry.UiDefaults.RandomSeed += 2147483647
        Return Geometry.UiDefaults.RandomSeed * 0.0000000004656612875
    End Function
    Sub PrintGridReport(ByVal grid As Object, ByVal documentName As Object)
        Dim pageSettings As Object = grid.PrintParameters.PrintDocument.DefaultPageSettings
        pageSettings.Landscape = True
        pageSettings.Margins.Left = 100
        pageSettings.Margins.Right = 100
        grid.PrintParameters.HeaderFont = New Font("Tahoma", 12, FontStyle.Bold)
        grid.PrintParameters.FooterFont = New Font("Tahoma", 8, FontStyle.Italic)
        ' Tab characters split the header and footer into sections. The grid fills {0} with the
        ' page number and {1} with the page count.
        Call grid.PrintGrid(documentName, PrintGridFlags.FitToPage Or PrintGridFlags.ShowPrintDialog, documentName & vbTab & Format(Now, "dd/MM/yyyy HH:mm"), "PMT " & vbTab & "Page {0} of {1}")
    End Sub
    Sub ExportGridToFile(ByVal grid As Object, ByVal sheetName As Object)
        Dim sd As System.Windows.Forms.SaveFileDialog
        sd = New System.Windows.Forms.SaveFileDialog()
        sd.DefaultExt = "csv"
        sd.Filter = "All files (*.*)|*.*"
        sd.Title = "Export spread to CSV file..."
        sd.FileName = "Export"
        sd.OverwritePrompt = True
        If sd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Len(sd.FileName) <> 0 Then
                Try
                    ' Writes through SaveExcel with fixed cells included, whatever extension the
                    ' user chose. Any failure is shown with the full exception text and is not
                    ' rethrown.
                    Call grid.SaveExcel(sd.FileName, sheetName, FileFlags.IncludeFixedCells)
                    Call MsgBox("File """ & sd.FileName & """ created successfully.", MsgBoxStyle.OkOnly)
                Catch ex As Exception
                    Call MsgBox("ERROR CREATING FILE." & vbCr & vbCr & ex.ToString(), MsgBoxStyle.OkOnly)
                End Try
            End If
        End If
    End Sub


    Function ComputeInverseValue(ByVal shape As Single, ByVal scale As Single) As Object
        Dim result As Object
        Dim accepted As Single
        Dim invSqrt As Single
        Dim offset As Single
        Dim factor As Single
        Dim bound As Single
        Dim logBound As Single
        Dim u1 As Single
        Dim u2 As Single
        Dim logit As Single
        Dim v As Single
        Dim w As Single
        Dim x As Single
        Dim y As Single

        ' With shape 1, the result reduces to scale times an exponential draw.
        If shape = 1 Then
            result = shape * scale * -Math.Log(Rnd())
            Return result
        End If

        ' For shape above 1, each pass maps u1 through a scaled logit to a candidate v. A cheap
        ' linear test runs first, and the exact log test runs only if it fails.
        If shape > 1 Then
            invSqrt = 1 / Math.Sqrt(2 * shape - 1)
            offset = shape - Math.Log(4)
            factor = shape + 1 / invSqrt
            bound = 4.5
            logBound = 1 + Math.Log(bound)
            Do
                u1 = Rnd()
                u2 = Rnd()
                logit = invSqrt * Math.Log(u1 / (1 - u1))
                v = shape * Math.Exp(logit)
                w = u1 * u1 * u2
                x = offset + factor * logit - v
                If x + logBound - bound * w >= 0 Then
                    accepted = v
                    Exit Do
                End If
                If x >= Math.Log(w) Then
                    accepted = v
                    Exit Do
                End If
            Loop
        ElseIf shape < 1 Then
            ' For shape below 1, offset is greater than 1. When y is at most 1, the candidate is
            ' y^(1/shape), accepted against exp(-v). When y is above 1, the candidate uses a log,
            ' accepted against v^(shape-1). For shape 0.5, offset is about 1.18, and the first
            ' case gives v = y squared.
            offset = (Math.Exp(1) + shape) / Math.Exp(1)
            Do
                u1 = Rnd()
                y = offset * u1
                If y <= 1 Then
                    v = Math.Pow(y, 1 / shape)
                    u2 = Rnd()
                    If u2 <= Math.Exp(-v) Then
                        accepted = v
                        Exit Do
                    End If
                Else
                    v = -Math.Log((offset - y) / shape)
                    u2 = Rnd()
                    If u2 <= Math.Pow(v, shape - 1) Then
                        accepted = v
                        Exit Do
                    End If
                End If
            Loop
        End If

        result = accepted * scale
        Return result
    End Function
End Module
End Namespace
