' Scales the fonts of the Glsys grid and the List1 grid up or down by a factor of 1.1 from key
' presses, but only while help hints are enabled. MIPanschalten sets the visibility of menu items
' from the IsLockedFlag, IsActiveFlag and IsDirtyFlag values in UiDefaults.
Namespace PMT
Partial Class MainForm3
    Inherits System.Windows.Forms.Form

    Private Sub HandleKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim schriftgroesse As Single
        Dim zeichen As Char
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim liste As C1.Win.C1FlexGrid.C1FlexGrid

        ' Escape, or hints switched off, returns without setting Handled, so the key press passes
        ' on unchanged.
        If e.KeyChar = ChrW(27) Then                    ' Escape-Taste
            Return
        End If
        If Not Geometry.UiDefaults.showHelpHints Then
            Return
        End If

        zeichen = e.KeyChar

        ' Either key of a pair gives the same result; both controls are always scaled together.
        If zeichen = "+"c Or zeichen = "#"c Then         ' Schrift vergrößern
            grid = Glsys
            schriftgroesse = grid.Font.Size
            ' The factor compounds: from 10pt, one press gives 11pt and two presses give 12.1pt.
            schriftgroesse = CSng(schriftgroesse * 1.1)
            ' A Font cannot be resized in place, so a new one is built with the old name, style
            ' and unit.
            grid.Font = New Font(grid.Font.Name, schriftgroesse, grid.Font.Style, grid.Font.Unit)
            e.Handled = True
            grid = Nothing

            liste = List1
            schriftgroesse = liste.Font.Size
            schriftgroesse = CSng(schriftgroesse * 1.1)
            liste.Font = New Font(liste.Font.Name, schriftgroesse, liste.Font.Style, liste.Font.Unit)
            e.Handled = True
            liste = Nothing

        ElseIf zeichen = "-"c Or zeichen = "'"c Then     ' Schrift verkleinern
            grid = Glsys
            schriftgroesse = grid.Font.Size
            ' Dividing by the same factor undoes a previous enlargement, apart from Single
            ' rounding: 11pt becomes 10pt.
            schriftgroesse = CSng(schriftgroesse / 1.1)
            grid.Font = New Font(grid.Font.Name, schriftgroesse, grid.Font.Style, grid.Font.Unit)
            e.Handled = True
            grid = Nothing

            liste = List1
            schriftgroesse = liste.Font.Size
            schriftgroesse = CSng(schriftgroesse / 1.1)
            liste.Font = New Font(liste.Font.Name, schriftgroesse, liste.Font.Style, liste.Font.Unit)
            e.Handled = True
            liste = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Separators are only ever hidden here and never set visible, whereas each menu item is shown
    ''' or hidden to match its flag.
    ''' </summary>
    Public Sub MIPanschalten()

        ' MipSeparator is hidden only when all three flags are off.
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag And Not Geometry.UiDefaults.IsDirtyFlag Then
            MipSeparator.Visible = False
        End If

        If Geometry.UiDefaults.IsLockedFlag Then
            AMPLDateilokalErzeugenToolStripMenuItem.Visible = True
        Else
            AMPLDateilokalErzeugenToolStripMenuItem.Visible = False
        End If

        ' Both GAMS items follow IsActiveFlag together.
        If Geometry.UiDefaults.IsActiveFlag Then
            GAMSDateiErzeugenToolStripMenuItem.Visible = True
            GAMSResultEinlesenToolStripMenuItem2.Visible = True
        Else
            GAMSDateiErzeugenToolStripMenuItem.Visible = False
            GAMSResultEinlesenToolStripMenuItem2.Visible = False
        End If

        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag Then
            PythonToolStripSeparator.Visible = False
        End If

        If Geometry.UiDefaults.IsDirtyFlag Then
            PythonModellToolStripMenuItem.Visible = True
        Else
            ' PythonToolStripSeparator is hidden whenever IsDirtyFlag is off, even if IsLockedFlag or
            ' IsActiveFlag is set.
            PythonToolStripSeparator.Visible = False
            PythonModellToolStripMenuItem.Visible = False
        End If

    End Sub


End Class
End Namespace
