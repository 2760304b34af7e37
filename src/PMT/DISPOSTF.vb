' Menu handlers that close the form or pick one of three lot-size modes; each mode handler clears
' every check in the lot-sizes drop-down, sets _currentPeriod to 0, 1 or 2 and sets
' _dispatchState, then checks its own entry.
Imports Lassalle.PrnFlow
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports lf = Lassalle.Flow
Imports System.Windows.Forms

Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnLotForLotClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LotForLotMenuItem.Click

        ' Clearing first leaves one entry checked; the loop casts every drop-down item, so the
        ' list must hold only ToolStripMenuItem entries.
        For Each tx As ToolStripMenuItem In LotSizesToolStripMenuItem.DropDownItems
            tx.Checked = False
        Next

        _dispatchState = 0
        _currentPeriod = 0
        LotForLotToolStripMenuItem.Checked = True
    End Sub

    Private Sub OnSilverMealClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SilverMealMenuItem.Click

        For Each tx As ToolStripMenuItem In LotSizesToolStripMenuItem.DropDownItems
            tx.Checked = False
        Next

        ' Unlike lot-for-lot's 0, this mode and fixed range set -1.
        _dispatchState = -1
        _currentPeriod = 1
        SilverMealToolStripMenuItem.Checked = True
    End Sub

    Private Sub OnFixedRangeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FesteReichweiteMenuItem.Click

        For Each tx As ToolStripMenuItem In LotSizesToolStripMenuItem.DropDownItems
            tx.Checked = False
        Next

        _dispatchState = -1
        _currentPeriod = 2
        FixedRangeToolStripMenuItem.Checked = True

    End Sub

End Class
End Namespace
