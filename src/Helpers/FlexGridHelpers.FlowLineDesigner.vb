Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace Helpers
''' <summary>
''' One-line helpers the flow-line designer (frmMain, frmSimulation) calls and no piece
''' in the build held.
''' </summary>
Partial Module FlexGridHelpers

#Region "String pool"
#End Region

#Region "Values"
    Friend Function ToDecimalValue(value As Object) As Decimal
        Return CDec(value)
    End Function

    Friend Function CompareDecimals(a As Decimal, b As Decimal) As Integer
        Return Decimal.Compare(a, b)
    End Function

    Friend Function RoundToShort(value As Double) As Short
        Return CShort(value)
    End Function

    Friend Function ConvertToShort(value As Double) As Short
        Return CShort(value)
    End Function

    Friend Sub SortArray(items As Object, comparer As IComparer)
        Array.Sort(DirectCast(items, Array), comparer)
    End Sub
#End Region

#Region "Stations and buffers (PMT.Station, PMT.Buffer)"
    Friend Function GetStationPosition(station As PMT.Station) As Point
        Return station.Position
    End Function

    Friend Sub SetStationPosition(station As PMT.Station, value As Point)
        station.Position = value
    End Sub

    Friend Function GetStationName(station As PMT.Station) As String
        Return station.Name
    End Function

    Friend Sub SetStationName(station As PMT.Station, value As Object)
        station.Name = CStr(value)
    End Sub

    Friend Function GetModifiedServiceRate(station As PMT.Station) As Decimal
        Return station.ModifiedServiceRate
    End Function

    Friend Function GetModifiedCoefficientOfVariation(station As PMT.Station) As Decimal
        Return station.ModifiedCoefficientOfVariation
    End Function

    Friend Function GetAvailability(station As PMT.Station) As Decimal
        Return station.Availability
    End Function

    Friend Function GetDefectQuota(station As PMT.Station) As Decimal
        Return station.DefectQuota
    End Function

    Friend Function GetIsControlStation(station As PMT.Station) As Boolean
        Return station.IsControlStation
    End Function

    Friend Function GetStationScrapping(station As PMT.Station) As Decimal
        Return station.Scrapping
    End Function

    Friend Sub SetServiceRate(station As PMT.Station, value As Decimal)
        station.ServiceRate = value
    End Sub

    Friend Sub SetCoefficientOfVariation(station As PMT.Station, value As Decimal)
        station.CoefficientOfVariation = value
    End Sub

    Friend Sub SetMeanTimeToFailure(station As PMT.Station, value As Decimal)
        station.MeanTimeToFailure = value
    End Sub

    Friend Sub SetMeanTimeToRepair(station As PMT.Station, value As Decimal)
        station.MeanTimeToRepair = value
    End Sub

    Friend Sub SetCoefficientOfVariationOfRepairTime2(station As PMT.Station, value As Decimal)
        station.CoefficientOfVariationOfRepairTime = value
    End Sub

    Friend Sub SetDefectQuota2(station As PMT.Station, value As Decimal)
        station.DefectQuota = value
    End Sub

    Friend Sub SetIsControlStation2(station As PMT.Station, value As Boolean)
        station.IsControlStation = value
    End Sub

    Friend Function StationToXml(station As PMT.Station) As String
        Return station.toXML()
    End Function

    Friend Function GetSuccessorStation(buffer As PMT.Buffer) As PMT.Station
        Return buffer.SuccessorStation
    End Function

    Friend Function GetBufferSuccessorStation(buffer As PMT.Buffer) As PMT.Station
        Return buffer.SuccessorStation
    End Function

    Friend Function GetPredecessorStation(buffer As PMT.Buffer) As PMT.Station
        Return buffer.PredecessorStation
    End Function

    Friend Function GetBufferPredecessorStation(buffer As PMT.Buffer) As PMT.Station
        Return buffer.PredecessorStation
    End Function

    Friend Sub SetSuccessorStation(buffer As PMT.Buffer, value As PMT.Station)
        buffer.SuccessorStation = value
    End Sub

    Friend Function GetBufferVerticalOffset(buffer As PMT.Buffer) As Integer
        Return buffer.VerticalOffsetPosition
    End Function

    Friend Function GetBufferVerticalOffsetPosition(buffer As PMT.Buffer) As Integer
        Return buffer.VerticalOffsetPosition
    End Function

    Friend Sub SetBufferVerticalOffset(buffer As PMT.Buffer, value As Integer)
        buffer.VerticalOffsetPosition = value
    End Sub

    Friend Function GetBufferSpaces(buffer As PMT.Buffer) As Integer
        Return buffer.BufferSpaces
    End Function

    Friend Function GetBufferCapacity(buffer As PMT.Buffer) As Integer
        Return buffer.BufferSpaces
    End Function

    Friend Sub SetBufferSpaces2(buffer As PMT.Buffer, value As Integer)
        buffer.BufferSpaces = value
    End Sub

    Friend Sub RemoveBufferConnection(buffer As PMT.Buffer)
        buffer.removeConnection()
    End Sub

    Friend Function BufferToXml(buffer As PMT.Buffer) As String
        Return buffer.toXML()
    End Function

    Friend Function BuffersToArray(buffers As List(Of PMT.Buffer)) As Object
        Return buffers.ToArray()
    End Function

    Friend Function GetStationCount(stations As ICollection) As Integer
        Return stations.Count
    End Function

    Friend Function GetBufferCount(buffers As ICollection) As Integer
        Return buffers.Count
    End Function

    Friend Function GetStationQueueCount(queue As ICollection) As Integer
        Return queue.Count
    End Function

    Friend Sub ClearStations(stations As List(Of PMT.Station))
        stations.Clear()
    End Sub

    Friend Sub ClearBuffers(buffers As List(Of PMT.Buffer))
        buffers.Clear()
    End Sub
