Namespace PMT
Partial Class ExportForm

    ' The gozinto (bill of materials) diagram is the second flow control, on the tab of the third
    ' constants table.
    Private ReadOnly Property Gozinto As Lassalle.Flow.AddFlow
        Get
            Return AddFlow2
        End Get
    End Property

    Friend Shared Function GetLocalizedString(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Shared Function GetKonstanten0(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).Konstanten0
    End Function

    Friend Shared Function GetKonstanten1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).Konstanten1
    End Function

    Friend Shared Function GetKonstanten2(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).Konstanten2
    End Function

    Friend Shared Function GetDaten0(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).Daten0
    End Function

    Friend Shared Function GetDaten1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).Daten1
    End Function

    Friend Shared Function GetDaten2(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).Daten2
    End Function

    Friend Shared Function GetList1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).List1
    End Function

    Friend Shared Function GetList20(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).List20
    End Function

    Friend Shared Function GetList21(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, ExportForm).List21
    End Function

    Friend Shared Function GetAddFlow1(target As Object) As Lassalle.Flow.AddFlow
        Return DirectCast(target, ExportForm).AddFlow1
    End Function

    Friend Shared Function GetProdBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, ExportForm).ProdBox
    End Function

    Friend Shared Function GetProdBox2(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, ExportForm).ProdBox2
    End Function

    Friend Shared Function GetPerBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, ExportForm).PerBox
    End Function

    Friend Shared Function GetDesignerHost(target As Object) As Object
        Return DirectCast(target, ExportForm).ErrorProvider1
    End Function

    ' Wrappers of ExportForm (numbers, messages, diagram items)
    Friend Shared Function TextToDouble(text As Object) As Double
        Return Val(text)
    End Function

    Friend Shared Function ValToDouble(text As Object) As Double
        Return Val(text)
    End Function

    Friend Shared Sub SetErrorProviderError(provider As Object, control As Object, message As Object)
        DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(message))
    End Sub

    Friend Shared Sub ShowErrorAndSetText(target As Object, value As Object, message As Object)
        MsgBox(message, MsgBoxStyle.Critical)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Shared Sub CenterForm(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Shared Sub ApplyChartStyle(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Shared Sub SetSizeValue(sizes As Object, a As Integer, b As Integer, value As Integer)
        sizes(a, b) = value
    End Sub

    Friend Shared Function GetSizeValue(sizes As Object, a As Integer, b As Integer) As Integer
        Return sizes(a, b)
    End Function

    Friend Shared Function GetNodeModel(flow As Object) As Object
        Return DirectCast(flow, Lassalle.Flow.AddFlow).NodeModel
    End Function

    Friend Shared Sub SetCaptionDock(caption As Object, dock As System.Windows.Forms.DockStyle)
        DirectCast(caption, Lassalle.Flow.Caption).Dock = dock
    End Sub

    Friend Shared Function GetItemTag(item As Object) As Object
        Return DirectCast(item, Lassalle.Flow.Item).Tag
    End Function

    Friend Shared Function TransparentColor() As Color
        Return Color.Transparent
    End Function

    Friend Shared Function LightCyanColor() As Color
        Return Color.LightCyan
    End Function

    Friend Shared Function AlternateFillColor() As Color
        Return Color.AliceBlue
    End Function

    Friend Shared Function LightPinkColor() As Color
        Return Color.LightPink
    End Function

    Friend Shared Function WhiteColor() As Color
        Return Color.White
    End Function
    Friend Shared Sub SaveGridAsExcel(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub
End Class
End Namespace
