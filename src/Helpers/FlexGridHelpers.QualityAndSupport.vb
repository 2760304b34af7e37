Namespace Helpers
Partial Module FlexGridHelpers

#Region "String pool"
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

#End Region

#Region "Controls"
    Friend Function GetTableControls(ByVal target As Object) As Object
        Return DirectCast(target, TableLayoutPanel).Controls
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


    Friend Function ToStr(ByVal value As Object) As Object
        Return Str(value)
    End Function

    Friend Function ToDoubleValue(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function SubtractObjects(ByVal a As Object, ByVal b As Object) As Object
        Return a - b
    End Function

    Friend Function MultiplyObjects(ByVal a As Object, ByVal b As Object) As Object
        Return a * b
    End Function
#End Region


#Region "Dialog controls"
    Friend Sub SetControlForeColor(ByVal target As Object, ByVal value As Color)
        DirectCast(target, Control).ForeColor = value
    End Sub

    Friend Sub SetGroupBoxText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, GroupBox).Text = CStr(value)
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
