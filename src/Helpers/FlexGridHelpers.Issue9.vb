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
#End Region

End Module
End Namespace
