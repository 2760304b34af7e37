Namespace Helpers
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function BoxInt(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetResourceObject(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function ResolveEntry(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Grid"
    Friend Function GetStartSource(ByVal grid As Object) As Object
        Return grid.Rows
    End Function

    Friend Function GetEndSource(ByVal grid As Object) As Object
        Return grid.Cols
    End Function

    Friend Function GetRangeStart(ByVal rows As Object) As Integer
        Return rows.Count
    End Function

    Friend Function GetRangeEnd(ByVal cols As Object) As Integer
        Return cols.Count
    End Function

    Friend Sub SetGridCellValue(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase)(row, col) = value
    End Sub

    Friend Function AddGridItem(ByVal grid As Object, ByVal item As Object) As Object
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).AddItem(DirectCast(item, String))
    End Function

    Friend Function GetColumnAt(ByVal cols As Object, ByVal index As Integer) As Object
        Return DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Item(index)
    End Function

    Friend Function GetColumnWidth(ByVal column As Object) As Integer
        Return DirectCast(column, C1.Win.C1FlexGrid.Column).Width
    End Function

    Friend Sub SetColumnWidth(ByVal column As Object, ByVal value As Integer)
        DirectCast(column, C1.Win.C1FlexGrid.Column).Width = value
    End Sub

    Friend Sub SetRowColTextAlign(ByVal target As Object, ByVal value As C1.Win.C1FlexGrid.TextAlignEnum)
        DirectCast(target, C1.Win.C1FlexGrid.RowCol).TextAlign = value
    End Sub

    Friend Sub SetRowColTextAlignFixed(ByVal target As Object, ByVal value As C1.Win.C1FlexGrid.TextAlignEnum)
        DirectCast(target, C1.Win.C1FlexGrid.RowCol).TextAlignFixed = value
    End Sub

    Friend Sub SetColumnCollectionCount(ByVal cols As Object, ByVal value As Integer)
        DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Count = value
    End Sub

    Friend Sub SetRowCollectionCount(ByVal rows As Object, ByVal value As Integer)
        DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).Count = value
    End Sub

    Friend Sub SetCellBackColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.C1FlexGrid.CellStyle).BackColor = value
    End Sub

    Friend Sub SetCellForeColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.C1FlexGrid.CellStyle).ForeColor = value
    End Sub

    Friend Function GetBlueColor() As Color
        Return Color.Blue
    End Function

    Friend Sub AddKeyPressEditHandler(ByVal grid As Object, ByVal handler As C1.Win.C1FlexGrid.KeyPressEditEventHandler)
        AddHandler DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).KeyPressEdit, handler
    End Sub
#End Region