#End Region

#Region "Undo records (frmMain.UserAction)"
    Friend Function GetActionType(action As PMT.frmMain.UserAction) As PMT.frmMain.UserActionTypes
        Return action.UserActionType
    End Function

    Friend Function GetActionOffsetX(action As PMT.frmMain.UserAction) As Integer
        Return action.OffsetX
    End Function

    Friend Function GetActionOffsetY(action As PMT.frmMain.UserAction) As Integer
        Return action.OffsetY
    End Function

    Friend Function GetActionOldValue(action As PMT.frmMain.UserAction) As Object
        Return action.OldValue
    End Function

    Friend Function GetActionNewValue(action As PMT.frmMain.UserAction) As Object
        Return action.NewValue
    End Function

    Friend Function GetUserActionCount(actions As ICollection) As Integer
        Return actions.Count
    End Function

    Friend Function GetUndoStackCount(actions As ICollection) As Integer
        Return actions.Count
    End Function

    Friend Sub ClearUndoHistory(actions As Object)
        actions.Clear()
    End Sub
#End Region

#Region "Simulation (PMT.Simulation)"
    Friend Function GetSimulationTime(simulation As PMT.Simulation) As Decimal
        Return simulation.Time
    End Function

    Friend Sub InvokePauseSimulation(simulation As PMT.Simulation)
        simulation.PauseSimulation()
    End Sub

    Friend Function GetStationBlockingDuration(simulation As PMT.Simulation, station As PMT.Station) As Decimal
        Return simulation.StationDurationTotalBlocking(station)
    End Function

    Friend Function GetStationStarvingDuration(simulation As PMT.Simulation, station As PMT.Station) As Decimal
        Return simulation.StationDurationTotalStarving(station)
    End Function

    Friend Function GetStationServicingDuration(simulation As PMT.Simulation, station As PMT.Station) As Decimal
        Return simulation.StationDurationTotalServicing(station)
    End Function

    Friend Function GetStationServicingAndFailureDuration(simulation As PMT.Simulation, station As PMT.Station) As Decimal
        Return simulation.StationDurationTotalServicingAndFailure(station)
    End Function

    Friend Function GetStationBlockedItemsWaiting(simulation As PMT.Simulation, station As PMT.Station) As Integer
        Return simulation.StationBlockedItemsWaiting(station)
    End Function

    Friend Function GetStationStarvedItemsWaiting(simulation As PMT.Simulation, station As PMT.Station) As Integer
        Return simulation.StationStarvedItemsWaiting(station)
    End Function

    Friend Function GetStationDefectPartsRemoved(simulation As PMT.Simulation, station As PMT.Station) As Integer
        Return simulation.StationDefectPartsRemoved(station)
    End Function

    Friend Function GetStationFinishedParts(simulation As PMT.Simulation, station As PMT.Station) As Integer
        Return simulation.StationFinishedParts(station)
    End Function

    Friend Function GetStationServiceRate(simulation As PMT.Simulation, station As PMT.Station) As Decimal
        Return simulation.StationServiceRate(station)
    End Function

    Friend Function IsStationBlocked(simulation As PMT.Simulation, station As PMT.Station) As Boolean
        Return simulation.StationBlocked(station)
    End Function

    Friend Function IsStationFailed(simulation As PMT.Simulation, station As PMT.Station) As Boolean
        Return simulation.StationFailure(station)
    End Function

    Friend Function IsStationServicing(simulation As PMT.Simulation, station As PMT.Station) As Boolean
        Return simulation.StationServicing(station)
    End Function

    Friend Function IsStationStarved(simulation As PMT.Simulation, station As PMT.Station) As Boolean
        Return simulation.StationStarved(station)
    End Function

    Friend Function GetBufferSpaceUsage(simulation As PMT.Simulation, buffer As PMT.Buffer) As Integer
        Return simulation(buffer)
    End Function

    Friend Function GetUsedBufferSpacesByTime(simulation As PMT.Simulation, buffer As PMT.Buffer) As Decimal
        Return simulation.UsedBufferSpacesByTime(buffer)
    End Function

    Friend Function GetUsedBufferSpacesDistribution(simulation As PMT.Simulation, buffer As PMT.Buffer) As Decimal()
        Return simulation.UsedBufferSpacesDistribution(buffer)
    End Function
#End Region

