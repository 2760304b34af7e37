Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers the lot-sizing and MRP screens (issue 9) call and no piece in the build held.
''' </summary>
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function GetObjectByIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Controls"
    ''' <summary>Gives a FlexChart the program's look (pomall.FlexchartStil).</summary>
    Friend Sub ResetControl(ByVal chart As Object)
        'PENDING-POMALL PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetDefaultWindowColor() As Color
        Return SystemColors.Window
    End Function

    ''' <summary>Writes a number into a text box in the given format.</summary>
    Friend Sub SetHelperValue(ByVal target As Object, ByVal value As Object, ByVal fmt As String)
        target.Text = Format(value, fmt)
    End Sub

    ''' <summary>Puts a count box back to its limit and says why.</summary>
    Friend Sub SetLowerLimit(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Information)
        box.Text = CStr(limit)
    End Sub

    Friend Sub SetUpperLimit(ByVal box As Object, ByVal limit As Integer, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Information)
        box.Text = CStr(limit)
    End Sub

    Friend Sub ShowControlHelp(ByVal parent As Object, ByVal url As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String))
    End Sub

    Friend Sub ShowControlHelpTopic(ByVal parent As Object, ByVal url As Object, ByVal navigator As HelpNavigator, ByVal param As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, param)
    End Sub
#End Region

#Region "Grid jobs of the context menus (pomall)"
    ''' <summary>Saves the grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub BindHandler(ByVal grid As Object, ByVal title As Object)
        'PENDING-POMALL PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Sub UnbindHandler(ByVal grid As Object, ByVal title As Object)
        'PENDING-POMALL PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Copies rows x columns of the grid to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub SetGridCell(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        'PENDING-POMALL PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ''' <summary>Copies rows x columns of the grid to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub SetGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        'PENDING-POMALL PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub FillFlexGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        'PENDING-POMALL PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub RefreshFlexGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        'PENDING-POMALL PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub ClearFlexGridFormat(ByVal grid As Object, ByVal title As Object)
        'PENDING-POMALL PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub

    Friend Sub SetFlexGridFormat(ByVal grid As Object, ByVal title As Object)
        'PENDING-POMALL PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Saves a control's grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub ExportToExcel(ByVal target As Object)
        'PENDING-POMALL PMT.pomall.fgAlsExcelSpeichern(target, "")
    End Sub
#End Region

End Module
End Namespace