#Region "Controls"
    Friend Sub SetContextMenuStrip(ByVal target As Object, ByVal menu As Object)
        DirectCast(target, Control).ContextMenuStrip = DirectCast(menu, ContextMenuStrip)
    End Sub

    Friend Function GetTableControls(ByVal target As Object) As Object
        Return DirectCast(target, TableLayoutPanel).Controls
    End Function

    Friend Sub SetTextBoxText(ByVal box As Object, ByVal value As Object)
        DirectCast(box, TextBox).Text = DirectCast(value, String)
    End Sub

    Friend Function GetTextBoxText(ByVal target As Object) As Object
        Return DirectCast(target, TextBox).Text
    End Function

    Friend Function IsMenuItemChecked(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripMenuItem).Checked
    End Function

    Friend Sub SetSplitterWidth(ByVal sizer As Object, ByVal width As Integer)
        DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).SplitterWidth = width
    End Sub

    ''' <summary>
    ''' The form's look as every module screen gets it (menu colours, size and place, caption).
    ''' </summary>
    Friend Sub RunFormInitialization(ByVal frm As Object)
        ConfigureFormControls(frm)
    End Sub

    ''' <summary>
    ''' The chart's look as every module chart gets it (pomall.FlexchartStil).
    ''' </summary>
    Friend Sub RunFormFinalization(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub
#End Region

#Region "Values"
    Friend Function ConcatStrings(ByVal first As Object, ByVal second As Object, ByVal third As Object) As Object
        Return CStr(first) & CStr(second) & CStr(third)
    End Function

    Friend Function ConcatStringArray(ByVal parts As Object) As Object
        Return String.Concat(DirectCast(parts, String()))
    End Function

    Friend Function ConvertIntToString(ByVal value As Integer) As Object
        Return CStr(value)
    End Function

    Friend Function ToStr(ByVal value As Object) As Object
        Return Str(value)
    End Function

    Friend Function ToDoubleValue(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function AddObjects(ByVal a As Object, ByVal b As Object) As Object
        Return a + b
    End Function

    Friend Function SubtractObjects(ByVal a As Object, ByVal b As Object) As Object
        Return a - b
    End Function

    Friend Function MultiplyObjects(ByVal a As Object, ByVal b As Object) As Object
        Return a * b
    End Function
#End Region


#Region "Dialog controls"
    Friend Sub SetControlVisible(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).Visible = value
    End Sub

    Friend Sub SetControlEnabled(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).Enabled = value
    End Sub

    Friend Sub SetControlForeColor(ByVal target As Object, ByVal value As Color)
        DirectCast(target, Control).ForeColor = value
    End Sub

    Friend Sub SetGroupBoxText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GroupBox).Text = CStr(value)
    End Sub

    Friend Sub SetLabelText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Label).Text = CStr(value)
    End Sub

    Friend Function GetRadioChecked(ByVal radio As Object) As Boolean
        Return DirectCast(radio, RadioButton).Checked
    End Function

    Friend Sub SetRadioChecked(ByVal radio As Object, ByVal value As Boolean)
        DirectCast(radio, RadioButton).Checked = value
    End Sub

    Friend Sub SetCheckBoxChecked(ByVal box As Object, ByVal value As Boolean)
        DirectCast(box, CheckBox).Checked = value
    End Sub

    Friend Function GetComboBoxItems(ByVal box As Object) As Object
        Return DirectCast(box, ComboBox).Items
    End Function

    Friend Sub ClearComboBoxItems(ByVal items As Object)
        DirectCast(items, ComboBox.ObjectCollection).Clear()
    End Sub

    Friend Sub AddComboBoxItem(ByVal items As Object, ByVal item As Object)
        DirectCast(items, ComboBox.ObjectCollection).Add(item)
    End Sub

    Friend Function GetComboBoxSelectedItem(ByVal box As Object) As Object
        Return DirectCast(box, ComboBox).SelectedItem
    End Function

    Friend Function GetComboBoxSelectedIndex(ByVal box As Object) As Integer
        Return DirectCast(box, ComboBox).SelectedIndex
    End Function

    Friend Sub SetComboBoxSelectedIndex(ByVal box As Object, ByVal index As Integer)
        DirectCast(box, ComboBox).SelectedIndex = index
    End Sub

    Friend Sub AddControlClickHandler(ByVal target As Object, ByVal handler As EventHandler)
        AddHandler DirectCast(target, Control).Click, handler
    End Sub

    Friend Sub AddControlKeyPressHandler(ByVal target As Object, ByVal handler As KeyPressEventHandler)
        AddHandler DirectCast(target, Control).KeyPress, handler
    End Sub

    Friend Function GetPanelControls(ByVal panel As Object) As Object
        Return DirectCast(panel, Control).Controls
    End Function

    Friend Function GetStringListCount(ByVal list As Object) As Integer
        Return DirectCast(list, List(Of String)).Count
    End Function

    Friend Function GetCurrentUiCulture() As Object
        Return System.Globalization.CultureInfo.CurrentUICulture
    End Function

    Friend Function GetCultureParent(ByVal culture As Object) As Object
        Return DirectCast(culture, System.Globalization.CultureInfo).Parent
    End Function

    ''' <summary>
    ''' A colour from its name ("Red") or its components ("177, 199, 234"), as the tile colour list
    ''' holds them.
    ''' </summary>
    Friend Function ParseColorName(ByVal name As String) As Color
        Return DirectCast(New ColorConverter().ConvertFromString(Nothing, System.Globalization.CultureInfo.InvariantCulture, name), Color)
    End Function

    ''' <summary>
    ''' The tile colours the options dialog offers (History, by index PaddingValue): the named
    ''' colours that are not system colours, then the launcher's own two (PMTMain.4: "Control" and
    ''' "177, 199, 234").
    ''' </summary>
    Friend Sub FillTileColorNames()
        History = New List(Of String)
        For Each k As KnownColor In [Enum].GetValues(GetType(KnownColor))
            If Not Color.FromKnownColor(k).IsSystemColor AndAlso k <> KnownColor.Transparent Then
                History.Add(k.ToString())
            End If
        Next
        History.Add("Control")
        History.Add("177, 199, 234")
    End Sub
#End Region

End Module
End Namespace
