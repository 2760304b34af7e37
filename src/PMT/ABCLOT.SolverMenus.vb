' Controls which solver export entries appear in the form's optimization menu and routes their
' clicks to the matching file-writing routines. Four flags on Geometry.UiDefaults drive
' visibility. IsLockedFlag drives the AMPL and online items, IsVisibleFlag the OPL item,
' IsActiveFlag the GAMS items and IsDirtyFlag the Python item. MIPanschalten and MIPanschaltenalt
' apply these flags with different rules for the separator and the parent menu.
Namespace PMT
Partial Class ABCLOT
    Inherits System.Windows.Forms.Form

    Sub MIPanschalten()
        ' OptimizationMenuItem is hidden only when all four flags are false, and nothing in this
        ' method sets it visible again.
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag And Not Geometry.UiDefaults.IsVisibleFlag And Not Geometry.UiDefaults.IsDirtyFlag Then
            OptimizationMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsLockedFlag Then
            AmplLocalFileMenuItem.Visible = True
            AmplNeosFileMenuItem.Visible = True
            OnlineOptimizeMenuItem.Visible = True
        Else
            AmplLocalFileMenuItem.Visible = False
            AmplNeosFileMenuItem.Visible = False
            OnlineOptimizeMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsVisibleFlag Then
            OplFileMenuItem.Visible = True
        Else
            OplFileMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsActiveFlag Then
            GamsFileMenuItem.Visible = True
            GamsResultImportMenuItem.Visible = True
        Else
            GamsFileMenuItem.Visible = False
            GamsResultImportMenuItem.Visible = False
        End If
        ' The separator is likewise only ever hidden here, when neither the locked nor the active
        ' flag is set. For example, with only IsDirtyFlag true it is hidden while
        ' PythonModelMenuItem below is shown.
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag Then
            PythonSeparator.Visible = False
        End If
        If Geometry.UiDefaults.IsDirtyFlag Then
            PythonModelMenuItem.Visible = True
        Else
            PythonModelMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike MIPanschalten, this variant leaves OptimizationMenuItem and GamsResultImportMenuItem
    ''' untouched and can set the separator either way.
    ''' </summary>
    Sub MIPanschaltenalt()
        If Geometry.UiDefaults.IsLockedFlag Then
            AmplLocalFileMenuItem.Visible = True
            AmplNeosFileMenuItem.Visible = True
            OnlineOptimizeMenuItem.Visible = True
        Else
            AmplLocalFileMenuItem.Visible = False
            AmplNeosFileMenuItem.Visible = False
            OnlineOptimizeMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsVisibleFlag Then
            OplFileMenuItem.Visible = True
        Else
            OplFileMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsActiveFlag Then
            GamsFileMenuItem.Visible = True
        Else
            GamsFileMenuItem.Visible = False
        End If
        If Geometry.UiDefaults.IsDirtyFlag Then
            ' The separator shows only when the Python item and at least one of the AMPL or OPL
            ' groups are visible. For example, dirty plus visible shows it, while dirty alone
            ' hides it.
            If Geometry.UiDefaults.IsLockedFlag Or Geometry.UiDefaults.IsVisibleFlag Then
                PythonSeparator.Visible = True
            Else
                PythonSeparator.Visible = False
            End If
            PythonModelMenuItem.Visible = True
        Else
            PythonModelMenuItem.Visible = False
        End If
    End Sub

    Private Sub OnWriteAmplFilesClick(sender As Object, e As EventArgs) Handles AMPLDateilokalErzeugenToolStripMenuItem.Click
        ' The local and NEOS items call the same writer and differ only in the mode argument,
        ' "Ascii" here and "BIN" below.
        AMPLDateienSchreiben("Ascii")
    End Sub

    Private Sub OnExportAmplModelClick(sender As Object, e As EventArgs) Handles AMPLDateiNeosErzeugenToolStripMenuItem.Click
        AMPLDateienSchreiben("BIN")
    End Sub

    Private Sub OnOnlineOptimizeClick(sender As Object, e As EventArgs) Handles OnlineOptimierenToolStripMenuItem.Click
        Try
            Process.Start("")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub OnWriteOplFilesClick(sender As Object, e As EventArgs) Handles OPLDateiErzeugenToolStripMenuItem.Click
        OPLDateienSchreiben()
    End Sub

    Private Sub OnWriteGamsModelClick(sender As Object, e As EventArgs) Handles GAMSDateiErzeugenToolStripMenuItem.Click
        ' GAMS output uses the same "Ascii" mode string as the local AMPL item.
        GAMSModellSchreiben("Ascii")
    End Sub
End Class
End Namespace