#Region "Controls"
    Friend Function GetModifierKeys() As Keys
        Return Control.ModifierKeys
    End Function

    Friend Sub RedrawRegion(control As Object, area As Rectangle)
        control.Invalidate(area)
    End Sub

    Friend Sub RefreshViewHelper(control As Object)
        control.Refresh()
    End Sub

    Friend Sub ProcessPendingMessages()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Friend Function GetControlFocused(control As Object) As Boolean
        Return control.Focused
    End Function

    Friend Function GetScrollBarMinimum(scrollBar As Object) As Integer
        Return scrollBar.Minimum
    End Function

    Friend Function GetScrollBarMaximum(scrollBar As Object) As Integer
        Return scrollBar.Maximum
    End Function

    Friend Function GetScrollBarValue(scrollBar As Object) As Integer
        Return scrollBar.Value
    End Function

    Friend Sub SetTimerEnabled(timer As Object, value As Boolean)
        timer.Enabled = value
    End Sub

    Friend Sub SetMenuChecked(item As Object, value As Boolean)
        item.Checked = value
    End Sub

    Friend Sub SubscribeControlKeyPress(control As Control, handler As KeyPressEventHandler)
        AddHandler control.KeyPress, handler
    End Sub

    Friend Sub ShowVbMessage(prompt As Object, style As MsgBoxStyle, title As Object)
        MsgBox(prompt, style, title)
    End Sub

    Friend Function ShowMessageBox(text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton, options As MessageBoxOptions, displayHelpButton As Boolean) As DialogResult
        Return MessageBox.Show(CStr(text), CStr(caption), buttons, icon, defaultButton, options, displayHelpButton)
    End Function

    Friend Function ShowFormDialog(form As Object) As DialogResult
        Return form.ShowDialog()
    End Function

    Friend Sub ShowHelpNavigated(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(url), navigator, param)
    End Sub

    Friend Function GetSharedInstance() As My.MyProject.MyForms
        Return My.MyProject.Forms
    End Function

    Friend Function GetCalculationForm(forms As My.MyProject.MyForms) As PMT.frmCalculation
        Return forms.frmCalculation
    End Function

    Friend Function GetSimulationForm(forms As My.MyProject.MyForms) As PMT.frmSimulation
        Return forms.frmSimulation
    End Function
#End Region

#Region "Drawing and printing"
    Friend Function GetGraphics(e As Object) As Graphics
        Return e.Graphics
    End Function

    Friend Sub ApplyTranslateTransform(g As Graphics, dx As Single, dy As Single)
        g.TranslateTransform(dx, dy)
    End Sub

    Friend Sub ResetGraphicsTransform(g As Graphics)
        g.ResetTransform()
    End Sub

    Friend Sub DrawLineSegment(g As Graphics, pen As Pen, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        g.DrawLine(pen, x1, y1, x2, y2)
    End Sub

    Friend Sub DrawFilledRectangleInt(g As Graphics, brush As Brush, x As Integer, y As Integer, width As Integer, height As Integer)
        g.FillRectangle(brush, x, y, width, height)
    End Sub

    Friend Sub FillGraphicsRectangle(g As Graphics, brush As Brush, x As Integer, y As Integer, width As Integer, height As Integer)
        g.FillRectangle(brush, x, y, width, height)
    End Sub

    Friend Sub SetStringAlignment(format As StringFormat, value As StringAlignment)
        format.Alignment = value
    End Sub

    Friend Sub SetStringTrimming(format As StringFormat, value As StringTrimming)
        format.Trimming = value
    End Sub

    Friend Sub SetHasMorePages(e As PrintPageEventArgs, value As Boolean)
        e.HasMorePages = value
    End Sub

    Friend Function IsLandscape(pageSettings As Object) As Boolean
        Return pageSettings.Landscape
    End Function

    Friend Function GetPrintableArea(pageSettings As Object) As RectangleF
        Return pageSettings.PrintableArea
    End Function

    Friend Function GetMarginLeft(margins As Object) As Integer
        Return margins.Left
    End Function

    Friend Function GetMarginRight(margins As Object) As Integer
        Return margins.Right
    End Function

    Friend Function GetMarginTop(margins As Object) As Integer
        Return margins.Top
    End Function

    Friend Function GetMarginBottom(margins As Object) As Integer
        Return margins.Bottom
    End Function

    Friend Sub SetPageSetupDocument(dialog As Object, document As Object)
        dialog.Document = document
    End Sub

    Friend Sub SetPreviewDocument(dialog As Object, document As Object)
        dialog.Document = document
    End Sub

    Friend Sub SetDefaultPageSettings(document As Object, value As Object)
        document.DefaultPageSettings = value
    End Sub

    Friend Function GetPageSettings(dialog As Object) As Object
        Return dialog.PageSettings
    End Function

    Friend Function GetPrinterSettings(dialog As Object) As Object
        Return dialog.PrinterSettings
    End Function

    Friend Sub SetPrinterSettings(document As Object, value As Object)
        document.PrinterSettings = value
    End Sub

    Friend Sub PrintDocument(document As Object)
        document.Print()
    End Sub
#End Region

End Module
End Namespace
