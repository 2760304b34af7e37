' Wraps Windows Forms and C1 grid and sizer members as shared functions that take and return
' Object, so callers holding untyped references can read and set control properties, wire events,
' build table layouts and fill grids. Each wrapper does one DirectCast to a concrete type and then
' a single member access or call, and keeps no state of its own. DirectCast never converts: an
' argument of any other type throws InvalidCastException, and Nothing as the target throws
' NullReferenceException where a member of it is used. Getters such as GetRowStyles, GetGridRows
' or GetGridStyles return live collections and styles that are then handed to the matching adders
' and setters, so changes land directly on the control.
Imports System.Math

Namespace PMT
Partial Public Class Trasub1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The collection is the panel's own, so styles added through AddColumnStyle take effect on the
    ''' panel without further assignment.
    ''' </summary>
    Friend Shared Function GetColumnStyles(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).ColumnStyles
    End Function

    ''' <summary>
    ''' Returns the index the new ColumnStyle received; a style of any other type throws
    ''' InvalidCastException before anything is added.
    ''' </summary>
    Friend Shared Function AddColumnStyle(styles As Object, style As Object) As Integer
        Return DirectCast(styles, TableLayoutColumnStyleCollection).Add(DirectCast(style, ColumnStyle))
    End Function

    Friend Shared Function GetPanelControls(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).Controls
    End Function

    ''' <summary>
    ''' Places the control in the given cell of the TableLayoutPanel, with column and row as
    ''' zero-based cell coordinates.
    ''' </summary>
    Friend Shared Sub AddControlToCell(controls As Object, control As Object, column As Integer, row As Integer)
        DirectCast(controls, TableLayoutControlCollection).Add(DirectCast(control, Control), column, row)
    End Sub

    ''' <summary>
    ''' This getter and the other form getters need an actual Trasub1 instance; passing any other
    ''' Form throws InvalidCastException.
    ''' </summary>
    Friend Shared Function GetButtonOne(form As Object) As Object
        Return DirectCast(form, Trasub1).Button1
    End Function

    ''' <summary>
    ''' Changes the number of rows of the panel; styles added through AddRowStyle are matched to
    ''' rows by their position in RowStyles.
    ''' </summary>
    Friend Shared Sub SetRowCount(panel As Object, value As Integer)
        DirectCast(panel, TableLayoutPanel).RowCount = value
    End Sub

    Friend Shared Function GetRowStyles(panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).RowStyles
    End Function

    Friend Shared Function AddRowStyle(styles As Object, style As Object) As Integer
        Return DirectCast(styles, TableLayoutRowStyleCollection).Add(DirectCast(style, RowStyle))
    End Function

    Friend Shared Function GetCompleteRadio(form As Object) As Object
        Return DirectCast(form, Trasub1).radVollstaendig
    End Function

    Friend Shared Function GetSimplifiedRadio(form As Object) As Object
        Return DirectCast(form, Trasub1).radVereinfacht
    End Function

    Friend Shared Sub SetGroupBoxTabStop(box As Object, value As Boolean)
        DirectCast(box, GroupBox).TabStop = value
    End Sub

    ''' <summary>
    ''' Text values arrive as Object and must already be a String; DirectCast does not convert, so
    ''' passing an Integer throws instead of producing its digits.
    ''' </summary>
    Friend Shared Sub SetGroupBoxText(box As Object, value As Object)
        DirectCast(box, GroupBox).Text = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetButtonAutoSize(button As Object, value As Boolean)
        DirectCast(button, ButtonBase).AutoSize = value
    End Sub

    Friend Shared Sub SetRadioTabStop(radio As Object, value As Boolean)
        DirectCast(radio, RadioButton).TabStop = value
    End Sub

    Friend Shared Sub SetButtonText(button As Object, value As Object)
        DirectCast(button, ButtonBase).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' True lets the button paint its background with the current visual style instead of its
    ''' BackColor.
    ''' </summary>
    Friend Shared Sub SetButtonVisualStyleBackColor(button As Object, value As Boolean)
        DirectCast(button, ButtonBase).UseVisualStyleBackColor = value
    End Sub

    Friend Shared Function GetRep2Control(form As Object) As Object
        Return DirectCast(form, Trasub1).ReportTwo
    End Function

    Friend Shared Function GetRep2Label(form As Object) As Object
        Return DirectCast(form, Trasub1).ReportTwoLabel
    End Function

    Friend Shared Function GetEin2Control(form As Object) As Object
        Return DirectCast(form, Trasub1).InputTwo
    End Function

    Friend Shared Function GetAus2Label(form As Object) As Object
        Return DirectCast(form, Trasub1).lblaus2
    End Function

    Friend Shared Sub SetLabelAutoSize(label As Object, value As Boolean)
        DirectCast(label, Label).AutoSize = value
    End Sub

    Friend Shared Sub SetLabelText(label As Object, value As Object)
        DirectCast(label, Label).Text = DirectCast(value, String)
    End Sub

    Friend Shared Function GetPufferBox(form As Object) As Object
        Return DirectCast(form, Trasub1).PufBox
    End Function

    Friend Shared Function GetPuffergroesseLabel(form As Object) As Object
        Return DirectCast(form, Trasub1).lblPuffergroesse
    End Function

    Friend Shared Function GetRep1Control(form As Object) As Object
        Return DirectCast(form, Trasub1).ReportOne
    End Function

    Friend Shared Function GetRep1Label(form As Object) As Object
        Return DirectCast(form, Trasub1).ReportOneLabel
    End Function

    Friend Shared Function GetEin1Control(form As Object) As Object
        Return DirectCast(form, Trasub1).InputOne
    End Function

    Friend Shared Function GetAus1Label(form As Object) As Object
        Return DirectCast(form, Trasub1).lblaus1
    End Function

    ''' <summary>
    ''' Anchor decides which edges keep a fixed distance to the parent when the parent is resized.
    ''' </summary>
    Friend Shared Sub SetControlAnchor(control As Object, value As AnchorStyles)
        DirectCast(control, Control).Anchor = value
    End Sub

    Friend Shared Sub SetControlMargin(control As Object, value As Padding)
        DirectCast(control, Control).Margin = value
    End Sub

    Friend Shared Function GetToolStripItems(strip As Object) As Object
        Return DirectCast(strip, ToolStrip).Items
    End Function

    Friend Shared Function GetEndeMenuItem(form As Object) As Object
        Return DirectCast(form, Trasub1).EndeToolStripMenuItem
    End Function

    ''' <summary>
    ''' newItems must be an array whose runtime type is ToolStripItem(); an Object() that merely
    ''' holds items fails the DirectCast, because array casts check the array type, not its
    ''' contents.
    ''' </summary>
    Friend Shared Sub AddToolStripItems(items As Object, newItems As Object)
        DirectCast(items, ToolStripItemCollection).AddRange(DirectCast(newItems, ToolStripItem()))
    End Sub

    Friend Shared Sub SetControlText(control As Object, value As Object)
        DirectCast(control, Control).Text = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetToolStripItemName(item As Object, value As Object)
        DirectCast(item, ToolStripItem).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetToolStripItemSize(item As Object, value As Size)
        DirectCast(item, ToolStripItem).Size = value
    End Sub

    Friend Shared Sub SetToolStripItemText(item As Object, value As Object)
        DirectCast(item, ToolStripItem).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' container must be a ContainerControl such as a Form; passing a plain Control throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Sub SetErrorProviderContainer(provider As Object, container As Object)
        DirectCast(provider, ErrorProvider).ContainerControl = DirectCast(container, ContainerControl)
    End Sub

    Friend Shared Function GetCopyMenuItem(form As Object) As Object
        Return DirectCast(form, Trasub1).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(form As Object) As Object
        Return DirectCast(form, Trasub1).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(form As Object) As Object
        Return DirectCast(form, Trasub1).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(form As Object) As Object
        Return DirectCast(form, Trasub1).DruckenToolStripMenuItem
    End Function

    ''' <summary>
    ''' False removes the image column at the left of the drop-down's items.
    ''' </summary>
    Friend Shared Sub SetDropDownShowImageMargin(menu As Object, value As Boolean)
        DirectCast(menu, ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    ''' <summary>
    ''' AutoScaleDimensions records the dimensions the layout was designed at; together with
    ''' AutoScaleMode the form scales its controls by the ratio of the current dimensions to these.
    ''' </summary>
    Friend Shared Sub SetAutoScaleDimensions(container As Object, value As SizeF)
        DirectCast(container, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Shared Sub SetAutoScaleMode(container As Object, value As AutoScaleMode)
        DirectCast(container, ContainerControl).AutoScaleMode = value
    End Sub

    Friend Shared Sub SetFormClientSize(form As Object, value As Size)
        DirectCast(form, Form).ClientSize = value
    End Sub

    Friend Shared Function GetChildControls(control As Object) As Object
        Return DirectCast(control, Control).Controls
    End Function

    ''' <summary>
    ''' MainMenuStrip names the strip the form uses for keyboard menu activation and menu merging.
    ''' </summary>
    Friend Shared Sub SetFormMenuStrip(form As Object, strip As Object)
        DirectCast(form, Form).MainMenuStrip = DirectCast(strip, MenuStrip)
    End Sub

    Friend Shared Sub SetControlName2(control As Object, value As Object)
        DirectCast(control, Control).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetFormText(form As Object, value As Object)
        DirectCast(form, Form).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Closes a BeginInit/EndInit bracket, at which point the component applies the property
    ''' settings it deferred during initialisation.
    ''' </summary>
    Friend Shared Sub EndComponentInit(component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' True lays out the sizer at once; False only lifts the suspension so that later layout
    ''' requests are processed.
    ''' </summary>
    Friend Shared Sub ResumeSizerLayout(sizer As Object, performLayout As Boolean)
        DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub ResumeControlLayout(control As Object, performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub PerformControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    ''' <summary>
    ''' Does the same as ResumeControlLayout: both end a SuspendLayout on any Control.
    ''' </summary>
    Friend Shared Sub ResumeContainerLayout(control As Object, performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub PerformContainerLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    ''' <summary>
    ''' Remove and add come in pairs: removing a handler that is not attached does nothing, while
    ''' adding the same handler twice makes it run twice per event, so removing first keeps exactly
    ''' one subscription.
    ''' </summary>
    Friend Shared Sub RemoveSizerSplitterMoved(sizer As Object, handler As Object)
        RemoveHandler DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).SplitterMoved, DirectCast(handler, C1.Win.C1Sizer.C1SizerEventHandler)
    End Sub

    Friend Shared Sub AddSizerSplitterMoved(sizer As Object, handler As Object)
        AddHandler DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).SplitterMoved, DirectCast(handler, C1.Win.C1Sizer.C1SizerEventHandler)
    End Sub

    ''' <summary>
    ''' RemoveHandler matches by delegate equality, so the delegate passed here must point at the
    ''' same method on the same object as the one that was added.
    ''' </summary>
    Friend Shared Sub RemoveItemClick(item As Object, handler As Object)
        RemoveHandler DirectCast(item, ToolStripItem).Click, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub AddItemClick(item As Object, handler As Object)
        AddHandler DirectCast(item, ToolStripItem).Click, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub RemoveControlLostFocus(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).LostFocus, DirectCast(handler, EventHandler)
    End Sub

    ''' <summary>
    ''' LostFocus and GotFocus fire on each change of input focus, including focus moved by code.
    ''' </summary>
    Friend Shared Sub AddControlLostFocus(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).LostFocus, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub RemoveRadioCheckedChanged(radio As Object, handler As Object)
        RemoveHandler DirectCast(radio, RadioButton).CheckedChanged, DirectCast(handler, EventHandler)
    End Sub

    ''' <summary>
    ''' Checking one radio button clears the others in the same container when AutoCheck is on, so a
    ''' handler attached here also fires for the button that gets unchecked.
    ''' </summary>
    Friend Shared Sub AddRadioCheckedChanged(radio As Object, handler As Object)
        AddHandler DirectCast(radio, RadioButton).CheckedChanged, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub RemoveControlClick(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).Click, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub RemoveControlGotFocus(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).GotFocus, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub AddControlClick(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).Click, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub AddControlGotFocus(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).GotFocus, DirectCast(handler, EventHandler)
    End Sub

    ''' <summary>
    ''' DirectCast lets Nothing through and &amp; treats a Nothing string as empty, so ("a",
    ''' Nothing, "c") gives "ac"; a non-String argument such as 5 throws InvalidCastException
    ''' instead.
    ''' </summary>
    Friend Shared Function ConcatThreeStrings(first As Object, second As Object, third As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String)
    End Function

    ''' <summary>
    ''' The item text must be a String; the row the grid creates for it is returned untyped.
    ''' </summary>
    Friend Shared Function AddGridItem(grid As Object, item As Object) As Object
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).AddItem(DirectCast(item, String))
    End Function

    ''' <summary>
    ''' Uses the Visual Basic Format function, so value may be a number or date, e.g. (3.14159,
    ''' "0.00") gives "3.14" under a culture with a dot as decimal separator.
    ''' </summary>
    Friend Shared Function FormatText(value As Object, style As Object) As Object
        Return Format(value, DirectCast(style, String))
    End Function

    Friend Shared Function ConcatFourStrings(first As Object, second As Object, third As Object, fourth As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String) & DirectCast(fourth, String)
    End Function

    Friend Shared Function ConcatTwoStrings(first As Object, second As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    ''' <summary>
    ''' Opens the help file or address given by url, with parent as the owning control of the help
    ''' window.
    ''' </summary>
    Friend Shared Sub ShowHelpTopic(parent As Object, url As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String))
    End Sub

    ''' <summary>
    ''' navigator selects which part of the help opens, and param carries its argument, such as the
    ''' keyword for a keyword-index lookup.
    ''' </summary>
    Friend Shared Sub ShowHelpNavigate(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, param)
    End Sub

    Friend Shared Function GetKeyPressChar(args As Object) As Char
        Return DirectCast(args, KeyPressEventArgs).KeyChar
    End Function

    ''' <summary>
    ''' Font properties are read-only, so the getters below supply name, size, style and unit for
    ''' building a new Font, which SetGridFont then assigns.
    ''' </summary>
    Friend Shared Function GetGridFont(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Font
    End Function

    Friend Shared Function GetFontSize(font As Object) As Single
        Return DirectCast(font, Font).Size
    End Function

    Friend Shared Function GetFontName(font As Object) As Object
        Return DirectCast(font, Font).Name
    End Function

    Friend Shared Function GetFontStyle(font As Object) As FontStyle
        Return DirectCast(font, Font).Style
    End Function

    Friend Shared Function GetFontUnit(font As Object) As GraphicsUnit
        Return DirectCast(font, Font).Unit
    End Function

    Friend Shared Sub SetGridFont(grid As Object, font As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Font = DirectCast(font, Font)
    End Sub

    ''' <summary>
    ''' True stops the typed character from reaching the control, the usual way to reject a key in a
    ''' KeyPress handler.
    ''' </summary>
    Friend Shared Sub SetKeyPressHandled(args As Object, value As Boolean)
        DirectCast(args, KeyPressEventArgs).Handled = value
    End Sub

    ''' <summary>
    ''' Passes the form on untyped; any casting and configuring happen inside
    ''' FlexGridHelpers.ConfigureFormControls.
    ''' </summary>
    Friend Shared Sub ConfigureForm(target As Object)
        Global.Helpers.FlexGridHelpers.ConfigureFormControls(target)
    End Sub

    Friend Shared Sub SetFormWindowState(form As Object, value As FormWindowState)
        DirectCast(form, Form).WindowState = value
    End Sub

    ''' <summary>
    ''' True makes the form receive key events before the focused control, so form-level key
    ''' handlers see every key.
    ''' </summary>
    Friend Shared Sub SetFormKeyPreview(form As Object, value As Boolean)
        DirectCast(form, Form).KeyPreview = value
    End Sub

    ''' <summary>
    ''' CStr uses the current culture, and for an Integer adds no group separators, e.g. 1234 gives
    ''' "1234" and -5 gives "-5".
    ''' </summary>
    Friend Shared Function IntToText(value As Integer) As Object
        Return CStr(value)
    End Function

    Friend Shared Sub SetTextBoxText(box As Object, value As Object)
        DirectCast(box, TextBox).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Setting Checked raises CheckedChanged when the value actually changes, so handlers attached
    ''' through AddRadioCheckedChanged run.
    ''' </summary>
    Friend Shared Sub SetRadioChecked(radio As Object, value As Boolean)
        DirectCast(radio, RadioButton).Checked = value
    End Sub

    Friend Shared Function GetGridRows(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Rows
    End Function

    ''' <summary>
    ''' Setting Count adds or removes rows at the end of the grid; Fixed sets how many leading rows
    ''' are header rows.
    ''' </summary>
    Friend Shared Sub SetRowCollectionCount(rows As Object, value As Integer)
        DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).Count = value
    End Sub

    Friend Shared Sub SetRowCollectionFixed(rows As Object, value As Integer)
        DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).Fixed = value
    End Sub

    Friend Shared Function GetGridCols(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Cols
    End Function

    ''' <summary>
    ''' Fixed sets how many leading columns are header columns; Count below sets the total number of
    ''' columns.
    ''' </summary>
    Friend Shared Sub SetColumnCollectionFixed(cols As Object, value As Integer)
        DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Fixed = value
    End Sub

    Friend Shared Sub SetColumnCollectionCount(cols As Object, value As Integer)
        DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Count = value
    End Sub

    ''' <summary>
    ''' row and col index the whole grid including fixed rows and columns, so with one fixed row and
    ''' one fixed column the first data cell is (1, 1).
    ''' </summary>
    Friend Shared Sub SetGridCell(grid As Object, row As Integer, col As Integer, value As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Item(row, col) = value
    End Sub

    Friend Shared Function GetColumnByIndex(cols As Object, index As Integer) As Object
        Return DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Item(index)
    End Function

    ''' <summary>
    ''' ClientSize is the inner area without borders and, for a form, without the title bar.
    ''' </summary>
    Friend Shared Function GetClientSize(control As Object) As Size
        Return DirectCast(control, Control).ClientSize
    End Function

    ''' <summary>
    ''' Math.Round without a mode rounds halves to even: 2.5 gives 2, 3.5 gives 4, -2.5 gives -2.
    ''' The result stays a Double, so passing it to SetColumnWidth needs an Integer conversion.
    ''' </summary>
    Friend Shared Function RoundValue(value As Double) As Double
        Return System.Math.Round(value)
    End Function

    ''' <summary>
    ''' Width is set in pixels on the single column returned by GetColumnByIndex.
    ''' </summary>
    Friend Shared Sub SetColumnWidth(column As Object, value As Integer)
        DirectCast(column, C1.Win.C1FlexGrid.Column).Width = value
    End Sub

    ''' <summary>
    ''' This BorderStyleEnum comes from the Util.BaseControls namespace and is a different type from
    ''' the C1FlexGrid.BorderStyleEnum used by SetCellBorderStyle, so values of the two are not
    ''' interchangeable.
    ''' </summary>
    Friend Shared Sub SetScrollableBorderStyle(control As Object, value As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        DirectCast(control, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).BorderStyle = value
    End Sub

    Friend Shared Function GetGridStyles(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Styles
    End Function

    ''' <summary>
    ''' EmptyArea is the style of the part of the grid control not covered by cells.
    ''' </summary>
    Friend Shared Function GetEmptyAreaStyle(styles As Object) As Object
        Return DirectCast(styles, C1.Win.C1FlexGrid.CellStyleCollection).EmptyArea
    End Function

    Friend Shared Function GetCellBorder(style As Object) As Object
        Return DirectCast(style, C1.Win.C1FlexGrid.CellStyle).Border
    End Function

    Friend Shared Sub SetCellBorderStyle(border As Object, value As C1.Win.C1FlexGrid.BorderStyleEnum)
        DirectCast(border, C1.Win.C1FlexGrid.CellBorder).Style = value
    End Sub

    ''' <summary>
    ''' Fixed is the style shared by the header rows and columns.
    ''' </summary>
    Friend Shared Function GetFixedCellStyles(styles As Object) As Object
        Return DirectCast(styles, C1.Win.C1FlexGrid.CellStyleCollection).Fixed
    End Function

    ''' <summary>
    ''' SystemColors.Window follows the user's colour scheme rather than a fixed value.
    ''' </summary>
    Friend Shared Function GetWindowColor() As Color
        Return SystemColors.Window
    End Function

End Class
End Namespace
