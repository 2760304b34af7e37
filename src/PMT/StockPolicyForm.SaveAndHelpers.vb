' Supports a stock-policy form. SaveXMLFile writes a fixed sequence of text lines to a file. Each
' line comes from a resource string, or from a resource prefix, a formatted number and a resource
' suffix; the numbers come from fields and from text boxes on the form. Two double-click handlers
' turn the order-quantity and reorder-point boxes into editable inputs. The remaining Shared
' helpers take an untyped Object, cast it to the form or to a control type, and then read or
' assign a form field or call a layout or initialization method, so every call depends on the
' caller passing an object of the right type.
Namespace PMT
Partial Public Class StockPolicyForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lines are written in a fixed order: four header lines, five value lines, one mode-dependent
    ''' value line, then two closing lines. A reader of the file depends on this order. Each value
    ''' line is built the same way: a resource prefix, then the number formatted with the pattern
    ''' from resource 6982 under Helpers.FlexGridHelpers.Culture, then a resource suffix.
    ''' </summary>
    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim Dateinummer As Integer
        Dim Aktuellezeile As String
        Dim Wert As Double

        Wert = 0
        CreateSpaces(1024)

        Dateinummer = GetFreeFileNumber()
        ' The open sits outside the Try, so an open failure propagates before anything is written
        ' and the Finally never runs for this handle.
        OpenFileHandle(Dateinummer, PfadDateiName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Try

        Aktuellezeile = TrimLeadingSpaces(LookupResource(25404))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})
        PrintToFile(Dateinummer, New Object() {LookupResource(25450)})
        PrintToFile(Dateinummer, New Object() {LookupResource(25518)})
        PrintToFile(Dateinummer, New Object() {LookupResource(282116)})

        ' ValueSeven and ValueEight are written from fields rather than from text boxes. The same
        ' format pattern and culture as the other value lines keep the number notation in the file
        ' consistent.
        Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282148), ValueSeven.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282172)))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})

        Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282186), ValueEight.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282218)))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})

        ' CDbl throws if the box text cannot be converted. In that case the lines already printed
        ' stay in the file, and the Finally still closes it.
        Wert = CDbl(GetTextBoxText(GetEvaluationLeft(Me)))
        Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282240), Wert.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282264)))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})

        Wert = CDbl(GetTextBoxText(GetHoldingCostBox(Me)))
        Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282278), Wert.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282320)))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})

        Wert = CDbl(GetTextBoxText(GetSetupCostBox(Me)))
        Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282352), Wert.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282390)))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})

        ' Exactly one of these two lines is written, so the file has the same number of lines in
        ' either mode. When ParseMode is nonzero, ValueFive is written with one prefix and suffix
        ' pair; when it is zero, ValueTwo is written with a different pair.
        If ParseMode <> 0 Then
            Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282476), ValueFive.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282528)))
            PrintToFile(Dateinummer, New Object() {Aktuellezeile})
        Else
            Aktuellezeile = TrimLeadingSpaces(ConcatThreeStrings(LookupResource(282418), ValueTwo.ToString(LookupResource(6982), Helpers.FlexGridHelpers.Culture), LookupResource(282452)))
            PrintToFile(Dateinummer, New Object() {Aktuellezeile})
        End If

        PrintToFile(Dateinummer, New Object() {LookupResource(282570)})

        Aktuellezeile = TrimLeadingSpaces(LookupResource(26210))
        PrintToFile(Dateinummer, New Object() {Aktuellezeile})

        ' ############################## Close file.
        Finally
        ' Runs on success and on any exception above, so the handle from GetFreeFileNumber is
        ' always released once the open has succeeded.
        CloseFiles(New Integer() {Dateinummer})
        End Try

    End Sub


    ''' <summary>
    ''' Double-clicking the read-only order-quantity box ticks its checkbox, enables the box and
    ''' clears ReadOnly, so the user can type a value directly. The controls are reached through
    ''' getters on Me, not through sender.
    ''' </summary>
    Private Sub UnlockOrderQuantity(ByVal sender As Object, ByVal e As EventArgs) Handles OrderQuantityTextBox.DoubleClick
        SetCheckBoxChecked(GetOrderQuantityCheck(Me), True)
        SetControlEnabled(GetOrderQuantityBox(Me), True)
        SetTextBoxReadOnly(GetOrderQuantityBox(Me), False)
    End Sub

    ''' <summary>
    ''' Mirrors UnlockOrderQuantity for the reorder-point box and its checkbox, using the same three
    ''' steps in the same order.
    ''' </summary>
    Private Sub UnlockReorderPoint(ByVal sender As Object, ByVal e As EventArgs) Handles ReorderPointTextBox.DoubleClick
        SetCheckBoxChecked(GetReorderPointCheck(Me), True)
        SetControlEnabled(GetReorderPointBox(Me), True)
        SetTextBoxReadOnly(GetReorderPointBox(Me), False)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached to an event at runtime. It ignores sender
    ''' and e and simply forwards to HilfeAufrufen.
    ''' </summary>
    Private Sub OnHelpRequested(ByVal sender As Object, ByVal e As EventArgs)
        HilfeAufrufen()
    End Sub


    ''' <summary>
    ''' Every Shared helper from here on casts with CType. An object of the wrong type raises
    ''' InvalidCastException. A Nothing target casts to Nothing and then fails with
    ''' NullReferenceException on member access.
    ''' </summary>
    Friend Shared Sub DisposeObject(ByVal target As Object)
        CType(target, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Calls the form's Dispose(Boolean) overload. Passing disposing as False takes that overload's
    ''' finalizer-style path for that value instead of the path for a normal dispose.
    ''' </summary>
    Friend Shared Sub DisposeForm(ByVal target As Object, ByVal disposing As Boolean)
        CType(target, StockPolicyForm).Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Setters of this shape assign the cast value straight to a form field. A Nothing value casts
    ''' cleanly, so the field ends up as Nothing rather than causing an error here.
    ''' </summary>
    Friend Shared Sub SetSizerControl(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).C1Sizer1 = CType(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetFlexChart2Control(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).FlexChart2 = CType(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetFlexChart1Control(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).FlexChart1 = CType(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetList1Grid(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).list1 = CType(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetList2Grid(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).list2 = CType(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetTableLayoutPanel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).TableLayoutPanel1 = CType(value, TableLayoutPanel)
    End Sub

    Friend Shared Sub SetServTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ServTextBox = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetSetupTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SetupTextBox = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetHoldTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).HoldTextBox = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetEvLTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).EvaluationLeft = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetSvRTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ServiceRight = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetDemandLabel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).DemandLabel = CType(value, Label)
    End Sub

    Friend Shared Sub SetSigmaLabel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SigmaLabel = CType(value, Label)
    End Sub

    Friend Shared Sub SetLeadtimeLabel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).LeadtimeLabel = CType(value, Label)
    End Sub

    Friend Shared Sub SetHoldingCostLabel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).HoldingCostLabel = CType(value, Label)
    End Sub

    Friend Shared Sub SetSetupCostLabel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SetupCostLabel = CType(value, Label)
    End Sub

    Friend Shared Sub SetServiceLevelLabel(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ServiceLevelLabel = CType(value, Label)
    End Sub

    Friend Shared Sub SetEvRTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).EvaluationRight = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetOrderQuantityCheckBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).OrderQuantityCheckBox = CType(value, CheckBox)
    End Sub

    Friend Shared Sub SetReorderPointCheckBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ReorderPointCheckBox = CType(value, CheckBox)
    End Sub

    Friend Shared Sub SetDeficitCheckBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).DeficitCheckBox = CType(value, CheckBox)
    End Sub

    Friend Shared Sub SetOrderQuantityTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).OrderQuantityTextBox = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetReorderPointTextBox(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ReorderPointTextBox = CType(value, TextBox)
    End Sub

    Friend Shared Sub SetButton1(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).Button1 = CType(value, Button)
    End Sub

    Friend Shared Sub SetContextMenuStrip2(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ContextMenuStrip2 = CType(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetSaveBuildMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SaveBuildMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetCopyBuildMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).CopyBuildMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintBuildMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).PrintBuildMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetMenuStrip(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).MenuStrip1 = CType(value, MenuStrip)
    End Sub

    Friend Shared Sub SetFileMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).FileMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).OpenMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SaveMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptionsMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).OptionsMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTablesMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).TablesMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetMissingMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).MissingMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEndMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).EndMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Unlike most setters, this one goes through SetSaveFileDialog1 instead of assigning a field,
    ''' so any logic in that method also runs.
    ''' </summary>
    Friend Shared Sub SetSaveFileDialog(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SetSaveFileDialog1(CType(value, SaveFileDialog))
    End Sub

    ''' <summary>
    ''' Also goes through a method, SetErrorProvider1, instead of a direct field assignment.
    ''' </summary>
    Friend Shared Sub SetErrorProvider(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).SetErrorProvider1(CType(value, ErrorProvider))
    End Sub

    Friend Shared Sub SetContextMenuStrip1(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ContextMenuStrip1 = CType(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCopyMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).CopyMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPasteTeXMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).PasteTeXMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).ExcelSaveMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).PrintMenuItem = CType(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenFileDialog(ByVal target As Object, ByVal value As Object)
        CType(target, StockPolicyForm).OpenFileDialog1 = CType(value, OpenFileDialog)
    End Sub

    ''' <summary>
    ''' Getters return Object, so callers must cast the result back before using control members.
    ''' </summary>
    Friend Shared Function GetSizerControl(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).C1Sizer1
    End Function

    ''' <summary>
    ''' Under the ISupportInitialize contract, a BeginInit should be matched by an EndInit on the
    ''' same object once its properties are set.
    ''' </summary>
    Friend Shared Sub BeginInitControl(ByVal target As Object)
        CType(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ''' <summary>
    ''' Casts to C1Sizer specifically. Layout stays suspended until ResumeLayout is called on the
    ''' same sizer.
    ''' </summary>
    Friend Shared Sub SuspendSizerLayout(ByVal target As Object)
        CType(target, C1.Win.C1Sizer.C1Sizer).SuspendLayout()
    End Sub

    Friend Shared Function GetFlexChart2(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).FlexChart2
    End Function

    Friend Shared Function GetFlexChart1(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).FlexChart1
    End Function

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).list1
    End Function

    Friend Shared Function GetList2(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).list2
    End Function

    Friend Shared Function GetTableLayoutPanel(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).TableLayoutPanel1
    End Function

    ''' <summary>
    ''' Works on any Control. Layout passes stop until a matching ResumeLayout is called.
    ''' </summary>
    Friend Shared Sub SuspendControlLayout(ByVal target As Object)
        CType(target, Control).SuspendLayout()
    End Sub

    Friend Shared Function GetContextMenuStrip2(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ContextMenuStrip2
    End Function

    Friend Shared Function GetMenuStrip(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).MenuStrip1
    End Function

    ''' <summary>
    ''' Reads the error provider through GetErrorProvider1, matching SetErrorProvider, which also
    ''' uses a method rather than a field.
    ''' </summary>
    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).GetErrorProvider1()
    End Function

    Friend Shared Function GetContextMenuStrip1(ByVal target As Object) As Object
        Return CType(target, StockPolicyForm).ContextMenuStrip1
    End Function

    ''' <summary>
    ''' Has the same body as SuspendControlLayout; either one suspends layout on any Control.
    ''' </summary>
    Friend Shared Sub SuspendLayoutOfControl(ByVal target As Object)
        CType(target, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Returns the live ControlCollection as Object. It is meant to be passed to
    ''' AddControlToCollection, which casts it back.
    ''' </summary>
    Friend Shared Function GetControls(ByVal target As Object) As Object
        Return CType(target, Control).Controls
    End Function

    ''' <summary>
    ''' Both arguments are cast. The target must be a ControlCollection and the value a Control.
    ''' Adding the control re-parents it to that collection's owner.
    ''' </summary>
    Friend Shared Sub AddControlToCollection(ByVal target As Object, ByVal value As Object)
        CType(target, Control.ControlCollection).Add(CType(value, Control))
    End Sub

    ''' <summary>
    ''' Docking takes effect during the owner's next layout pass, so while layout is suspended the
    ''' new position is deferred until layout resumes.
    ''' </summary>
    Friend Shared Sub SetControlDock(ByVal target As Object, ByVal value As DockStyle)
        CType(target, Control).Dock = value
    End Sub

End Class
End Namespace
