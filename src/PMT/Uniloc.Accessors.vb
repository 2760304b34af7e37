Namespace PMT
Partial Class Uniloc

    Friend Shared Function GetList1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, Uniloc).List1
    End Function

    Friend Shared Function GetYpkControl(target As Object) As TextBox
        Return DirectCast(target, Uniloc).YPK
    End Function

    Friend Shared Function GetXpkControl(target As Object) As TextBox
        Return DirectCast(target, Uniloc).XPK
    End Function

    Friend Shared Function GetC3kControl(target As Object) As TextBox
        Return DirectCast(target, Uniloc).C3K
    End Function

    Friend Shared Function GetC2kControl(target As Object) As TextBox
        Return DirectCast(target, Uniloc).C2K
    End Function

    Friend Shared Function GetLlkControl(target As Object) As TextBox
        Return DirectCast(target, Uniloc).LLK
    End Function

    Friend Shared Function GetDemandLocationCountLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblAnzahlBedarfsorte
    End Function

    Friend Shared Function GetButton1(target As Object) As Button
        Return DirectCast(target, Uniloc).Button1
    End Function

    Friend Shared Function GetAddFlow1(target As Object) As Lassalle.Flow.AddFlow
        Return DirectCast(target, Uniloc).AddFlow1
    End Function

    Friend Shared Function GetYCoordinatesLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblYKoordinaten
    End Function

    Friend Shared Function GetXCoordinatesLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblXKoordinaten
    End Function

    Friend Shared Function GetTexFormatInsClipboardMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, Uniloc).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetTableLayoutPanel1(target As Object) As System.Windows.Forms.TableLayoutPanel
        Return DirectCast(target, Uniloc).TableLayoutPanel1
    End Function

    Friend Shared Function GetSvgMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, Uniloc).afSVGToolStripMenuItem1
    End Function

    Friend Shared Function GetSupplierCoordinatesLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblKoordinatendesLieferanten
    End Function

    Friend Shared Function GetSalesTransportRateLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblAbsatztransportkostensatz
    End Function

    Friend Shared Function GetProcurementTransportRateLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblBeschaffungstransportkostensatz
    End Function

    Friend Shared Function GetPrintMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, Uniloc).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, Uniloc).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetDemandQuantityLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, Uniloc).lblNachfragemenge
    End Function

    Friend Shared Function GetCopyMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, Uniloc).KopierenToolStripMenuItem
    End Function
    Friend Shared Function GetAddFlowHost(target As Object) As ContextMenuStrip
        Return DirectCast(target, Uniloc).AddflowContextMenuStrip
    End Function

    ' The diagram's own context menu (picture jobs) goes onto the AddFlow control.
    Friend Shared Sub SetContextMenu(target As Object, value As Object)
        DirectCast(target, Uniloc).AddFlow1.ContextMenuStrip = DirectCast(value, ContextMenuStrip)
    End Sub
    ' The diagram's user properties by name (the shared GetPropertyValue of another screen reads
    ' WMI objects).
    Friend Shared Function GetPropertyValue(properties As Object, name As Object) As Object
        Return DirectCast(properties, Lassalle.Flow.PropertyCollection)(CStr(name))
    End Function
End Class
End Namespace
