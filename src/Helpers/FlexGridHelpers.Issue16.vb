Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.CompilerServices

Namespace Helpers
Partial Module FlexGridHelpers

    Friend Function AddColumnStyle(styles As Object, style As Object) As Integer
        Return DirectCast(styles, TableLayoutColumnStyleCollection).Add(DirectCast(style, ColumnStyle))
    End Function

    Friend Sub AddControl(a As Object, b As Object)
        ' A control has only one parent, so adding it here takes it out of any collection it was
        ' in before.
        DirectCast(a, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(b, System.Windows.Forms.Control))
    End Sub

    Friend Function AddRowStyle(styles As Object, style As Object) As Integer
        Return DirectCast(styles, TableLayoutRowStyleCollection).Add(DirectCast(style, RowStyle))
    End Function

    Friend Sub AddTableControl(target As Object, control As Object, column As Integer, row As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(control, System.Windows.Forms.Control), column, row)
    End Sub

    Friend Sub BeginComponentInit(target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Sub EndComponentInit(component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend Function GetControlCollection(instance As Object) As Object
        Return DirectCast(instance, Control).Controls
    End Function

    Friend Function GetDropDownItems(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.ToolStripDropDownItem).DropDownItems
    End Function

    Friend Sub PerformControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub SetAutoScaleDimensions(container As Object, value As SizeF)
        DirectCast(container, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Sub SetControlAnchor(control As Object, value As AnchorStyles)
        DirectCast(control, Control).Anchor = value
    End Sub

    Friend Sub SetControlImeMode(target As Object, value As System.Windows.Forms.ImeMode)
        DirectCast(target, System.Windows.Forms.Control).ImeMode = value
    End Sub

    Friend Sub SetControlLocation(target As Object, value As System.Drawing.Point)
        DirectCast(target, System.Windows.Forms.Control).Location = value
    End Sub

    Friend Sub SetControlSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.Control).Size = value
    End Sub

    Friend Sub SetControlTabIndex(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.Control).TabIndex = value
    End Sub

    Friend Sub SetControlTabStop(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.Control).TabStop = value
    End Sub

    Friend Sub SetDropDownShowImageMargin(menu As Object, value As Boolean)
        DirectCast(menu, ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    Friend Sub SetErrorProviderContainer(provider As Object, container As Object)
        DirectCast(provider, ErrorProvider).ContainerControl = DirectCast(container, ContainerControl)
    End Sub

    Friend Sub SetFileDialogFileName(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).FileName = DirectCast(value, String)
    End Sub

    Friend Sub SetFlexGridColumnInfo(target As Object, value As Object)
        ' The grid parses the column layout string; it is passed through unchanged.
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
    End Sub

    Friend Sub SetFormClientSize(form As Object, value As Size)
        DirectCast(form, Form).ClientSize = value
    End Sub

    Friend Sub SetFormTitle(form As Object, value As Object)
        DirectCast(form, Form).Text = DirectCast(value, String)
    End Sub

    Friend Sub SetLabelAutoSize(label As Object, value As Boolean)
        DirectCast(label, Label).AutoSize = value
    End Sub

    Friend Sub SetTableColumnCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnCount = value
    End Sub

    Friend Sub SetTableRowCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowCount = value
    End Sub

    Friend Sub SetToolStripItemSize(item As Object, value As Size)
        DirectCast(item, ToolStripItem).Size = value
    End Sub


    Friend Function ConvertIntToString(value As Integer) As String
        Return CStr(value)
    End Function

    Friend Function GetNewLine() As String
        Return vbCrLf
    End Function

    ''' <summary>
    ''' Blanks the cells from (row, col) to the grid's last row and column: (r, 0) clears rows r and
    ''' below, (0, c) columns c and to the right. The grid keeps its size.
    ''' </summary>
    Friend Sub ForwardToGridSetup(grid As Object, row As Integer, col As Integer)
        Dim g As C1FlexGridBase = DirectCast(grid, C1FlexGridBase)
        If row < g.Rows.Count AndAlso col < g.Cols.Count Then
            g.Clear(ClearFlags.Content, row, col, g.Rows.Count - 1, g.Cols.Count - 1)
        End If
    End Sub

    Friend Sub SetupGrid(grid As Object, row As Integer, col As Integer)
        ForwardToGridSetup(grid, row, col)
    End Sub

    Friend Sub PauseControlLayout(control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub PauseSizerLayout(sizer As Object)
        DirectCast(sizer, Control).SuspendLayout()
    End Sub

    Friend Sub PauseFormPanelLayout(form As Object)
        DirectCast(form, Control).SuspendLayout()
    End Sub

    Friend Sub ResumeControlsLayout(form As Object, performLayout As Boolean)
        DirectCast(form, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub PerformControlsLayout(form As Object)
        DirectCast(form, Control).PerformLayout()
    End Sub

    Friend Function GetTableColumnStyles(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).ColumnStyles
    End Function

    Friend Function GetTableRowStyles(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).RowStyles
    End Function

    Friend Sub SetTableRowSpan(panel As Object, control As Object, value As Integer)
        DirectCast(panel, TableLayoutPanel).SetRowSpan(DirectCast(control, Control), value)
    End Sub

    Friend Sub SetFormName(form As Object, value As Object)
        DirectCast(form, Form).Name = DirectCast(value, String)
    End Sub

    Friend Sub SetButtonVisualStyle(button As Object, value As Boolean)
        DirectCast(button, ButtonBase).UseVisualStyleBackColor = value
    End Sub

    Friend Sub ShowContextHelp(parent As Object, helpFile As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(helpFile, String))
    End Sub

    Friend Sub ShowContextHelpNavigated(parent As Object, url As Object, navigator As HelpNavigator, parameter As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, parameter)
    End Sub

    ''' <summary>
    ''' A count typed below the least allowed is set back to that least, and a message says so.
    ''' </summary>
    Friend Sub WarnBelowMinimum(box As Object, minimum As Integer, caption As Object)
        Dim tb As TextBox = DirectCast(box, TextBox)
        tb.Text = CStr(minimum)
        MsgBox(CStr(caption) & " >= " & CStr(minimum), MsgBoxStyle.Exclamation, tb.FindForm().Text)
    End Sub

    Friend Sub WarnAboveMaximum(box As Object, maximum As Integer, caption As Object)
        Dim tb As TextBox = DirectCast(box, TextBox)
        tb.Text = CStr(maximum)
        MsgBox(CStr(caption) & " <= " & CStr(maximum), MsgBoxStyle.Exclamation, tb.FindForm().Text)
    End Sub

    Friend Sub LateSetComplexValue(instance As Object, type As Type, memberName As Object, arguments As Object, argumentNames As Object, typeArguments As Object, optimisticSet As Boolean, rValueBase As Boolean)
        NewLateBinding.LateSetComplex(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), optimisticSet, rValueBase)
    End Sub

    ' A context menu's grid jobs, joined to pomall's: copy, copy as TeX, print, save as Excel.
    Friend Sub ProcessGridRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub MergeGridRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub InvokeHelperPair(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Sub InvokeHelperSecond(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>
    ''' A form's start-up translation of its texts (TranslateClass.TranslateWinForm in other
    ''' screens). That class and its texts are not in the tree, so the form keeps the texts the
    ''' string pool's stand-in gave it.
    ''' </summary>
    Friend Sub RunHelperInit(form As Object)
    End Sub
End Module
End Namespace
