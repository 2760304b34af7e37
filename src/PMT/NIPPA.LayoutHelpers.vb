' Partial form class NIPPA that declares its controls as public WithEvents fields, sends three
' chart menu items to the chart save, clipboard and print routines, and provides a long set of
' shared helpers. Most helpers take the form, a control, a tool strip item or an AddFlow object as
' Object, cast it with DirectCast, and read or write a single member, so building and laying out
' the form can be written as uniform calls on Object arguments. Setter helpers replace the form's
' fields, which also rebinds the Handles clauses tied to them; getter helpers return the same
' fields. Layout helpers follow the WinForms order of suspend or begin-init, then set properties,
' then add children. A mismatched runtime type in any cast throws InvalidCastException.
Namespace PMT
Partial Class NIPPA
    Inherits System.Windows.Forms.Form

#Region "Windows Form-Designer ist für die Verwendung erforderlich."
    ''' <summary>
    ''' Every field here is Public and WithEvents, so code outside the form can replace it. Because
    ''' of WithEvents, replacing a field moves any Handles-clause handler from the old object to the
    ''' new one. The SetX helpers below do this for each field in the region.
    ''' </summary>
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GozintographToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    ''' <summary>
    ''' The four FlexGrid fields share the column-info helper and the generic Control helpers
    ''' further down.
    ''' </summary>
    Public WithEvents flexlist2 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' The diagram control whose caption and node models GetCaptionModel and GetNodeModel return.
    ''' </summary>
    Public WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Public WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
    Public WithEvents NPbox As System.Windows.Forms.TextBox
    Public WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' OpenFileDialog1 is a field here, but the save dialog, the error provider and the third
    ''' context menu are reached through instance accessors instead.
    ''' </summary>
    Public WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents AddFlowSVGToolstripmenuitem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Public WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
