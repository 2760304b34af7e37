Namespace PMT
Partial Module pomall
    ''' <summary>
    ''' Number formats of the limit messages: whole numbers, and numbers with two decimals.
    ''' </summary>
    Public zahlformat As String = "###,##0"
    Public zahlformatzw As String = "###,##0.00"

    ''' <summary>
    ''' The launcher, the main menu form that help opens over.
    ''' </summary>
    Friend ReadOnly Property Frm_Hauptmenue3 As Form
        Get
            Return My.Forms.PMTMain
        End Get
    End Property

    ''' <summary>
    ''' Undoes an entry: the control shows the limit value again.
    ''' </summary>
    Public Sub Aufheben(ByVal ctrl As Object, ByVal value As String)
        ctrl.Text = value
    End Sub

    ''' <summary>
    ''' Redraws a grid after its cells were cleared.
    ''' </summary>
    Public Sub Aufheben(ByVal ctrl As Object)
        DirectCast(ctrl, Control).Refresh()
    End Sub

    Public Sub AllgemeinerFehler(ByVal ex As Exception)
        MsgBox(ex.Message, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' AktModulListe's refresh of the ribbon main form's buttons and its recent-modules pane
    ''' (pomall.4); that form is not in the tree and the launcher has neither, so there is nothing
    ''' to refresh.
    ''' </summary>
    Public Sub AlleButtonsDeaktivieren()
    End Sub

    Public Sub AddrecRicht_aktualisieren()
    End Sub
End Module
End Namespace
