' Keystroke filters for the MultRegression form: digits, control keys and
' Geometry.UiDefaults.DefaultValue (only while the sender's text lacks it) get through, while
' other keys are cancelled and flagged through ErrorProvider1.
Imports System.Drawing.Printing
Imports System.Security.SecurityException
imports C1.Win.C1FlexGrid
Imports PMT

Namespace PMT
Partial Public Class MultRegression
	Inherits System.Windows.Forms.Form

	Public Sub Numein(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		' Clearing first means the error shows only while the latest key is rejected.
		ErrorProvider1.SetError(sender, "")
		If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
			ErrorProvider1.SetError(sender, Localization.SharedState.NumbersOnly)
			' Setting Handled keeps the rejected character out of the text.
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Same filter for grid cell editing, with a different error message.
	''' </summary>
	Public Sub NumeinFG(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
		ErrorProvider1.SetError(sender, "")
		If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Or (e.KeyChar = "" And sender.Text.IndexOf("") = -1)) Then
			ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
			e.Handled = True
		End If
	End Sub

End Class
End Namespace
