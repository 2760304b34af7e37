' Builds the window for a queueing model (customer count, parallel servers, arrival rate, service
' rate and service-time variance) and labels its controls at construction. After the designer code
' runs, the constructor adds a larger-font help entry to the main menu strip and captions the
' form, labels, button and menu items with localized strings, often joined to resource strings.
' Shared helpers take an Object, cast it to Warte or a WinForms type, and read or write one
' control field or property. The constructor reaches every control through these helpers. When the
' form is first shown, the maximum-customers label gets the selection.
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Namespace PMT
Partial Public Class Warte
    Inherits Form

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 301 values, indices 0 through 300, all starting
    ''' at 0.
    ''' </summary>
    Dim _samples(300) As Single
    ''' <summary>
    ''' The font family name comes from the resource table; size is fixed at 8 points and the
    ''' character set byte is 0.
    ''' </summary>
    Dim _defaultFont As Font = New Font(CStr(LookupResource(76570)), 8.0F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
    ''' <summary>
    ''' Field initializers run before the constructor body, so Me.Font here is the form's font
    ''' before InitializeComponent has applied any designer font.
    ''' </summary>
    Dim _baseFont As Font = New Font(Me.Font, FontStyle.Regular)


    ''' <summary>
    ''' InitializeComponent must run first, because every helper called below reads a control field
    ''' that the designer code fills in.
    ''' </summary>
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Dim count As Integer

        ' Any exception while building or inserting the help item is caught, so the captions below
        ' are still set even if the menu ends up without that entry.
        Try
            Dim helpItem As New ToolStripMenuItem
            SetToolStripItemText(helpItem, LookupResource(2650))
            ' Copies family, style and unit from the item's current font and adds 2 points to its
            ' size, so a 9-point font becomes 11-point.
            SetToolStripItemFont(helpItem, New Font(CStr(GetFontName(GetToolStripItemFont(helpItem))), GetFontSize(GetToolStripItemFont(helpItem)) + 2.0F, GetFontStyle(GetToolStripItemFont(helpItem)), GetFontUnit(GetToolStripItemFont(helpItem))))
            AddItemClickHandler(helpItem, New EventHandler(AddressOf ShowHelp))
            ' The insert index is one less than this count, so with a count of 4 the help item
            ' goes in at index 3.
            count = GetArrangedElementCount(GetToolStripItems(GetMenuStrip(Me)))
            InsertToolStripItem(GetToolStripItems(GetMenuStrip(Me)), count - 1, helpItem)
        Catch ex As Exception
        End Try

        SetFormText(Me, Localization.SharedState.TTSBmBo8Dro)
        SetToolStripItemText(GetEndToolStripMenuItem(Me), Localization.SharedState.vJKButEenGY)
        SetGroupBoxText(GetGroupBox(Me), Localization.SharedState.BMoBVmgInKF)
        ' Each label caption is a localized string followed by a resource string.
        SetLabelText(GetMaxCustomersLabel(Me), ConcatStrings(Localization.SharedState.SiCBVxsyyCZ, LookupResource(306308)))
        SetLabelText(GetParallelServerLabel(Me), ConcatStrings(Localization.SharedState.AuqBVt4JQs6, LookupResource(306320)))
        SetLabelText(GetArrivalRateLabel(Me), ConcatStrings(Localization.SharedState.TRRByFerUnF, LookupResource(306332)))
        SetLabelText(GetServiceRateLabel(Me), ConcatStrings(Localization.SharedState.FmDBVnIbHOU, LookupResource(306354)))
        SetLabelText(GetServiceTimeVarianceLabel(Me), ConcatStrings(Localization.SharedState.gooBVYlTEpZ, LookupResource(2656)))
        ' Unlike the labels, the button caption puts the resource string first and the localized
        ' string after it.
        SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), Localization.SharedState.CIFBuyNGQZZ))
        SetToolStripItemText(GetCopyMenuItem(Me), Localization.SharedState.YegBjFFWKwt)
        SetToolStripItemText(GetTeXFormatClipboardMenuItem(Me), Localization.SharedState.z9gBj3QCGIH)
        SetToolStripItemText(GetExcelSaveMenuItem(Me), Localization.SharedState.if1BjcH7TKu)
        SetToolStripItemText(GetPrintMenuItem(Me), Localization.SharedState.XNuBjsM6hXE)
        SetToolStripItemText(GetPrintImageItem(Me), Localization.SharedState.EH9BjfS1Dmk)
        SetToolStripItemText(GetSaveImageItem(Me), Localization.SharedState.pTqBj1nGIM8)
        SetToolStripItemText(GetCopyImageItem(Me), Localization.SharedState.MAbBjWPchBI)

    End Sub

    ' --> System

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Shown is raised only the first time the form is displayed, and any exception from the
        ' selection is caught so displaying the form cannot fail here.
        Try
            SelectControl(GetMaxCustomersLabel(Me))
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Used as the click handler wired to the help item in the constructor.
    ''' </summary>
    Private Sub ShowHelp(ByVal sender As Object, ByVal e As EventArgs)

        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' Throws InvalidCastException when target does not implement IDisposable.
    ''' </summary>
    Friend Shared Sub DisposeObject(ByVal target As Object)
        DirectCast(target, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Each setter of this kind casts target to Warte and value to the field's declared type, so a
    ''' value of the wrong type throws InvalidCastException instead of being stored.
    ''' </summary>
    Friend Shared Sub SetSaveFileDialog(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).SaveFileDialog1 = DirectCast(value, SaveFileDialog)
    End Sub

    Friend Shared Sub SetErrorProvider(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).ErrorProvider1 = DirectCast(value, ErrorProvider)
    End Sub

    Friend Shared Sub SetMenuStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).MenuStrip1 = DirectCast(value, MenuStrip)
    End Sub

    Friend Shared Sub SetEndToolStripMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).EndeToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetC1Sizer(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetFlexChart(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetTableLayoutPanel2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).TableLayoutPanel2 = DirectCast(value, TableLayoutPanel)
    End Sub

    Friend Shared Sub SetMaxCustomersLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).lblMaximalAnzahlKunden = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetCountTextBox(ByVal target As Object, ByVal value As Object)
        ' Stores the text box in the MaximalCustomerCount field, which the maximum-customers label
        ' captions.
        DirectCast(target, Warte).MaximalCustomerCount = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetParallelServerLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).lblAnzahlParallelerServer = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetSecondaryTextBox(ByVal target As Object, ByVal value As Object)
        ' Stores the text box in the ServerCount field, which sits beside the parallel-server
        ' label.
        DirectCast(target, Warte).ServerCount = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetArrivalRateLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).lblAnkunftsrate = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetServiceRateLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).lblBedienrate = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetServiceTimeVarianceLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).lblVarianzderBedienzeit = DirectCast(value, Label)
    End Sub

    Friend Shared Sub SetLambdaTextBox(ByVal target As Object, ByVal value As Object)
        ' meblambda, mebmue and mebvart receive the text boxes for arrival rate, mean and variance
        ' respectively.
        DirectCast(target, Warte).meblambda = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetMeanTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).mebmue = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetVarianceTextBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).mebvart = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub SetGroupBox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).GroupBox1 = DirectCast(value, GroupBox)
    End Sub

    Friend Shared Sub SetOption4(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).Option4 = DirectCast(value, RadioButton)
    End Sub

    Friend Shared Sub SetOption3(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).Option3 = DirectCast(value, RadioButton)
    End Sub

    Friend Shared Sub SetOption2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).Option2 = DirectCast(value, RadioButton)
    End Sub

    Friend Shared Sub SetOption1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).Option1 = DirectCast(value, RadioButton)
    End Sub

    Friend Shared Sub SetTableLayoutPanel1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).TableLayoutPanel1 = DirectCast(value, TableLayoutPanel)
    End Sub

    Friend Shared Sub SetButton1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).Button1 = DirectCast(value, Button)
    End Sub

    Friend Shared Sub SetFlexGrid1(ByVal target As Object, ByVal value As Object)
        ' list1 and list2 are both C1FlexGrid fields, filled by SetFlexGrid1 and SetFlexGrid2.
        DirectCast(target, Warte).list1 = DirectCast(value, C1FlexGrid)
    End Sub

    Friend Shared Sub SetFlexGrid2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).list2 = DirectCast(value, C1FlexGrid)
    End Sub

    Friend Shared Sub SetContextMenuStrip2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).ContextMenuStrip2 = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).BildSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).BildKopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).BildDruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetContextMenuStrip1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).ContextMenuStrip1 = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCopyMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).KopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTeXFormatClipboardMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveExcelMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).DruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetStatusStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).StatusStrip1 = DirectCast(value, StatusStrip)
    End Sub

    Friend Shared Sub SetStatusLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Warte).ToolStripStatusLabel1 = DirectCast(value, ToolStripStatusLabel)
    End Sub

    ''' <summary>
    ''' Returns the form's ErrorProvider1 field, the same object SetErrorProvider stores.
    ''' </summary>
    Friend Shared Function GetDataSource(ByVal target As Object) As Object
        Return DirectCast(target, Warte).ErrorProvider1
    End Function

    ''' <summary>
    ''' A BeginInit needs a matching EndInit call on the same object before the component finishes
    ''' initializing.
    ''' </summary>
    Friend Shared Sub BeginInitialization(ByVal target As Object)
        DirectCast(target, ISupportInitialize).BeginInit()
    End Sub

    Friend Shared Function GetMenuStrip(ByVal target As Object) As Object
        Return DirectCast(target, Warte).MenuStrip1
    End Function

    ''' <summary>
    ''' Works on any Control; each SuspendLayout must be balanced by a ResumeLayout, or layout stays
    ''' deferred for that control.
    ''' </summary>
    Friend Shared Sub SuspendControlLayout(ByVal target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub

    Friend Shared Function GetC1Sizer(ByVal target As Object) As Object
        Return DirectCast(target, Warte).C1Sizer1
    End Function

    ''' <summary>
    ''' Casts to the C1Sizer type, so only a sizer is accepted here, unlike the Control-typed
    ''' suspend helpers.
    ''' </summary>
    Friend Shared Sub SuspendSizerLayout(ByVal target As Object)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).SuspendLayout()
    End Sub

    Friend Shared Function GetFlexChart(ByVal target As Object) As Object
        Return DirectCast(target, Warte).FlexChart1
    End Function

    Friend Shared Function GetTableLayoutPanel2(ByVal target As Object) As Object
        Return DirectCast(target, Warte).TableLayoutPanel2
    End Function

    Friend Shared Function GetGroupBox(ByVal target As Object) As Object
        Return DirectCast(target, Warte).GroupBox1
    End Function

    Friend Shared Function GetTableLayoutPanel1(ByVal target As Object) As Object
        Return DirectCast(target, Warte).TableLayoutPanel1
    End Function

    Friend Shared Function GetFlexGrid1(ByVal target As Object) As Object
        Return DirectCast(target, Warte).list1
    End Function

    Friend Shared Function GetFlexGrid2(ByVal target As Object) As Object
        Return DirectCast(target, Warte).list2
    End Function

    Friend Shared Function GetContextMenuStrip2(ByVal target As Object) As Object
        Return DirectCast(target, Warte).ContextMenuStrip2
    End Function

    Friend Shared Function GetContextMenuStrip1(ByVal target As Object) As Object
        Return DirectCast(target, Warte).ContextMenuStrip1
    End Function

    Friend Shared Function GetStatusStrip(ByVal target As Object) As Object
        Return DirectCast(target, Warte).StatusStrip1
    End Function

    ''' <summary>
    ''' Same cast and call as SuspendControlLayout; both accept any Control.
    ''' </summary>
    Friend Shared Sub SuspendMainLayout(ByVal target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub

    Friend Shared Sub SetErrorProviderContainer(ByVal target As Object, ByVal value As Object)
        ' Sets which container the error provider is attached to.
        DirectCast(target, ErrorProvider).ContainerControl = DirectCast(value, ContainerControl)
    End Sub

    ''' <summary>
    ''' Sets the size that item images on this tool strip are scaled to.
    ''' </summary>
    Friend Shared Sub SetToolStripImageSize(ByVal target As Object, ByVal value As Size)
        DirectCast(target, ToolStrip).ImageScalingSize = value
    End Sub

    ''' <summary>
    ''' Returns the live ToolStripItemCollection, so inserting into the returned object changes the
    ''' strip itself, as the constructor does with the help item.
    ''' </summary>
    Friend Shared Function GetToolStripItems(ByVal target As Object) As Object
        Return DirectCast(target, ToolStrip).Items
    End Function

    Friend Shared Function GetEndToolStripMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).EndeToolStripMenuItem
    End Function

    ''' <summary>
    ''' The value must be an array of ToolStripItem or a derived item type, because it is cast
    ''' directly to ToolStripItem().
    ''' </summary>
    Friend Shared Sub AddToolStripItems(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItemCollection).AddRange(DirectCast(value, ToolStripItem()))
    End Sub

    Friend Shared Sub SetControlLocation(ByVal target As Object, ByVal value As Point)
        DirectCast(target, Control).Location = value
    End Sub

    ''' <summary>
    ''' Returns an Object from the integer-keyed resource table; callers turn it into text with CStr
    ''' or pass it to ConcatStrings.
    ''' </summary>
    Friend Shared Function LookupResource(ByVal index As Integer) As Object
        Return Global.Resources2.ResourceLookup.LBWVlwKjXnk(index)
    End Function

    Friend Shared Sub SetControlName2(ByVal target As Object, ByVal value As Object)
        ' The value is converted with CStr, so any object VB can turn into a string is accepted as
        ' the name.
        DirectCast(target, Control).Name = CStr(value)
    End Sub

    Friend Shared Sub SetControlSize(ByVal target As Object, ByVal value As Size)
        DirectCast(target, Control).Size = value
    End Sub

    Friend Shared Sub SetControlTabIndex(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, Control).TabIndex = value
    End Sub

    ''' <summary>
    ''' Converts value with CStr, as SetControlName2 does, then assigns it to the control's Text.
    ''' </summary>
    Friend Shared Sub SetControlText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

End Class

End Namespace