#End Region

    ''' <summary>
    ''' BildSpeichernImWMFFormatToolStripMenuItem is WithEvents, so this Handles clause follows
    ''' whatever item SetImageSaveMenuItem assigns. While the field holds Nothing, no item raises
    ''' this handler. The copy and print handlers below are bound the same way.
    ''' </summary>
    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernImWMFFormatToolStripMenuItem.Click
        ChartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        ChartClipboard()
    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        ChartDrucken()
    End Sub

    ''' <summary>
    ''' Has the EventHandler signature but no Handles clause, so it runs only after being attached
    ''' with AddHandler. It looks up the period-count label through GetPeriodCountLabel(Me) and
    ''' passes it to SelectControl. Any exception from either call is caught and dropped, so the
    ''' event source never receives it.
    ''' </summary>
    Private Sub FocusPeriodCountLabel(sender As Object, e As EventArgs)
        Try
            SelectControl(GetPeriodCountLabel(Me))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets _fileLoaded to False and does nothing else. Like the handlers after it, it has no
    ''' Handles clause.
    ''' </summary>
    Private Sub ClearBusyFlag(sender As Object, e As EventArgs)
        _fileLoaded = False
    End Sub

    Private Sub OnPlaceholderClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnSecondPlaceholderClick(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Forwards to HilfeAufrufen. It only runs once it has been wired up with AddHandler.
    ''' </summary>
    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' Disposes any object that implements IDisposable. A Nothing argument passes the cast and then
    ''' fails with NullReferenceException on the call. An object without the interface throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Sub DisposeObject(a As Object)
        DirectCast(a, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Calls the protected Dispose(Boolean) of NIPPA, which a shared member of the same class may
    ''' access. Under the standard dispose pattern, True also releases managed components, and False
    ''' releases only unmanaged resources.
    ''' </summary>
    Friend Shared Sub DisposeForm(a As Object, b As Boolean)
        DirectCast(a, NIPPA).Dispose(b)
    End Sub

    ''' <summary>
    ''' ReturnTrue and ReturnFalse return fixed constants and read no state.
    ''' </summary>
    Friend Shared Function ReturnTrue() As Boolean
        Return True
    End Function

    Friend Shared Function ReturnFalse() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Turns a RuntimeTypeHandle back into its Type. Type.GetTypeFromHandle returns Nothing for a
    ''' default, empty handle.
    ''' </summary>
    Friend Shared Function ResolveType(a As RuntimeTypeHandle) As Type
        Return Type.GetTypeFromHandle(a)
    End Function

    ''' <summary>
    ''' The field setters all have the same shape: cast a to NIPPA, cast b to the field's declared
    ''' type, then assign. A b of Nothing clears the field. A wrongly typed b throws before anything
    ''' is assigned, so the old value and its event binding stay in place.
    ''' </summary>
    Friend Shared Sub SetMenuStrip1(a As Object, b As Object)
        DirectCast(a, NIPPA).MenuStrip1 = DirectCast(b, System.Windows.Forms.MenuStrip)
    End Sub

    Friend Shared Sub SetFileMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).DateiToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).ÖffnenToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).SpeichernToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGozintographMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).GozintographToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExitMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).EndeToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetC1Sizer1(a As Object, b As Object)
        DirectCast(a, NIPPA).C1Sizer1 = DirectCast(b, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetSecondGrid(a As Object, b As Object)
        DirectCast(a, NIPPA).flexlist2 = DirectCast(b, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetResultGrid(a As Object, b As Object)
        DirectCast(a, NIPPA).ergeb = DirectCast(b, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetListGrid(a As Object, b As Object)
        DirectCast(a, NIPPA).list1 = DirectCast(b, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetSystemGrid(a As Object, b As Object)
        DirectCast(a, NIPPA).glsys = DirectCast(b, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetAddFlowControl(a As Object, b As Object)
        DirectCast(a, NIPPA).AddFlow1 = DirectCast(b, Lassalle.Flow.AddFlow)
    End Sub

    Friend Shared Sub SetTableLayoutPanel1(a As Object, b As Object)
        DirectCast(a, NIPPA).TableLayoutPanel1 = DirectCast(b, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub SetPeriodCountLabel(a As Object, b As Object)
        DirectCast(a, NIPPA).lblAnzahlPerioden = DirectCast(b, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetValueBox(a As Object, b As Object)
        DirectCast(a, NIPPA).NPbox = DirectCast(b, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetButton1(a As Object, b As Object)
        DirectCast(a, NIPPA).Button1 = DirectCast(b, System.Windows.Forms.Button)
    End Sub

    ''' <summary>
    ''' Unlike the field setters, this passes the dialog to the instance method SetSaveFileDialog
    ''' instead of assigning a field declared in this class file.
    ''' </summary>
    Friend Shared Sub SetSaveFileDialog1(a As Object, b As Object)
        DirectCast(a, NIPPA).SetSaveFileDialog(DirectCast(b, System.Windows.Forms.SaveFileDialog))
    End Sub

    Friend Shared Sub SetOpenFileDialog1(a As Object, b As Object)
        DirectCast(a, NIPPA).OpenFileDialog1 = DirectCast(b, System.Windows.Forms.OpenFileDialog)
    End Sub

    ''' <summary>
    ''' Uses the same indirection for the error provider through SetErrorProvider. GetErrorProvider1
    ''' reads it back through GetErrorProvider.
    ''' </summary>
    Friend Shared Sub SetErrorProvider(a As Object, b As Object)
        DirectCast(a, NIPPA).SetErrorProvider(DirectCast(b, System.Windows.Forms.ErrorProvider))
    End Sub

    Friend Shared Sub SetContextMenuStrip1(a As Object, b As Object)
        DirectCast(a, NIPPA).ContextMenuStrip1 = DirectCast(b, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCopyMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).KopierenToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTeXClipboardMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).TeXFormatInsClipboardToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).ExcelDateiSpeichernToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).DruckenToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Goes through SetContextMenuStrip3, and GetContextMenu3 reads the value back through
    ''' GetContextMenuStrip3.
    ''' </summary>
    Friend Shared Sub SetContextMenu3(a As Object, b As Object)
        DirectCast(a, NIPPA).SetContextMenuStrip3(DirectCast(b, System.Windows.Forms.ContextMenuStrip))
    End Sub

    Friend Shared Sub SetAddFlowSvgMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).AddFlowSVGToolstripmenuitem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Assigning this field is what moves OnSaveChartClick to the new menu item.
    ''' </summary>
    Friend Shared Sub SetImageSaveMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).BildSpeichernImWMFFormatToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImageCopyMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).BildKopierenToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImagePrintMenuItem(a As Object, b As Object)
        DirectCast(a, NIPPA).BildDruckenToolStripMenuItem = DirectCast(b, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetStatusStrip1(a As Object, b As Object)
        DirectCast(a, NIPPA).StatusStrip1 = DirectCast(b, System.Windows.Forms.StatusStrip)
    End Sub

    Friend Shared Sub SetToolStripStatusLabel1(a As Object, b As Object)
        DirectCast(a, NIPPA).ToolStripStatusLabel1 = DirectCast(b, System.Windows.Forms.ToolStripStatusLabel)
    End Sub

    ''' <summary>
    ''' Getters return the current field as Object. A value stored through the matching setter comes
    ''' back unchanged and can be passed straight to the generic Control or ToolStrip helpers.
    ''' </summary>
    Friend Shared Function GetMenuStrip1(a As Object) As Object
        Return DirectCast(a, NIPPA).MenuStrip1
    End Function

    ''' <summary>
    ''' SuspendLayout stops layout passes on the control until ResumeLayout is called on it. This
    ''' lets bounds and children be set without repeated re-layout. Suspensions nest, so each one
    ''' needs its own matching resume.
    ''' </summary>
    Friend Shared Sub SuspendFormLayout(a As Object)
        DirectCast(a, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    Friend Shared Function GetC1Sizer1(a As Object) As Object
        Return DirectCast(a, NIPPA).C1Sizer1
    End Function

    ''' <summary>
    ''' BeginInit tells an ISupportInitialize component that a batch of property values is about to
    ''' be set, and a later EndInit on the same object is expected. An object without the interface
    ''' throws InvalidCastException.
    ''' </summary>
    Friend Shared Sub BeginInitObject(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ''' <summary>
    ''' Same effect as SuspendFormLayout, but the cast to C1Sizer means only that control type is
    ''' accepted.
    ''' </summary>
    Friend Shared Sub SuspendSizerLayout(a As Object)
        DirectCast(a, C1.Win.C1Sizer.C1Sizer).SuspendLayout()
    End Sub

    Friend Shared Function GetSecondGrid(a As Object) As Object
        Return DirectCast(a, NIPPA).flexlist2
    End Function

    Friend Shared Function GetResultGrid(a As Object) As Object
        Return DirectCast(a, NIPPA).ergeb
    End Function

    Friend Shared Function GetListGrid(a As Object) As Object
        Return DirectCast(a, NIPPA).list1
    End Function

    Friend Shared Function GetSystemGrid(a As Object) As Object
        Return DirectCast(a, NIPPA).glsys
    End Function

    Friend Shared Function GetTableLayoutPanel1(a As Object) As Object
        Return DirectCast(a, NIPPA).TableLayoutPanel1
    End Function

    Friend Shared Function GetErrorProvider1(a As Object) As Object
        Return DirectCast(a, NIPPA).GetErrorProvider()
    End Function

    Friend Shared Function GetContextMenuStrip1(a As Object) As Object
        Return DirectCast(a, NIPPA).ContextMenuStrip1
    End Function

    Friend Shared Function GetContextMenu3(a As Object) As Object
        Return DirectCast(a, NIPPA).GetContextMenuStrip3()
    End Function

    Friend Shared Function GetStatusStrip1(a As Object) As Object
        Return DirectCast(a, NIPPA).StatusStrip1
    End Function

    ''' <summary>
    ''' Same body as SuspendFormLayout, so any Control is accepted.
    ''' </summary>
    Friend Shared Sub SuspendChildLayout(a As Object)
        DirectCast(a, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Works for MenuStrip, ContextMenuStrip and StatusStrip alike, since all three derive from
    ''' ToolStrip. A ToolStripMenuItem is not a ToolStrip, so its children come from
    ''' GetDropDownItems instead.
    ''' </summary>
    Friend Shared Function GetToolStripItems(a As Object) As Object
        Return DirectCast(a, System.Windows.Forms.ToolStrip).Items
    End Function

    Friend Shared Function GetFileMenuItem(a As Object) As Object
        Return DirectCast(a, NIPPA).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetGozintographMenuItem(a As Object) As Object
        Return DirectCast(a, NIPPA).GozintographToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(a As Object) As Object
        Return DirectCast(a, NIPPA).EndeToolStripMenuItem
    End Function

    ''' <summary>
    ''' b must be an array whose runtime type casts to ToolStripItem(). Through array covariance a
    ''' ToolStripMenuItem() array also passes, but an Object() array holding the same items, or a
    ''' List, throws InvalidCastException.
    ''' </summary>
    Friend Shared Sub AddToolStripItems(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.ToolStripItemCollection).AddRange(DirectCast(b, System.Windows.Forms.ToolStripItem()))
    End Sub

    Friend Shared Sub SetControlLocation(a As Object, b As System.Drawing.Point)
        DirectCast(a, System.Windows.Forms.Control).Location = b
    End Sub

    ''' <summary>
    ''' Returns the entry of StringResources.IndexLookup at position a as Object and leaves the cast
    ''' to the caller. SetControlText and the name setters accept it only if it is a String or
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetResourceByIndex(a As Integer) As Object
        Return StringResources.IndexLookup.GetValue(a)
    End Function

    ''' <summary>
    ''' Targets Control. ToolStripItem does not derive from Control, so menu and status items need
    ''' SetToolItemName, SetToolItemSize and SetToolItemText instead.
    ''' </summary>
    Friend Shared Sub SetControlName2(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.Control).Name = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetControlSize(a As Object, b As System.Drawing.Size)
        DirectCast(a, System.Windows.Forms.Control).Size = b
    End Sub

    Friend Shared Sub SetControlTabIndex(a As Object, b As Integer)
        DirectCast(a, System.Windows.Forms.Control).TabIndex = b
    End Sub

    ''' <summary>
    ''' DirectCast performs no conversion, so a boxed number or any other non-String value throws
    ''' here instead of being turned into text.
    ''' </summary>
    Friend Shared Sub SetControlText(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.Control).Text = DirectCast(b, String)
    End Sub

    Friend Shared Function GetDropDownItems(a As Object) As Object
        Return DirectCast(a, System.Windows.Forms.ToolStripDropDownItem).DropDownItems
    End Function

    Friend Shared Function GetOpenMenuItem(a As Object) As Object
        Return DirectCast(a, NIPPA).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetSaveMenuItem(a As Object) As Object
        Return DirectCast(a, NIPPA).SpeichernToolStripMenuItem
    End Function

    Friend Shared Sub SetToolItemName(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.ToolStripItem).Name = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetToolItemSize(a As Object, b As System.Drawing.Size)
        DirectCast(a, System.Windows.Forms.ToolStripItem).Size = b
    End Sub

    Friend Shared Sub SetToolItemText(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.ToolStripItem).Text = DirectCast(b, String)
    End Sub

    Friend Shared Function GetControls(a As Object) As Object
        Return DirectCast(a, System.Windows.Forms.Control).Controls
    End Function

    ''' <summary>
    ''' ControlCollection.Add reparents the child, so a control already inside another container is
    ''' removed from it first.
    ''' </summary>
    Friend Shared Sub AddControl(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(b, System.Windows.Forms.Control))
    End Sub

    Friend Shared Function GetAddFlowControl(a As Object) As Object
        Return DirectCast(a, NIPPA).AddFlow1
    End Function

    ''' <summary>
    ''' Dock and Anchor exclude each other on a Control. Setting Dock to anything other than None
    ''' resets Anchor, and setting Anchor resets Dock to None, so whichever of this and
    ''' SetControlAnchor runs later wins.
    ''' </summary>
    Friend Shared Sub SetControlDock(a As Object, b As System.Windows.Forms.DockStyle)
        DirectCast(a, System.Windows.Forms.Control).Dock = b
    End Sub

    ''' <summary>
    ''' The sizer's row and column layout arrives as a single string in the C1Sizer format. It is
    ''' only cast to String here, not checked.
    ''' </summary>
    Friend Shared Sub SetGridDefinition(a As Object, b As Object)
        DirectCast(a, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetControlImeMode(a As Object, b As System.Windows.Forms.ImeMode)
        DirectCast(a, System.Windows.Forms.Control).ImeMode = b
    End Sub

    ''' <summary>
    ''' With TabStop False, a control is skipped by Tab navigation but can still take focus by mouse
    ''' or from code.
    ''' </summary>
    Friend Shared Sub SetControlTabStop(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.Control).TabStop = b
    End Sub

    ''' <summary>
    ''' Casts to C1FlexGridBase, so any grid derived from it, including the four C1FlexGrid fields
    ''' of this form, accepts the column layout string.
    ''' </summary>
    Friend Shared Sub SetGridColumnInfo(a As Object, b As Object)
        DirectCast(a, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetControlMargin(a As Object, b As System.Windows.Forms.Padding)
        DirectCast(a, System.Windows.Forms.Control).Margin = b
    End Sub

    ''' <summary>
    ''' Returns the caption model as Object. It can be passed to the Caption, Item and ContentItem
    ''' setters below only if its runtime type casts to each of those types.
    ''' </summary>
    Friend Shared Function GetCaptionModel(a As Object) As Object
        Return DirectCast(a, Lassalle.Flow.AddFlow).CaptionModel
    End Function

    Friend Shared Sub SetCaptionDock(a As Object, b As System.Windows.Forms.DockStyle)
        DirectCast(a, Lassalle.Flow.Caption).Dock = b
    End Sub

    Friend Shared Function ReturnTransparent() As System.Drawing.Color
        Return System.Drawing.Color.Transparent
    End Function

    ''' <summary>
    ''' The Item setters accept any object castable to Lassalle.Flow.Item. SetContentGradientColor
    ''' is narrower and needs a ContentItem.
    ''' </summary>
    Friend Shared Sub SetItemFillColor(a As Object, b As System.Drawing.Color)
        DirectCast(a, Lassalle.Flow.Item).FillColor = b
    End Sub

    Friend Shared Sub SetItemFont(a As Object, b As Object)
        DirectCast(a, Lassalle.Flow.Item).Font = DirectCast(b, System.Drawing.Font)
    End Sub

    Friend Shared Sub SetContentGradientColor(a As Object, b As System.Drawing.Color)
        DirectCast(a, Lassalle.Flow.ContentItem).GradientColor = b
    End Sub

    ''' <summary>
    ''' Looks up the named resource in the given ResourceManager for the current UI culture. An
    ''' unknown name returns Nothing instead of throwing, and that Nothing would then flow silently
    ''' into a setter such as SetItemFont.
    ''' </summary>
    Friend Shared Function GetResourceObject(a As Object, b As Object) As Object
        Return DirectCast(a, System.Resources.ResourceManager).GetObject(DirectCast(b, String))
    End Function

    ''' <summary>
    ''' Caption, and later node, positions and sizes use PointF and SizeF, unlike the integer Point
    ''' and Size used for Controls, so diagram coordinates keep their fractional parts.
    ''' </summary>
    Friend Shared Sub SetCaptionLocation(a As Object, b As System.Drawing.PointF)
        DirectCast(a, Lassalle.Flow.Caption).Location = b
    End Sub

    Friend Shared Sub SetItemShadowSize(a As Object, b As System.Drawing.Size)
        DirectCast(a, Lassalle.Flow.Item).ShadowSize = b
    End Sub

    Friend Shared Sub SetCaptionSize(a As Object, b As System.Drawing.SizeF)
        DirectCast(a, Lassalle.Flow.Caption).Size = b
    End Sub

    ''' <summary>
    ''' b is stored without a cast, so any object or Nothing can become the item's Tag.
    ''' </summary>
    Friend Shared Sub SetItemTag(a As Object, b As Object)
        DirectCast(a, Lassalle.Flow.Item).Tag = b
    End Sub

    Friend Shared Sub SetItemThickness(a As Object, b As Single)
        DirectCast(a, Lassalle.Flow.Item).Thickness = b
    End Sub

    Friend Shared Sub SetItemZOrder(a As Object, b As Integer)
        DirectCast(a, Lassalle.Flow.Item).ZOrder = b
    End Sub

    ''' <summary>
    ''' Setting a control's Font to Nothing makes it fall back to its parent's ambient font.
    ''' </summary>
    Friend Shared Sub SetControlFont(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.Control).Font = DirectCast(b, System.Drawing.Font)
    End Sub

    Friend Shared Sub SetLinkSelectionAreaWidth(a As Object, b As Single)
        DirectCast(a, Lassalle.Flow.AddFlow).LinkSelectionAreaWidth = b
    End Sub

    Friend Shared Function GetNodeModel(a As Object) As Object
        Return DirectCast(a, Lassalle.Flow.AddFlow).NodeModel
    End Function

    ''' <summary>
    ''' SystemColors.Window follows the user's Windows colour scheme, so the value returned here can
    ''' differ from one machine or session to another.
    ''' </summary>
    Friend Shared Function ReturnWindowColor() As System.Drawing.Color
        Return System.Drawing.SystemColors.Window
    End Function

    Friend Shared Sub SetNodeLocation(a As Object, b As System.Drawing.PointF)
        DirectCast(a, Lassalle.Flow.Node).Location = b
    End Sub

    Friend Shared Sub SetNodeSize(a As Object, b As System.Drawing.SizeF)
        DirectCast(a, Lassalle.Flow.Node).Size = b
    End Sub

    Friend Shared Sub SetRemovePointDistance(a As Object, b As Single)
        DirectCast(a, Lassalle.Flow.AddFlow).RemovePointDistance = b
    End Sub

    Friend Shared Sub SetControlAnchor(a As Object, b As System.Windows.Forms.AnchorStyles)
        DirectCast(a, System.Windows.Forms.Control).Anchor = b
    End Sub

    ''' <summary>
    ''' TableLayoutPanel.ColumnCount rejects negative values with an exception, which escapes this
    ''' helper unchanged.
    ''' </summary>
    Friend Shared Sub SetColumnCount(a As Object, b As Integer)
        DirectCast(a, System.Windows.Forms.TableLayoutPanel).ColumnCount = b
    End Sub
End Class
End Namespace
