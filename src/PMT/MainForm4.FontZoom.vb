' Form-level key presses zoom the form's views. "#" or "+" enlarge the fonts of the supply, demand
' and location grids by a factor of 1.1, and "'" or "-" shrink them by the same factor. "(" and
' ")" scale the flow view's zoom in the same way. Escape is ignored, and each zoom key sets
' e.Handled so the character goes no further.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    Private Sub HandleGridKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim NS As Single
        If e.KeyChar = Chr(Keys.Escape) Then
            Exit Sub
        End If

        ' The zoom keys act only while Geometry.UiDefaults.showHelpHints is true; otherwise every
        ' key passes through unhandled.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        Select Case e.KeyChar
            Case "#"c, "+"c

                Dim APP_C1 As C1.Win.C1FlexGrid.C1FlexGrid
                Dim APP_C2 As C1.Win.C1FlexGrid.C1FlexGrid
                Dim APP_C3 As C1.Win.C1FlexGrid.C1FlexGrid

                APP_C1 = CType(GetSupplyGrid(Me), C1FlexGrid)
                NS = APP_C1.Font.Size
                NS = CSng(NS * 1.1)
                ' A Font cannot be resized in place, so a new one is built with the same name,
                ' style and unit. For example, one press turns a 10-point font into 11 points.
                APP_C1.Font = New Font(APP_C1.Font.Name, NS, APP_C1.Font.Style, APP_C1.Font.Unit)
                e.Handled = True
                APP_C1 = Nothing

                APP_C2 = CType(GetDemandList(Me), C1FlexGrid)
                NS = APP_C2.Font.Size
                NS = CSng(NS * 1.1)
                APP_C2.Font = New Font(APP_C2.Font.Name, NS, APP_C2.Font.Style, APP_C2.Font.Unit)
                e.Handled = True
                APP_C2 = Nothing

                APP_C3 = CType(GetLocationGrid(Me), C1FlexGrid)
                NS = APP_C3.Font.Size
                NS = CSng(NS * 1.1)
                APP_C3.Font = New Font(APP_C3.Font.Name, NS, APP_C3.Font.Style, APP_C3.Font.Unit)
                e.Handled = True
                APP_C3 = Nothing

            Case "'"c, "-"c

                Dim APP_C1 As C1.Win.C1FlexGrid.C1FlexGrid
                Dim APP_C2 As C1.Win.C1FlexGrid.C1FlexGrid
                Dim APP_C3 As C1.Win.C1FlexGrid.C1FlexGrid

                APP_C1 = CType(GetSupplyGrid(Me), C1FlexGrid)
                NS = APP_C1.Font.Size
                ' Dividing by 1.1 reverses one enlarge step (11 / 1.1 gives about 10, up to
                ' single-precision rounding).
                NS = CSng(NS / 1.1)
                APP_C1.Font = New Font(APP_C1.Font.Name, NS, APP_C1.Font.Style, APP_C1.Font.Unit)
                e.Handled = True
                APP_C1 = Nothing

                APP_C2 = CType(GetDemandList(Me), C1FlexGrid)
                NS = APP_C2.Font.Size
                NS = CSng(NS / 1.1)
                APP_C2.Font = New Font(APP_C2.Font.Name, NS, APP_C2.Font.Style, APP_C2.Font.Unit)
                e.Handled = True
                APP_C2 = Nothing

                APP_C3 = CType(GetLocationGrid(Me), C1FlexGrid)
                NS = APP_C3.Font.Size
                NS = CSng(NS / 1.1)
                APP_C3.Font = New Font(APP_C3.Font.Name, NS, APP_C3.Font.Style, APP_C3.Font.Unit)
                e.Handled = True
                APP_C3 = Nothing

            Case "("c

                Dim flow As Object = GetAddFlow(Me)
                ' The flow view is handled as Object through the helper calls. One press takes a
                ' zoom of 1.0 to 1.1.
                SetFlowZoom(flow, CSng(GetFlowZoom(flow) * 1.1))
                RefreshControl(flow)
                e.Handled = True

            Case ")"c

                Dim flow As Object = GetAddFlow(Me)
                ' Uses the same 1.1 factor as "(" in reverse, so alternating presses return close
                ' to the starting zoom.
                SetFlowZoom(flow, CSng(GetFlowZoom(flow) / 1.1))
                RefreshControl(flow)
                e.Handled = True

        End Select

    End Sub
End Class
End Namespace
