' Turns a click on a menu item into an action chosen by the item's Tag text, as part of the pomall
' module. The handler reads the Tag, finds the first matching Case, and then acts in one of four
' ways: it opens a form as an MDI child of the form active at click time, opens one modally, opens
' one as a plain window, or calls a module routine. A few branches instead store values in shared
' fields. Several branches first call a check that must return True, and some invoke a toolbar
' button's click handler directly after a modal dialog closes. Many tags are matched with no
' statements, so clicking them has no effect.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace PMT

    Partial Module pomall

        ''' <summary>
        ''' The e argument is never read. Only sender matters, and it must be a ToolStripMenuItem
        ''' whose Tag carries the routing key.
        ''' </summary>
        Private Sub MruItem_Click(ByVal sender As System.Object, ByVal e As System.Object)
            Dim sKey As String
            Dim iCnt As Integer
            Dim iIdx As Integer
            Dim item As System.Windows.Forms.ToolStripDropDownItem
            ' Form.ActiveForm is read once, before any dialog opens, so every MdiParent assignment
            ' below uses the form that was active when the click arrived. It is Nothing when the
            ' application itself is not the active one.
            Dim mdiMain As System.Windows.Forms.Form = System.Windows.Forms.Form.ActiveForm
            ' CType throws InvalidCastException if sender is any other kind of object, so wiring
            ' this handler to a different control type fails before any routing. The result is
            ' held as a ToolStripDropDownItem, which is enough because only Tag is read.
            item = CType(sender, System.Windows.Forms.ToolStripMenuItem)
            ' The dispatch sits inside a loop bounded by colMRUFiles.Count. When that collection
            ' is empty the loop body still runs once, so the click is always dispatched.
            iCnt = Module1.colMRUFiles.Count
            ' The Exit For after End Select ends the loop after its first pass whatever the count.
            ' With five entries in colMRUFiles the bound is 5, yet the Select still runs only
            ' once, and iIdx itself is never read.
            For iIdx = 1 To System.Math.Max(iCnt, 1)
                ' CStr on the Tag object gives the key that every Case below is compared against.
                ' If a menu item's Tag is changed without changing the matching Case, that item
                ' matches nothing and the click does nothing.
                sKey = CStr(item.Tag)
                ' Select Case runs only the first Case whose value equals sKey. If a named
                ' constant and a later literal hold the same text, the later branch is never
                ' reached.
                Select Case sKey
                    ' Leaves at once, skipping both the Select and the Exit For.
                    Case "Exit"
                        Exit Sub
                    Case sCIL_DASHBOARD
                        ' DashBoardOption must return True before anything opens, and any other
                        ' result ends the handler. When it passes, the ARS tool button's click
                        ' handler is called directly with a fresh EventArgs, as though that button
                        ' had been pressed.
                        If DashBoardOption() <> True Then Exit Sub
                        Call cmdCHMgmt_ToolARS_Click(cmdCHMgmt_ToolARS, New System.EventArgs())
                    Case sBUDGET_MONITOR
                        ' ShowDialog blocks until the budget monitor closes, so the RMS tool
                        ' handler below runs only afterwards. This branch then uses Exit Sub,
                        ' unlike its neighbours, though the effect is the same because the loop
                        ' ends after one pass anyway.
                        frmBudgetMonitor.ShowDialog()
                        Call cmdCHMgmt_ToolRMS_Click(cmdCHMgmt_ToolRMS, New System.EventArgs())
                        Exit Sub
                    Case sFEC_IPP_ALLOC
                        ' Follows the same gate, dialog and follow-up order as the dashboard
                        ' branch. AllocationOption must return True, the allocation form is shown
                        ' modally, and only after it closes is the Fac tool handler invoked. The
                        ' IPP estimate and generator branches below follow the same three steps.
                        If frmAllocation.AllocationOption() <> True Then Exit Sub
                        frmAllocation.ShowDialog()
                        Call cmdFAC_ToolFac_Click(cmdFAC_ToolFac, New System.EventArgs())
                    Case sIPP_Estimate
                        If IPP_Estimate() <> True Then Exit Sub
                        frmIPP.ShowDialog()
                        Call cmdFAC_ToolFAMS_Click(cmdFAC_ToolFAMS, New System.EventArgs())
                    Case sIPP_GEN
                        If frmIPP_GEN.GeneratorOption() <> True Then Exit Sub
                        frmIPP_GEN.ShowDialog()
                        Call cmdFAC_ToolCPRS_Click(cmdFAC_ToolCPRS, New System.EventArgs())
                    Case sREPORT
                        Call call_report()
                    Case sDOWNLOAD
                        Call call_Downloading()
                    Case sEMPLOYEE
                        Call call_Employee()
                    Case sEDC
                        Call call_EDC()
                    Case sENTITY
                        Call call_Entities()

                    Case sMAC
                        Call call_Mac()
                    Case sUOM
                        Call call_Uom()
                    Case sTRANSACTION_TYPE
                        Call call_Transaction()
                    Case sCOST_CODE
                        Call call_CostCode()
                    Case sACTIVITY
                        Call call_Activity()
                    Case sCPT
                        Call call_CPT()
                    Case sUNIT
                        Call call_Unit()
                    Case sLOCATION
                        Call call_Location()
                    Case sSTOCK_ITEM
                        Call call_StockItem()
                    Case sEQUIPMENT_TYPE
                        Call call_EquipmentType()
                    Case sMARINE_TYPE
                        Call call_MarineType()
                    Case sCATEGORY_ITEMS
                        Call call_CatItems()
                    ' A Case with no statements does not fall through to the next Case in Visual
                    ' Basic, so a tag equal to sEMPLOYEE_INFO does nothing rather than running the
                    ' fund cluster routine.
                    Case sEMPLOYEE_INFO


                    Case sFUND_CLUSTER
                        Call call_FundCluster()
                    Case sACCOUNTABLE_OFFICER
                        Call call_ACOfficer()
                    Case sSUPPLIER
                        Call call_Supplier()
                    Case sCURRENCY
                        Call call_Currency()
                    Case sEXCHANGE_RATE
                        Call call_ExchangeRate()
                    Case sPROCUREMENT_MODE
                        Call call_ProcMode()
                    Case sFAR_CATEGORY
                        Call call_FarCategory()
                    Case sSUB_CATEGORY
                        Call call_SubCategory()
                    Case sCALAMITY
                        Call call_Calamity()
                    Case sSUB_CALAMITY
                        Call call_SubCalamity()
                    Case sCOA_EQUIPMENT
                        ' Each chart-of-accounts entry passes a fixed code string and a display
                        ' caption to the same call_COA_MASTER routine. The five branches differ
                        ' only in those two arguments.
                        Call call_COA_MASTER("600", "Equipment")
                    Case sCOA_EQUIPMENT_U50K
                        Call call_COA_MASTER("1550", "Equipment U/50k")
                    Case sCOA_EQUIPMENT_O50K
                        Call call_COA_MASTER("1650", "Equipment O/50k")
                    Case sCOA_COMPUTER
                        Call call_COA_MASTER("610", "Computer")
                    Case sCOA_VEHICLE
                        Call call_COA_MASTER("620", "Vehicles")

                    Case sPAYMENT_MODE
                        Call call_PaymentMode()
                    Case sPROFESSIONAL
                        Call call_Professional()
                    Case sCASH_ADVANCE
                        Call call_cashadvance()
                    Case sDELIVERY_RECEIPT
                        Call call_dr()
                    ' As with sEMPLOYEE_INFO, sREPORTS_SETUP is matched with an empty body and
                    ' does not reach empGSIS below it.
                    Case sREPORTS_SETUP
                    Case sPayroll_GSIS
                        Call empGSIS()
                    Case sGOV_INSURANCE
                        Call call_GOV_SSS()

                    Case sPAG_IBIG_FUND
                        Call call_PAG_IBIG_FUND()
                    Case sREA
                        Call call_External_REA()
                    Case sPPA
                        Call call_External_PPA()

                    Case sONGOING_PROJECT
                        ' frmPOProjects is invoked here as a routine with Call, not shown as a
                        ' form.
                        Call frmPOProjects()
                    Case sTAXES
                        Call call_Taxes()
                    Case sINITIALIZE_EMPLOYEE_GSIS
                        Call call_InitializeEmpGSIS()
                    Case sPick_List
                        Call call_PickLists()

                    Case sTASK_ORDER
                        Call call_TaskOrder()

                    Case sGSIS_DETAILS
                        Call call_GisDetails()

                    Case sCASH_ADVANCE_LIST
                        Call call_CashAdvancelist()

                    Case sMERALCO_ENTITY
                        Call call_Meralco_Entities()

                    Case sMONTHLY_MERALCO
                        Call call_Monthly_Meralco()


                    Case sCOA_FUND_OBJECTS
                    ' From here most keys are literal strings rather than named constants. They
                    ' are compared the same way, so each must equal the Tag text set on its menu
                    ' item.
                    Case "New Stock Inventory"
                        Call PURC_StockInventory()
                    Case "Report"
                    Case "Supplier Master"
                    Case "Stock Property Card"
                        Call call_Stock_PropertyCard()
                    Case "Inventory Report"
                        Call call_InventoryReports()
                    Case "Bin Card"
                        Call call_BinCard()
                    Case "Stock List"
                        Call call_StockList()
                    Case "FAS ITEM"
                        Call call_FAS_ITEM()
                    Case "Transaction List"
                        Call call_TransactionList()
                    Case "Discrepancy"
                        Call call_Discrepancy()
                    Case "Clearing Account"
                        Call call_clearingaccount()
                    Case "RIV AAMtonnesIssued"
                        Call call_v_riv_AAMtonnes_issued()
                    Case "Office Supplies Expenses"
                        Call call_office_supplies_expense()


                        'HOLIDAY
                    Case sHOLIDAY_NAME
                        Call call_HolidayName()

                    Case sHOLIDAY_DATES
                        Call call_HolidaysDates()

                        'Petty Cash Fund
                    Case sCASH_FUND_MONITORING
                        Call call_CashFundDescription()

                    Case sCASH_FUND_OPENING_BALANCE
                        Call call_CashFund_Opening()

                    Case sCASH_FUND_DECLARATION
                        Call call_CashFund_Declaration()
                    Case sCASH_FUND_Replenishment
                        Call call_CashFund_Replenishment()


                    Case "Archived"
                        ' Setting MdiParent makes the form open inside the main window. WinForms
                        ' throws ArgumentException if mdiMain is a form that is not an MDI
                        ' container, and a Nothing value leaves the form as a top-level window.
                        frmCentralStockProperty.MdiParent = mdiMain
                        frmCentralStockProperty.Show()
                    Case "CentralStockPlan"
                        frmPACPlan.MdiParent = mdiMain
                        frmPACPlan.Show()
                    Case "CentralStockTransation"
                        frmInventoryTransaction.MdiParent = mdiMain
                        frmInventoryTransaction.Show()
                    Case "LocationMaster"
                        frmLocation.MdiParent = mdiMain
                        frmLocation.Show()
                    Case "ItemMaster"
                        frmInventoryMaster.MdiParent = mdiMain
                        frmInventoryMaster.Show()

                    Case "PAC"
                        ' Visual Basic names are not case-sensitive, so frmPacPlan is the same
                        ' form as frmPACPlan above. This branch shows it without assigning
                        ' MdiParent, so it keeps whatever parent it already has.
                        frmPacPlan.Show()

                    Case sphilippine_boshow
                        frmPhilBoshow.Show()

                    Case "Setupfiscal_year"
                        fmrFiscalYear.Show()

                    Case "mnuMachinery_Equipment"
                        ' Makes the same call as the sCOA_EQUIPMENT branch, except that the
                        ' caption is in upper case.
                        Call call_COA_MASTER("600", "EQUIPMENT")


                    Case sstock_Inv_Issuance
                        frmStockPropertyIssuance.Show()
                    Case sstock_inv_return
                        ' Both this tag and sfrmPropertyRequest below show frmPropertyRequest, so
                        ' either menu entry reaches the same form.
                        frmPropertyRequest.Show()

                    Case sfrmPropertyRequest
                        frmPropertyRequest.Show()
                    Case sfrmPropertyRequestList
                        frmPropertyRequestList.Show()
                    Case sStockPlan
                        frmPAC.MdiParent = mdiMain
                        frmPAC.Show()

                    Case sfrmStockPropertyCard
                        Call call_Stock_PropertyCard()

                    Case "Page Setup"


                    Case "General Controls"
                        frmRIV.MdiParent = mdiMain
                        frmRIV.Show()
                    Case "Hours Worked"
                        ' Modal, so the handler waits here until the form closes and then leaves
                        ' the loop.
                        frmInitializeLTO.ShowDialog()

                    Case "Initialize Hours Worked"


                    Case "Bonds_Ins_Family"


                    Case "Bonds_Ins_Emp"

                    Case "Temporary Transfer In"


                    Case "Temporary Transfer Out"

                    Case "Absorption"

                    Case "Job Order Absorption"

                    Case "Issuance"


                    Case "Reconciliation"
                        frmSupplierInfoSource.MdiParent = mdiMain
                        frmSupplierInfoSource.Show()


                    Case "mnubank"


                    Case "mnuTemplate"
                        ' The TRF form is given its parent, and then its add button's click
                        ' handler is invoked directly with btnTRFAdd as sender. This branch never
                        ' calls Show itself, and Exit Sub ends the handler.
                        frmTRF.MdiParent = mdiMain
                        frmTRF.BtnTrfAdd_Click(frmTRF.btnTRFAdd, New System.EventArgs())
                        Exit Sub

                        'Accounting
                    Case "mnuTRIF"


                        ' Opened modally, so the handler stays here until the form is closed.
                        frmtrif.ShowDialog()
                    Case "mnuCashFund" 'PETTY CASH FUND
                    Case ""

                    Case "mniStockIssuance"
                        frmIssuance.MdiParent = mdiMain
                        frmIssuance.Show()
                    Case "mnuReceiveCPstock"
                        frmReceiveCPStocks.MdiParent = mdiMain
                        frmReceiveCPStocks.Show()


                    Case "new"
                        ' NewCash2 must return True for the budget form to be parented and shown;
                        ' otherwise the branch does nothing.
                        If NewCash2() = True Then
                            frmBUDGET.MdiParent = mdiMain
                            frmBUDGET.Show()
                        End If
                    Case "save"
                        ' Reads two text boxes on frmBUDGET and passes them to SaveBudget, so the
                        ' values saved are whatever those controls hold at click time.
                        frmCash2.SaveBudget(frmBUDGET.TxtExpenseClassificationBalance, frmBUDGET.TxtAOBalance)

                    Case "generate"

                    Case "Posting"

                    Case "Library Information"


                    Case "Office Warehouse Items"

                    Case "GL-Titles"


                    Case "GL Class"

                    Case "GL Object"

                    Case "Class-Objet"

                    Case "Savings Account"


                    Case "Savings Accounts*"
                    Case "Contractors Retention"
                    Case "mnuClearingAccts"
                    Case "Salaries & Wages"
                    Case "Honoraria"
                    Case "Specific"
                    Case "Individual Books"


                    Case "Register"
                        ' "Register" and "New Register" run identical code, parenting and showing
                        ' frmNewRegister.
                        frmNewRegister.MdiParent = mdiMain
                        frmNewRegister.Show()

                    Case "New Traveling Allowance"
                        frmActualAccountabilities.MdiParent = mdiMain
                        frmActualAccountabilities.Show()

                    Case "New Register EDC List"
                        frmNewRegisterEDC.MdiParent = mdiMain
                        frmNewRegisterEDC.Show()

                    Case "New Register"
                        frmNewRegister.MdiParent = mdiMain
                        frmNewRegister.Show()

                    Case "TUNGGAK UPO"
                        frmLateFutureObligation.MdiParent = mdiMain
                        frmLateFutureObligation.Show()


                    Case "By Function"
                    Case "Expenses per Class"


                    Case "Replenishment"


                    Case "Petty Cash Fund"
                    Case "Cash Advances Issued"


                    Case "Set up"


                    Case "New Holiday"


                    Case "New Disallowance"


                    Case "mnuCreditLedgerCard"


                    Case "TandNSup"
                    Case "TandNCon"
                    Case "Initial Balances"

                    Case "Budget Estimates"


                    Case "Request for Allotment"


                    Case "Allotment Reconciliation"


                    Case "Non Cash"

                    Case "mnuBankFetchInfo"
                    Case "Start"


                    Case "Set Checking Point"
                    Case "Override Grid Data"


                    Case "Import Grid"

                    Case "Get Bunker"


                    Case "Payee Master"

                    Case "Position Master"


                    Case "Bomba"

                    Case "Department/Section"
                        FRMDEPARTMENT.MdiParent = mdiMain
                        FRMDEPARTMENT.Show()

                    Case "mnuBookOriginalEntry"

                    Case "Internal"
                    Case "External"
                    Case "Trust Liabilities"


                    Case "New AA Other Details"
                        ' Unlike "New Traveling Allowance", which opens the same form, this branch
                        ' sets no MdiParent before Show.
                        frmActualAccountabilities.Show()


                    Case "Control List"
                        frmOfficeSupplies.MdiParent = mdiMain
                        ' The parent is assigned and then LoadEn is called, instead of calling
                        ' Show here. "cancel oblig" follows the same order with LoadEn2.
                        frmOfficeSupplies.LoadEn()

                    Case "cancel oblig"
                        frmOfficeSupplies.MdiParent = mdiMain
                        frmOfficeSupplies.LoadEn2()

                    Case "Job Order"
                    Case "LSIR"

                    Case "Allotment Ledger Card"
                    Case "Obligation Entry"

                    Case "Add New Obligation"

                    Case "Unsettled Trust Accounts"
                    Case "Salary Deduction Accounts"
                    Case "Payment Voucher"
                    Case "By Vessel"

                    Case "Warehouse"

                    Case "Register of Personal Properties"
                    Case "Office Equipment Inventory"


                    Case "File Management System"


                    Case "TRIF"


                    Case "mnuPurchaseTransaction"

                    Case "Supplementary ledger"
                        ' Shows the same form as "Reconciliation", but without assigning MdiParent
                        ' first.
                        frmSupplierInfoSource.Show()
                    Case "New Purchase Order"


                    Case "mnuActualAccountabilities"
                        ' Calls the form's search handler directly with no arguments instead of
                        ' opening the form.
                        frmActualAccountabilities.BtnSearchSavingAcct_Click()

                    Case "REPORTS"
                    Case "CashierUploading"
                        ' Nothing is opened here. The branch only stores a table value and a sort
                        ' string in the shared sTable and sSort fields, which stay set after the
                        ' handler returns.
                        sTable = p_Gross_Payroll
                        sSort = "hMRC = L.MRC"

                    Case "EmployeeMaster"

                    Case "mnuggsis1"

                    Case sChangeUser
                    Case "Tranfer Ledger"

                    Case sSavingAccount


                    Case sClearing
                    Case sTitle
                    Case sClass
                    Case sObject

                End Select
                ' Reached after every branch that did not use Exit Sub, including all empty ones,
                ' so each click acts on exactly one matching key.
                Exit For
            Next
        End Sub

    End Module

End Namespace
