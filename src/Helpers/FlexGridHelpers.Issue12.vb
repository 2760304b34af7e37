Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers that the queueing and flow-line screens call and no piece held (issue 12).
''' </summary>
Partial Module FlexGridHelpers

    Friend Sub AddItemClickHandler(ByVal target As Object, ByVal handler As EventHandler)
        AddHandler DirectCast(target, ToolStripItem).Click, handler
    End Sub

    ''' <summary>
    ''' Opens a PDF help file from the program's help folder.
    ''' </summary>
    Friend Sub HilfeAnzeigenPDF(ByVal owner As Object, ByVal file As String)
        Help.ShowHelp(DirectCast(owner, Control), Helpers.FlexGridHelpers.HelpFilePath & file)
    End Sub

    Friend Sub HilfeAnzeigenTHEMA(ByVal owner As Object, ByVal file As String, ByVal navigator As HelpNavigator, ByVal topic As Object)
        Help.ShowHelp(DirectCast(owner, Control), file, navigator, topic)
    End Sub

    Friend Function SprachRessource(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub SetMatrixValue(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        matrix(row, col) = value
    End Sub

    Friend Function GetExternalFloatValue(ByVal text As Object) As Single
        Return CSng(text)
    End Function

    Friend Function ParseNumericValue(ByVal text As Object) As Double
        Return Val(text)
    End Function

    Friend Sub SetExternalFloatValue(ByVal target As Object, ByVal value As Single)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    ''' <summary>
    ''' Puts a value into a box and tells the user why (the box's limit was exceeded).
    ''' </summary>
    Friend Sub SetExternalIndexedValue(ByVal target As Object, ByVal value As Object, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Critical)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Sub ClearGridCells(ByVal grid As Object, ByVal flags As C1.Win.C1FlexGrid.ClearFlags)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Clear(flags)
    End Sub

    Friend Sub SetColumnInfo(ByVal grid As Object, ByVal value As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).ColumnInfo = CStr(value)
    End Sub

    Friend Function GetRadioButtonChecked(ByVal target As Object) As Boolean
        Return DirectCast(target, RadioButton).Checked
    End Function

    ' Grid jobs of the screens' context menus (pomall).
    Friend Sub SetExternalSize(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub SetExternalPosition(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub ApplyExternalPair(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub ApplyExternalSetting(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub PrepareFormLayout(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub SetHelperSize(grid As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.SortMatrix(grid, first, second)
    End Sub

    Friend Sub SetHelperPosition(grid As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.ExportMatrixReport(grid, first, second)
    End Sub

    Friend Function LookupItem(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetMatrixValue(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return matrix(row, col)
    End Function

    ''' <summary>
    ''' Puts a value into a box and tells the user why (the box's limit was exceeded).
    ''' </summary>
    Friend Sub SetHelperIndexed(ByVal target As Object, ByVal value As Object, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Critical)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Sub WireObjects(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub BindObjects(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub ReleaseResource(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub SetIndexedValue(ByVal target As Object, ByVal index As Integer, ByVal value As Object)
		Global.Helpers.FlexGridHelpers.ShowIndexError(target, index, value)
	End Sub

    Friend Function GetObjectFromId(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function getConstText(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub SetMatrixItem(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        matrix(row, col) = value
    End Sub

    Friend Function GetMatrixItem(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return matrix(row, col)
    End Function

    Friend Sub SetArrayItem(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        matrix(row, col) = value
    End Sub

    Friend Sub SetErrorMessage(ByVal provider As Object, ByVal control As Object, ByVal message As Object)
        DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(message))
    End Sub

End Module
End Namespace
