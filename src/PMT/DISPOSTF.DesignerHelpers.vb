' Shared helpers let outside code build the DISPOSTF form through plain calls: each takes its
' target as Object, casts it with DirectCast and reads or writes one member. Set* helpers store a
' control in one of the form's fields, and Get* helpers return a field, or the result of a form
' method, as Object. The remaining helpers work on any Control, ToolStrip, ToolStripItem,
' TableLayoutPanel, ErrorProvider or FileDialog passed in. A typical flow stores controls, fetches
' them back, suspends layout or begins initialization, sets names, sizes, texts and docking, then
' adds them to control, item or column collections. DirectCast never converts, so a target or
' value of the wrong type throws InvalidCastException, and a Nothing target throws
' NullReferenceException when the member is accessed.
Namespace PMT
Partial Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores value in the form's C1Sizer1 field, which GetC1Sizer reads back. A Nothing value
    ''' passes the cast and clears the field, while a value of any other type throws before the
    ''' field is touched.
    ''' </summary>
    Friend Shared Sub SetC1Sizer(target As Object, value As Object)
        DirectCast(target, DISPOSTF).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetTableLayoutPanel2(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TableLayoutPanel2 = DirectCast(value, System.Windows.Forms.TableLayoutPanel)
    End Sub

    ''' <summary>
    ''' Stores the check box in chkInteraktiv, which GetInteraktivCheckBox returns; that result has
    ''' the Control type that AddTableControl expects.
    ''' </summary>
    Friend Shared Sub SetInteraktivCheckBox(target As Object, value As Object)
        DirectCast(target, DISPOSTF).chkInteraktiv = DirectCast(value, System.Windows.Forms.CheckBox)
    End Sub

    ''' <summary>
    ''' The form holds four fields of this same grid type (glsys, list2, ergeb and list1), so the
    ''' cast cannot catch a grid passed to the wrong setter; it only rejects objects that are not
    ''' grids at all.
    ''' </summary>
    Friend Shared Sub SetGlsysGrid(target As Object, value As Object)
        DirectCast(target, DISPOSTF).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetTabControl2(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabControl2 = DirectCast(value, System.Windows.Forms.TabControl)
    End Sub

    Friend Shared Sub SetTabPage2(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabPage2 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    ''' <summary>
    ''' AddFlow1 is typed as the flow-diagram control, so this setter accepts only that control or
    ''' Nothing.
    ''' </summary>
    Friend Shared Sub SetAddFlow1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).AddFlow1 = DirectCast(value, Lassalle.Flow.AddFlow)
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this helper assigns through the form's SetContextMenuStrip3 method
    ''' instead of a field, so whatever that method does runs here. GetDiagramContextMenu reads the
    ''' value back through GetContextMenuStrip3.
    ''' </summary>
    Friend Shared Sub ApplyContextMenuStrip(target As Object, value As Object)
        DirectCast(target, DISPOSTF).SetContextMenuStrip3(DirectCast(value, System.Windows.Forms.ContextMenuStrip))
    End Sub

    ''' <summary>
    ''' This group of setters fills menu item fields; each requires a ToolStripMenuItem, so a plain
    ''' ToolStripItem of another kind, such as a separator, throws here.
    ''' </summary>
    Friend Shared Sub SetAddflowSaveImageMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).AddflowSpeichernImWMFFormatToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAddflowCopyMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).AddflowKopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAddflowPrintMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).AddflowDruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTabPage3(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabPage3 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetList2Grid(target As Object, value As Object)
        DirectCast(target, DISPOSTF).list2 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetTabControl1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabControl1 = DirectCast(value, System.Windows.Forms.TabControl)
    End Sub

    Friend Shared Sub SetContextMenuStrip1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).ContextMenuStrip1 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCopyMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).KopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTeXFormatClipboardMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).DruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' TabPage1 through TabPage5 each have a setter and a getter, but the pages are not tied to a
    ''' TabControl until they are added to its Controls collection, for example with
    ''' GetControlCollection2 followed by AddControlToCollection.
    ''' </summary>
    Friend Shared Sub SetTabPage1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabPage1 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetErgebGrid(target As Object, value As Object)
        DirectCast(target, DISPOSTF).ergeb = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetTabPage4(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabPage4 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetList1Grid(target As Object, value As Object)
        DirectCast(target, DISPOSTF).list1 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetTabPage5(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TabPage5 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetFlexChart1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetTextBreiteLabel(target As Object, value As Object)
        DirectCast(target, DISPOSTF).textbreite = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetTableLayoutPanel1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).TableLayoutPanel1 = DirectCast(value, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub SetPeriodCountLabel(target As Object, value As Object)
        DirectCast(target, DISPOSTF).lblAnzahlPerioden = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetNPTextBox(target As Object, value As Object)
        DirectCast(target, DISPOSTF).NPbox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetButton1(target As Object, value As Object)
        DirectCast(target, DISPOSTF).Button1 = DirectCast(value, System.Windows.Forms.Button)
    End Sub

    Friend Shared Sub SetContextMenuStrip2(target As Object, value As Object)
        DirectCast(target, DISPOSTF).ContextMenuStrip2 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).BildSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).BildKopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).BildDruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAddFlowSvgMenuItem(target As Object, value As Object)
        DirectCast(target, DISPOSTF).AddFlowSVGToolstripmenuitem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Returns MenuStrip1 untyped. It suits SuspendMenuLayout, SetToolStripImageScalingSize and
    ''' GetToolStripItems, which cast it to Control or ToolStrip.
    ''' </summary>
    Friend Shared Function GetMainMenuStrip(target As Object) As Object
        Return DirectCast(target, DISPOSTF).MenuStrip1
    End Function

    ''' <summary>
    ''' SuspendLayout calls nest: layout stays deferred until an equal number of ResumeLayout calls
    ''' has been made, so each suspend needs a matching resume.
    ''' </summary>
    Friend Shared Sub SuspendControlLayout(target As Object)
        DirectCast(target, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Goes through the form method GetErrorProvider1 rather than a field. The result is the kind
    ''' of object SetErrorProviderContainer casts to ErrorProvider.
    ''' </summary>
    Friend Shared Function GetErrorProvider(target As Object) As Object
        Return DirectCast(target, DISPOSTF).GetErrorProvider1()
    End Function

    ''' <summary>
    ''' Works on any component that implements ISupportInitialize. Under that interface's contract,
    ''' properties set before the matching EndInit are applied together rather than one by one.
    ''' </summary>
    Friend Shared Sub BeginInitialization(target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Shared Function GetC1Sizer(target As Object) As Object
        Return DirectCast(target, DISPOSTF).C1Sizer1
    End Function

    ''' <summary>
    ''' Casts to the sizer type first, so any other control throws here, even though
    ''' SuspendControlLayout would accept it.
    ''' </summary>
    Friend Shared Sub SuspendSizerLayout(target As Object)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).SuspendLayout()
    End Sub

    Friend Shared Function GetTableLayoutPanel2(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TableLayoutPanel2
    End Function

    Friend Shared Function GetGlsysGrid(target As Object) As Object
        Return DirectCast(target, DISPOSTF).glsys
    End Function

    Friend Shared Function GetTabControl2(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabControl2
    End Function

    Friend Shared Function GetTabPage2(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabPage2
    End Function

    ''' <summary>
    ''' Returns what GetContextMenuStrip3 yields, the counterpart of ApplyContextMenuStrip.
    ''' </summary>
    Friend Shared Function GetDiagramContextMenu(target As Object) As Object
        Return DirectCast(target, DISPOSTF).GetContextMenuStrip3()
    End Function

    Friend Shared Function GetTabPage3(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabPage3
    End Function

    Friend Shared Function GetList2Grid(target As Object) As Object
        Return DirectCast(target, DISPOSTF).list2
    End Function

    Friend Shared Function GetTabControl1(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabControl1
    End Function

    Friend Shared Function GetContextMenuStrip1(target As Object) As Object
        Return DirectCast(target, DISPOSTF).ContextMenuStrip1
    End Function

    Friend Shared Function GetTabPage1(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabPage1
    End Function

    Friend Shared Function GetErgebGrid(target As Object) As Object
        Return DirectCast(target, DISPOSTF).ergeb
    End Function

    Friend Shared Function GetTabPage4(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabPage4
    End Function

    Friend Shared Function GetList1Grid(target As Object) As Object
        Return DirectCast(target, DISPOSTF).list1
    End Function

    Friend Shared Function GetTabPage5(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TabPage5
    End Function

    Friend Shared Function GetFlexChart1(target As Object) As Object
        Return DirectCast(target, DISPOSTF).FlexChart1
    End Function

    Friend Shared Function GetTableLayoutPanel1(target As Object) As Object
        Return DirectCast(target, DISPOSTF).TableLayoutPanel1
    End Function

    Friend Shared Function GetContextMenuStrip2(target As Object) As Object
        Return DirectCast(target, DISPOSTF).ContextMenuStrip2
    End Function

    ''' <summary>
    ''' Has the same body as SuspendControlLayout. A MenuStrip passes because it derives from
    ''' Control.
    ''' </summary>
    Friend Shared Sub SuspendMenuLayout(target As Object)
        DirectCast(target, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Sets the size that item images are scaled to when an item's ImageScaling is SizeToFit, which
    ''' is the default.
    ''' </summary>
    Friend Shared Sub SetToolStripImageScalingSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.ToolStrip).ImageScalingSize = value
    End Sub

    ''' <summary>
    ''' Returns the strip's ToolStripItemCollection untyped, which is the target AddToolStripItems
    ''' casts back.
    ''' </summary>
    Friend Shared Function GetToolStripItems(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.ToolStrip).Items
    End Function

    ''' <summary>
    ''' The menu getters from here on return menu item fields as Object. Their results fit
    ''' GetDropDownItems, SetToolStripItemName, SetToolStripItemSize, SetToolStripItemText and the
    ''' check helpers.
    ''' </summary>
    Friend Shared Function GetFileMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetGozintographMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).GozintographToolStripMenuItem
    End Function

    Friend Shared Function GetExamplesMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetLotSizesMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).LosgrößenToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).EndeToolStripMenuItem
    End Function

    ''' <summary>
    ''' items must be an array whose runtime type converts to ToolStripItem(). Array covariance lets
    ''' a ToolStripMenuItem() array through, but a List(Of ToolStripItem) throws
    ''' InvalidCastException. AddRange appends the items in array order.
    ''' </summary>
    Friend Shared Sub AddToolStripItems(target As Object, items As Object)
        DirectCast(target, System.Windows.Forms.ToolStripItemCollection).AddRange(DirectCast(items, System.Windows.Forms.ToolStripItem()))
    End Sub

    ''' <summary>
    ''' Location is measured from the parent's client area, so Point(0, 0) is the parent's top-left
    ''' corner.
    ''' </summary>
    Friend Shared Sub SetControlLocation(target As Object, value As System.Drawing.Point)
        DirectCast(target, System.Windows.Forms.Control).Location = value
    End Sub

    ''' <summary>
    ''' Returns the result of StringResources.IndexLookup.LBWVlwKjXnk for index, untyped. If the
    ''' result is passed to SetControlName, SetControlText, SetToolStripItemText or
    ''' SetSizerGridDefinition, it must be a String, or the cast there throws.
    ''' </summary>
    Friend Shared Function GetResourceByIndex(index As Integer) As Object
        Return StringResources.IndexLookup.LBWVlwKjXnk(index)
    End Function

    Friend Shared Sub SetControlName(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Control).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetControlSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.Control).Size = value
    End Sub

    Friend Shared Sub SetControlTabIndex(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.Control).TabIndex = value
    End Sub

    ''' <summary>
    ''' DirectCast does not convert, so SetControlText(ctl, 5) throws InvalidCastException, while a
    ''' String "5" works; Nothing is accepted and clears the text.
    ''' </summary>
    Friend Shared Sub SetControlText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.Control).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' DropDownItems is the same ToolStripItemCollection type as a strip's Items, so
    ''' AddToolStripItems fills submenus and top-level menus alike.
    ''' </summary>
    Friend Shared Function GetDropDownItems(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.ToolStripDropDownItem).DropDownItems
    End Function

    Friend Shared Function GetOpenMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetSaveMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).SpeichernToolStripMenuItem
    End Function

    ''' <summary>
    ''' A ToolStripItem is not a Control, so menu items need these three helpers. Passing one to
    ''' SetControlName, SetControlSize or SetControlText throws InvalidCastException.
    ''' </summary>
    Friend Shared Sub SetToolStripItemName(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetToolStripItemSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Size = value
    End Sub

    Friend Shared Sub SetToolStripItemText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Text = DirectCast(value, String)
    End Sub

    Friend Shared Function GetExample1MenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).Beispiel3ToolStripMenuItem
    End Function

    ''' <summary>
    ''' The lot-sizing menu items returned here and below are the usual targets for
    ''' SetMenuItemChecked or SetMenuItemCheckState.
    ''' </summary>
    Friend Shared Function GetLotForLotMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).LotforLotToolStripMenuItem
    End Function

    Friend Shared Function GetSilverMealMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).SilverMealVerfahrenToolStripMenuItem
    End Function

    Friend Shared Function GetFixedRangeMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).FesteReichweiteToolStripMenuItem
    End Function

    Friend Shared Function GetWagnerWhitinMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).WagnerWhitinVerfahrenToolStripMenuItem
    End Function

    Friend Shared Function GetFixedLotSizeMenuItem(target As Object) As Object
        Return DirectCast(target, DISPOSTF).FesteLosgrößeToolStripMenuItem
    End Function

    ''' <summary>
    ''' Checked and CheckState are linked: setting Checked to True yields CheckState.Checked, and
    ''' CheckState.Indeterminate reads back Checked as True. When both helpers are called on one
    ''' item, the later call decides the state.
    ''' </summary>
    Friend Shared Sub SetMenuItemChecked(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.ToolStripMenuItem).Checked = value
    End Sub

    Friend Shared Sub SetMenuItemCheckState(target As Object, value As System.Windows.Forms.CheckState)
        DirectCast(target, System.Windows.Forms.ToolStripMenuItem).CheckState = value
    End Sub

    ''' <summary>
    ''' value must be a ContainerControl; a Form derives from one, so the form itself can be passed.
    ''' </summary>
    Friend Shared Sub SetErrorProviderContainer(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.ErrorProvider).ContainerControl = DirectCast(value, System.Windows.Forms.ContainerControl)
    End Sub

    ''' <summary>
    ''' Returns OpenFileDialog1 untyped; SetFileDialogFileName accepts it because the cast there
    ''' goes to the shared FileDialog base.
    ''' </summary>
    Friend Shared Function GetOpenFileDialog(target As Object) As Object
        Return DirectCast(target, DISPOSTF).OpenFileDialog1
    End Function

    ''' <summary>
    ''' Casting to FileDialog lets one helper serve both open and save dialogs; the string becomes
    ''' the file name the dialog shows when it opens.
    ''' </summary>
    Friend Shared Sub SetFileDialogFileName(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.FileDialog).FileName = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Returns the Controls collection of any control, including the form, which is the target
    ''' AddControlToCollection expects.
    ''' </summary>
    Friend Shared Function GetControlCollection2(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.Control).Controls
    End Function

    ''' <summary>
    ''' Adding a control that already has a parent moves it: Add sets the new parent and removes it
    ''' from the old collection.
    ''' </summary>
    Friend Shared Sub AddControlToCollection(target As Object, control As Object)
        DirectCast(target, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(control, System.Windows.Forms.Control))
    End Sub

    Friend Shared Function GetTextBreiteLabel(target As Object) As Object
        Return DirectCast(target, DISPOSTF).textbreite
    End Function

    ''' <summary>
    ''' Docked siblings are laid out according to their order in the parent's Controls collection,
    ''' so the order of AddControlToCollection calls changes which docked control claims an edge
    ''' first.
    ''' </summary>
    Friend Shared Sub SetControlDock(target As Object, value As System.Windows.Forms.DockStyle)
        DirectCast(target, System.Windows.Forms.Control).Dock = value
    End Sub

    ''' <summary>
    ''' GridDefinition is a layout string the sizer parses itself; it is passed on unchanged and
    ''' must already be a String.
    ''' </summary>
    Friend Shared Sub SetSizerGridDefinition(target As Object, value As Object)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetControlImeMode(target As Object, value As System.Windows.Forms.ImeMode)
        DirectCast(target, System.Windows.Forms.Control).ImeMode = value
    End Sub

    Friend Shared Sub SetControlTabStop(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.Control).TabStop = value
    End Sub

    ''' <summary>
    ''' ColumnCount and ColumnStyles are separate: the count sets how many columns exist, and
    ''' AddColumnStyle supplies a sizing style for each column in order.
    ''' </summary>
    Friend Shared Sub SetTableColumnCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnCount = value
    End Sub

    Friend Shared Function GetColumnStyles(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnStyles
    End Function

    ''' <summary>
    ''' Returns the index of the added style, so the first Add on an empty collection returns 0 and
    ''' the next returns 1.
    ''' </summary>
    Friend Shared Function AddColumnStyle(target As Object, style As Object) As Integer
        Return DirectCast(target, System.Windows.Forms.TableLayoutColumnStyleCollection).Add(DirectCast(style, System.Windows.Forms.ColumnStyle))
    End Function

    Friend Shared Function GetTableControls(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).Controls
    End Function

    Friend Shared Function GetInteraktivCheckBox(target As Object) As Object
        Return DirectCast(target, DISPOSTF).chkInteraktiv
    End Function

    ''' <summary>
    ''' Places control at the given cell: AddTableControl(tableControls, box, 1, 0) puts it in the
    ''' second column of the first row. Passing -1 for both column and row lets the panel choose the
    ''' next free cell.
    ''' </summary>
    Friend Shared Sub AddTableControl(target As Object, control As Object, column As Integer, row As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(control, System.Windows.Forms.Control), column, row)
    End Sub

    ''' <summary>
    ''' The row count can be changed independently of the column settings above.
    ''' </summary>
    Friend Shared Sub SetTableRowCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowCount = value
    End Sub
End Class
End Namespace
