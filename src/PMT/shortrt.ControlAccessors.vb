' Most of these methods cast an Object argument to one concrete WinForms, C1 or AddFlow type and
' then do a single property set, property read, collection add, or event add or remove. Together
' they cover the steps of building the form: naming, sizing, docking, table rows and columns,
' suspending and resuming layout, and hooking events in remove-then-add pairs. They also cover
' reading font parts and assigning a new font, sizing and filling grid columns, and setting or
' clearing the VB Err state. Every method is marked NoInlining, so the JIT keeps each one as its
' own call. DirectCast never converts, so an argument of the wrong runtime type throws
' InvalidCastException. A target of Nothing passes the cast but fails with NullReferenceException
' when its member is used.
Imports System.Runtime.CompilerServices

Namespace PMT
Partial Class shortrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents fields: assigning a different instance moves any Handles-clause handlers from the
    ''' old object to the new one. The Get*MenuItem accessors read these fields by name.
    ''' </summary>
    ''' <summary>
    ''' Declared as a TextBox. GetPictureBox and SetTextBoxText both act on it.
    ''' </summary>

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlName(target As Object, value As Object)
        ' The value must already be a String or Nothing, because DirectCast does not convert. An
        ' Integer, for example, throws InvalidCastException. SetNameOfControl further down has the
        ' same effect.
        DirectCast(target, System.Windows.Forms.Control).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlSize(target As Object, value As System.Drawing.Size)
        ' Size is a structure passed by value, so changing the caller's variable afterwards does
        ' not touch the control.
        DirectCast(target, System.Windows.Forms.Control).Size = value
    End Sub

    ''' <summary>
    ''' The ToolStripItem setters mirror the Control ones because ToolStripItem does not derive from
    ''' Control. A ToolStripMenuItem passed to SetControlName fails the cast.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemName(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Size = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemText(target As Object, value As Object)
        ' An ampersand before a letter in menu text marks that letter as the access key.
        DirectCast(target, System.Windows.Forms.ToolStripItem).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetErrorProviderContainer(target As Object, value As Object)
        ' The value must be a ContainerControl, such as the form, or Nothing. Any other Control
        ' fails the cast.
        DirectCast(target, System.Windows.Forms.ErrorProvider).ContainerControl = DirectCast(value, System.Windows.Forms.ContainerControl)
    End Sub

    ''' <summary>
    ''' Each menu-item accessor casts to shortrt, so target must be the form itself, not one of its
    ''' controls. The result is whatever the field holds at call time, which is Nothing before it is
    ''' assigned.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).DateiToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEditorMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).EditorToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetExitMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).EndeToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlLocation(target As Object, value As System.Drawing.Point)
        DirectCast(target, System.Windows.Forms.Control).Location = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlTabIndex(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.Control).TabIndex = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Control).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Any ToolStripDropDownItem works, for example a ToolStripMenuItem. The returned collection is
    ''' live, so items added to it show up in that item's drop-down.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDropDownItems(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.ToolStripDropDownItem).DropDownItems
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOpenMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).ÖffnenToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSaveMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).SpeichernToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlChildren(target As Object) As Object
        ' This returns the live ControlCollection, which is the type AddControlToCollection casts
        ' its target to. GetFormChildControls returns the same thing.
        Return DirectCast(target, System.Windows.Forms.Control).Controls
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControlToCollection(target As Object, value As Object)
        ' A control has only one parent, so adding a control that already sits in another
        ' collection moves it here.
        DirectCast(target, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(value, System.Windows.Forms.Control))
    End Sub

    ''' <summary>
    ''' Like the menu-item accessors, this reads a shortrt field and returns it as Object, so the
    ''' caller must cast the result itself.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAddFlowControl(target As Object) As Object
        Return DirectCast(target, shortrt).AddFlow1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlDock(target As Object, value As System.Windows.Forms.DockStyle)
        ' In WinForms, Dock and Anchor exclude each other. Setting Dock resets anchoring, and
        ' setting Anchor resets Dock to None, so whichever of SetControlDock and SetControlAnchor
        ' runs last wins.
        DirectCast(target, System.Windows.Forms.Control).Dock = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSizerGridDefinition(target As Object, value As Object)
        ' The definition string goes to the C1Sizer unchanged, and the sizer reads its layout from
        ' it. Any value that is not a String fails the cast.
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlImeMode(target As Object, value As System.Windows.Forms.ImeMode)
        DirectCast(target, System.Windows.Forms.Control).ImeMode = value
    End Sub

    ''' <summary>
    ''' With TabStop False, Tab navigation skips the control, but it can still be focused by a click
    ''' or by code.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlTabStop(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.Control).TabStop = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFlexGridColumnInfo(target As Object, value As Object)
        ' ColumnInfo takes a String only. The grid parses the text itself, so the text is not
        ' checked here.
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlMargin(target As Object, value As System.Windows.Forms.Padding)
        DirectCast(target, System.Windows.Forms.Control).Margin = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlContextMenuStrip(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Control).ContextMenuStrip = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlFont(target As Object, value As Object)
        ' Font is a reference type, so the control shares the same Font object with the caller.
        ' Child controls that never set their own Font pick up this one.
        DirectCast(target, System.Windows.Forms.Control).Font = DirectCast(value, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTableLayoutColumnCount(target As Object, value As Integer)
        ' ColumnCount and ColumnStyles are separate, so setting ColumnCount to 3 adds no styles.
        ' Width rules come only from AddColumnStyle.
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnCount = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableLayoutColumnStyles(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnStyles
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function AddColumnStyle(target As Object, value As Object) As Integer
        ' The result is the index where the style landed: 0 for the first style in an empty
        ' collection, then 1, and so on. AddRowStyle works the same way for rows.
        Return DirectCast(target, System.Windows.Forms.TableLayoutColumnStyleCollection).Add(DirectCast(value, System.Windows.Forms.ColumnStyle))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableLayoutControls(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).Controls
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNodeCountLabel(target As Object) As Object
        Return DirectCast(target, shortrt).lblAnzahlKnoten
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControlToTableLayout(target As Object, value As Object, column As Integer, row As Integer)
        ' Column comes before row, matching TableLayoutControlCollection.Add. For example, column
        ' 1 and row 0 places the control in the second column of the first row. The target must be
        ' the collection returned by GetTableLayoutControls.
        DirectCast(target, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(value, System.Windows.Forms.Control), column, row)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPictureBox(target As Object) As Object
        Return DirectCast(target, shortrt).NPbox
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFirstButton(target As Object) As Object
        Return DirectCast(target, shortrt).Button1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTableLayoutRowCount(target As Object, value As Integer)
        ' RowCount is independent of RowStyles in the same way that ColumnCount is independent of
        ' ColumnStyles.
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowCount = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableLayoutRowStyles(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowStyles
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function AddRowStyle(target As Object, value As Object) As Integer
        Return DirectCast(target, System.Windows.Forms.TableLayoutRowStyleCollection).Add(DirectCast(value, System.Windows.Forms.RowStyle))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlAnchor(target As Object, value As System.Windows.Forms.AnchorStyles)
        DirectCast(target, System.Windows.Forms.Control).Anchor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(target As Object, value As Boolean)
        ' With AutoSize True, the label resizes to fit its text, overriding any Size set on it
        ' before.
        DirectCast(target, System.Windows.Forms.Label).AutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelText(target As Object, value As Object)
        ' The effect matches SetControlText, but the cast admits only a Label. A Button passed
        ' here throws.
        DirectCast(target, System.Windows.Forms.Label).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxBaseReadOnly(target As Object, value As Boolean)
        ' Any TextBoxBase is accepted. A read-only box can still be selected and copied from, but
        ' not edited.
        DirectCast(target, System.Windows.Forms.TextBoxBase).ReadOnly = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonBaseText(target As Object, value As Object)
        ' The cast admits only ButtonBase types, such as Button, CheckBox and RadioButton.
        DirectCast(target, System.Windows.Forms.ButtonBase).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonUseVisualStyleBackColor(target As Object, value As Boolean)
        ' When True and visual styles are on, the button paints the theme background instead of
        ' its BackColor.
        DirectCast(target, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCopyMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).KopierenToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTeXFormatClipboardMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).TeXFormatInsClipboardToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetExcelExportMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).ExcelDateiSpeichernToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPrintMenuItem(target As Object) As Object
        Return DirectCast(target, shortrt).DruckenToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDropDownMenuShowImageMargin(target As Object, value As Boolean)
        ' False removes the left image column from the drop-down, so items start at the left edge.
        DirectCast(target, System.Windows.Forms.ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetContainerAutoScaleDimensions(target As Object, value As System.Drawing.SizeF)
        ' With AutoScaleMode.Font, these dimensions are compared with the running font. For
        ' example, a design value of 6 by 13 and a runtime font measuring 7 by 15 scale the
        ' controls by 7/6 horizontally and 15/13 vertically.
        DirectCast(target, System.Windows.Forms.ContainerControl).AutoScaleDimensions = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetContainerAutoScaleMode(target As Object, value As System.Windows.Forms.AutoScaleMode)
        DirectCast(target, System.Windows.Forms.ContainerControl).AutoScaleMode = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormClientSize(target As Object, value As System.Drawing.Size)
        ' ClientSize excludes the border and title bar, so the form's outer Size ends up larger
        ' than this value.
        DirectCast(target, System.Windows.Forms.Form).ClientSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormChildControls(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.Control).Controls
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetNameOfControl(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Control).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Form).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResumeControlLayout(target As Object, performLayout As Boolean)
        ' With True, any layout held back while suspended runs right away. With False, the
        ' suspension is only lifted. ResumeLayoutOfControl does the same, and ResumeSizerLayout
        ' makes the same call typed as C1Sizer.
        DirectCast(target, System.Windows.Forms.Control).ResumeLayout(performLayout)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub EndComponentInit(target As Object)
        ' EndInit ends a batch initialization begun with BeginInit on the same object. The target
        ' only has to implement ISupportInitialize.
        DirectCast(target, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PerformControlLayout(target As Object)
        ' This forces a layout pass now. ApplyControlLayout has the same effect.
        DirectCast(target, System.Windows.Forms.Control).PerformLayout()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResumeSizerLayout(target As Object, performLayout As Boolean)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).ResumeLayout(performLayout)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResumeLayoutOfControl(target As Object, performLayout As Boolean)
        DirectCast(target, System.Windows.Forms.Control).ResumeLayout(performLayout)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ApplyControlLayout(target As Object)
        DirectCast(target, System.Windows.Forms.Control).PerformLayout()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveToolStripItemClick(target As Object, handler As Object)
        ' Delegates compare by method and target, so a newly created EventHandler for the same
        ' method removes the attached one. Removing a handler that is not attached does nothing.
        ' The Remove and Add helpers follow this pattern for every event.
        RemoveHandler DirectCast(target, System.Windows.Forms.ToolStripItem).Click, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddToolStripItemClick(target As Object, handler As Object)
        ' Adding the same handler twice makes it run twice per Click. Calling
        ' RemoveToolStripItemClick first keeps exactly one subscription.
        AddHandler DirectCast(target, System.Windows.Forms.ToolStripItem).Click, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveSizerSplitterMoved(target As Object, handler As Object)
        RemoveHandler DirectCast(target, C1.Win.C1Sizer.C1Sizer).SplitterMoved, DirectCast(handler, C1.Win.C1Sizer.C1SizerEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddSizerSplitterMoved(target As Object, handler As Object)
        AddHandler DirectCast(target, C1.Win.C1Sizer.C1Sizer).SplitterMoved, DirectCast(handler, C1.Win.C1Sizer.C1SizerEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveAddFlowAfterMove(target As Object, handler As Object)
        ' The handler must be the AfterMoveEventHandler delegate type nested in AddFlow. A plain
        ' EventHandler fails the cast.
        RemoveHandler DirectCast(target, Lassalle.Flow.AddFlow).AfterMove, DirectCast(handler, Lassalle.Flow.AddFlow.AfterMoveEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveControlKeyDown(target As Object, handler As Object)
        RemoveHandler DirectCast(target, System.Windows.Forms.Control).KeyDown, DirectCast(handler, System.Windows.Forms.KeyEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddAddFlowAfterMove(target As Object, handler As Object)
        AddHandler DirectCast(target, Lassalle.Flow.AddFlow).AfterMove, DirectCast(handler, Lassalle.Flow.AddFlow.AfterMoveEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControlKeyDown(target As Object, handler As Object)
        ' If the form's KeyPreview is True, the form sees KeyDown before the focused control does.
        AddHandler DirectCast(target, System.Windows.Forms.Control).KeyDown, DirectCast(handler, System.Windows.Forms.KeyEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveControlClick(target As Object, handler As Object)
        RemoveHandler DirectCast(target, System.Windows.Forms.Control).Click, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveControlEnter(target As Object, handler As Object)
        RemoveHandler DirectCast(target, System.Windows.Forms.Control).Enter, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControlClick(target As Object, handler As Object)
        AddHandler DirectCast(target, System.Windows.Forms.Control).Click, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControlEnter(target As Object, handler As Object)
        AddHandler DirectCast(target, System.Windows.Forms.Control).Enter, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveFlexGridBeforeRowColChange(target As Object, handler As Object)
        ' The handler must be a RangeEventHandler. The cast accepts any C1FlexGridBase, not only
        ' C1FlexGrid.
        RemoveHandler DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).BeforeRowColChange, DirectCast(handler, C1.Win.C1FlexGrid.RangeEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveFlexGridValidateEdit(target As Object, handler As Object)
        RemoveHandler DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ValidateEdit, DirectCast(handler, C1.Win.C1FlexGrid.ValidateEditEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddFlexGridBeforeRowColChange(target As Object, handler As Object)
        AddHandler DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).BeforeRowColChange, DirectCast(handler, C1.Win.C1FlexGrid.RangeEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddFlexGridValidateEdit(target As Object, handler As Object)
        ' ValidateEdit needs a ValidateEditEventHandler. The add and remove pairs for the grid
        ' events work the same way as the Click pair.
        AddHandler DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ValidateEdit, DirectCast(handler, C1.Win.C1FlexGrid.ValidateEditEventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CloseForm(target As Object)
        ' Close raises FormClosing, and a handler there can cancel it. In that case the form stays
        ' open.
        DirectCast(target, System.Windows.Forms.Form).Close()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatStrings(first As Object, second As Object) As Object
        ' The & operator treats Nothing as an empty string, so "ab" and Nothing give "ab". An
        ' argument that is not a String still fails the cast.
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowHelpForControl(target As Object, url As Object)
        ' The url string is handed to Help.ShowHelp with the target as the parent window. The
        ' overload below adds a HelpNavigator and its parameter.
        System.Windows.Forms.Help.ShowHelp(DirectCast(target, System.Windows.Forms.Control), DirectCast(url, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowHelpForControlWithNavigator(target As Object, url As Object, navigator As System.Windows.Forms.HelpNavigator, parameter As Object)
        System.Windows.Forms.Help.ShowHelp(DirectCast(target, System.Windows.Forms.Control), DirectCast(url, String), navigator, parameter)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetKeyPressChar(args As Object) As Char
        ' This reads the character typed. SetKeyPressHandled(args, True) further down stops the
        ' control from inserting it.
        Return DirectCast(args, System.Windows.Forms.KeyPressEventArgs).KeyChar
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFlexGridFont(target As Object) As Object
        ' The cast here requires C1FlexGrid, while the Cols and Rows helpers accept any
        ' C1FlexGridBase.
        Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGrid).Font
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFontSize(target As Object) As Single
        ' The four font readers return the name, size, style and unit that the Font(String,
        ' Single, FontStyle, GraphicsUnit) constructor takes. Font is immutable, so a new size,
        ' say 12 instead of 9, means building a new Font before calling SetFlexGridFont.
        Return DirectCast(target, System.Drawing.Font).Size
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFontName(target As Object) As Object
        Return DirectCast(target, System.Drawing.Font).Name
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFontStyle(target As Object) As System.Drawing.FontStyle
        Return DirectCast(target, System.Drawing.Font).Style
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFontUnit(target As Object) As System.Drawing.GraphicsUnit
        Return DirectCast(target, System.Drawing.Font).Unit
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFlexGridFont(target As Object, value As Object)
        ' The grid keeps a reference to the given Font object. Like GetFlexGridFont, the cast
        ' requires C1FlexGrid.
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGrid).Font = DirectCast(value, System.Drawing.Font)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetKeyPressHandled(args As Object, value As Boolean)
        DirectCast(args, System.Windows.Forms.KeyPressEventArgs).Handled = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ConfigureForm(target As Object)
        ' Unlike the other helpers, this one passes target on without a cast, so no type check
        ' happens here.
        Global.Helpers.FlexGridHelpers.ConfigureFormControls(target)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormKeyPreview(target As Object, value As Boolean)
        ' With KeyPreview True, the form receives key events before the focused control.
        DirectCast(target, System.Windows.Forms.Form).KeyPreview = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormWindowState(target As Object, value As System.Windows.Forms.FormWindowState)
        DirectCast(target, System.Windows.Forms.Form).WindowState = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FormatValue(value As Object, style As Object) As Object
        ' This uses the VB Format function. For example, 3.14159 with style "0.00" gives "3.14".
        ' The result is a String returned as Object.
        Return Format(value, DirectCast(style, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ClearArray(values As Object, index As Integer, length As Integer)
        ' Elements from index through index + length - 1 are reset to their default value. For
        ' example, an array of 5 with index 1 and length 3 clears elements 1 to 3. A range past
        ' the end throws.
        System.Array.Clear(DirectCast(values, System.Array), index, length)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function IntToString(value As Integer) As Object
        ' CStr formats with the current culture. For example, -42 gives "-42", returned as Object.
        Return CStr(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxText(target As Object, value As Object)
        ' The cast requires TextBox, so a RichTextBox, which SetTextBoxBaseReadOnly accepts, fails
        ' here.
        DirectCast(target, System.Windows.Forms.TextBox).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFlexGridCols(target As Object) As Object
        ' The collection's Count includes any fixed columns, so with one fixed column and four
        ' data columns, GetColumnCount returns 5.
        Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Cols
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumnCount(target As Object) As Integer
        Return DirectCast(target, C1.Win.C1FlexGrid.ColumnCollection).Count
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColumnAt(target As Object, index As Integer) As Object
        ' Indexes start at 0 and include fixed columns. An index at or past Count throws.
        Return DirectCast(target, C1.Win.C1FlexGrid.ColumnCollection).Item(index)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlClientSize(target As Object) As System.Drawing.Size
        ' This is the inner area without borders or scrollbars.
        Return DirectCast(target, System.Windows.Forms.Control).ClientSize
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function RoundValue(value As Double) As Double
        ' Math.Round on a Double rounds a value ending in .5 to the nearest even number, so 2.5
        ' gives 2 and 3.5 gives 4. The result stays a Double and must be converted before
        ' SetColumnWidth takes it.
        Return System.Math.Round(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetColumnWidth(target As Object, value As Integer)
        ' The width is an Integer in pixels.
        DirectCast(target, C1.Win.C1FlexGrid.Column).Width = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFlexGridCell(target As Object, row As Integer, col As Integer, value As Object)
        ' Row and column indexes count fixed rows and columns, the same way GetColumnAt does.
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Item(row, col) = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ReportProjectError(ex As Object)
        ' This sets the VB Err object from the exception, as a Catch block does. ClearErrorState
        ' below resets it.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(DirectCast(ex, System.Exception))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ClearErrorState()
        ' Err.Clear resets Err.Number to 0 and empties its description.
        Err.Clear()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFlexGridRows(target As Object) As Object
        ' Like Cols, the Rows collection counts fixed rows as well.
        Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Rows
    End Function
End Class
End Namespace
