' Normal-distribution numerics share this module with form styling and a recent-items list.
' ComputeNormalQuantile, NormalCdf and TailQuantileApproximation are independent polynomial or
' rational approximations. ConfigureFormControls and ProcessBindingUpdates both read and write
' shared settings and state in UiDefaults. FindFirstAboveThreshold makes a weighted random pick
' from a cumulative table.
Imports Geometry

Namespace Helpers
Partial Module FlexGridHelpers

	''' <summary>
	''' Mode i=1 reads x and writes a tail probability into Err1. Mode i=2 reads a probability from
	''' Err1 and writes the matching deviate into x. Any other i leaves both untouched, and so does
	''' any caught exception.
	''' </summary>
	Public Sub ComputeNormalQuantile(i As Integer, ByRef x As Double, ByRef Err1 As Double)
		Dim a As Single

		Select Case i
			Case 1
				Try
					a = CSng(Math.Abs(x))
					' Beyond |x| = 7 the tail is taken as zero.
					If a > 7 Then
						Err1 = 0
					Else
						Err1 = a * (3.80036E-05 + a * (4.88906E-05 + a * 5.383E-06))
						Err1 = 1 + a * (0.049867347 + a * (0.0211410061 + a * (0.0032776263 + Err1)))
						Err1 = 0.5 * Err1 ^ (-16)
					End If
					' Symmetry gives the other tail for negative x.
					If x < 0 Then
						Err1 = 1 - Err1
					End If
				Catch ex As Exception
				End Try
			Case 2
				Try
					If Err1 = 0.5 Then
						x = 0
						Return
					End If
					If Err1 > 0.5 Then
						a = CSng(1 - Err1)
					Else
						a = CSng(Err1)
					End If
					' Common significance levels return tabulated deviates instead of the
					' polynomial.
					If a = 0.05 Then
						x = 1.64485
					ElseIf a = 0.025 Then
						x = 1.95996
					ElseIf a = 0.01 Then
						x = 2.32635
					ElseIf a = 0.005 Then
						x = 2.57583
					ElseIf a = 0.975 Then
						x = -1.95996
					ElseIf a = 0.99 Then
						x = -2.32635
					ElseIf a = 0.995 Then
						x = -2.57583
					Else
						' a becomes -ln(4p(1-p)). For example, p = 0.1 gives -ln(0.36) ≈ 1.02. The
						' deviate is then sqrt(a·poly(a)), with the polynomial evaluated by
						' Horner's rule.
						a = CSng(-Math.Log(4.0 * a * (1.0 - a)))
						x = (-3.231081277E-09 * a + 8.360937017E-08) * a - 1.04527497E-06
						x = (x * a + 5.824238515E-06) * a + 6.841218299E-06
						x = ((x * a - 0.0002250947176) * a - 0.000836435359) * a + 0.03706987906
						x = x * a + 1.570796288
						x = Math.Sqrt(a * x)
					End If
					If Err1 > 0.5 Then
						x = -x
					End If
				Catch ex As Exception
				End Try
		End Select
	End Sub

	''' <summary>
	''' Returns the lower-tail probability using a five-coefficient polynomial in l = 1/(1 +
	''' 0.2316419|x|). At x = 0, l = 1 and the coefficients sum to about 1.2533, so R = 1 - 0.39894
	''' × 1.2533 ≈ 0.5.
	''' </summary>
	Public Function NormalCdf(ByVal x As Double) As Double
		Dim R As Double : Dim p As Double : Dim t As Double : Dim a As Double : Dim u As Double : Dim i As Double : Dim l As Double : Dim q As Double : Dim s As Double : Dim c As Double : Dim h As Double

		a = 0.31938153
		i = -0.356563782
		u = 1.781477937
		q = -1.821255978
		s = 1.330274429
		p = 0.2316419
		c = 0.3989423
		' Values beyond ±6 clamp to exactly 1 or 0.
		If x > 6 Then
			R = 1
		ElseIf x < -6 Then
			R = 0
		Else
			h = Math.Abs(x)
			l = 1 / (1 + h * p)
			t = c * Math.Exp(-x * (x / 2))
			R = ((((s * l + q) * l + u) * l + i) * l + a) * l
			R = 1 - t * R
			If x < 0 Then
				R = 1 - R
			End If
		End If
		Return R
	End Function

	''' <summary>
	''' For x² above 24.99 the result is simply -x. Otherwise it is a cubic-over-quartic rational
	''' function of t = sqrt(ln(25/x²)).
	''' </summary>
	Public Function TailQuantileApproximation(ByVal x As Double) As Double
		Dim r As Double : Dim c As Double : Dim t As Double : Dim d As Double

		If x * x > 24.99 Then
			r = -x
		Else
			t = Math.Sqrt(Math.Log(25 / (x * x)))
			c = ((1089.72995117 * t - 3883.68305104) * t + 5621.10547023) * t - 5392.55692478
			d = ((-3.29129113899 * t + 66.91368273) * t + 507.326632469) * t - 724.964855323
			d = d * t + 1000
			r = c / d
		End If
		Return r
	End Function

	Public Sub ReservedHookOne()
	End Sub

	''' <summary>
	''' frm is late-bound, so any object exposing these form members works. Each call attaches the
	''' hover handlers again, so calling it twice on one form doubles them.
	''' </summary>
	Public Sub ConfigureFormControls(frm As Object)
		Dim b As Control
		Dim z As MenuStrip

		For Each b In frm.Controls
			If TypeOf b Is MenuStrip Then
				b.ForeColor = Color.White
				b.BackColor = UiDefaults.LightBlueColor
				z = DirectCast(b, MenuStrip)
				z.Renderer = New UiDefaults.CustomToolStripRenderer()
				z.Invalidate()
			End If
		Next

		If UiDefaults.StartMaximized Then
			frm.WindowState = FormWindowState.Maximized
		Else
			frm.StartPosition = FormStartPosition.Manual
			frm.Size = UiDefaults.LargeSize
			frm.Location = UiDefaults.OriginPoint
		End If
		frm.MinimumSize = UiDefaults.SmallSize
		AssignValue(Trim(CStr(frm.Text)), Trim(frm.Name))
		frm.BackColor = GetFormBackColor()

		Dim ctrlMain As Control
		Dim ctrlChild As Control
		Dim ctrlChild2 As Control
		Try
			' Only buttons and checkboxes sitting in a TableLayoutPanel directly inside a
			' top-level C1Sizer are restyled; deeper nesting is not visited.
			For Each ctrlMain In frm.Controls
				If TypeOf ctrlMain Is C1.Win.C1Sizer.C1Sizer Then
					For Each ctrlChild In ctrlMain.Controls
						If TypeOf ctrlChild Is TableLayoutPanel Then
							For Each ctrlChild2 In ctrlChild.Controls
								If TypeOf ctrlChild2 Is Button Then
									Dim x As Button = DirectCast(ctrlChild2, Button)
									With x
										.UseVisualStyleBackColor = False
										.FlatStyle = FlatStyle.Flat
										.FlatAppearance.BorderSize = 1
										.FlatAppearance.BorderColor = UiDefaults.FrameColor
										.BackColor = UiDefaults.ButtonBackColor
										.Width = 120
										.Height = 30
										.Font = New Font(.Font.Name, CSng(UiDefaults.Scale10), .Font.Style, .Font.Unit)
									End With
									AddHandler x.MouseEnter, AddressOf PMT.pomall.Button_MouseEnter
									AddHandler x.MouseLeave, AddressOf PMT.pomall.Button_MouseLeave
								End If
								If TypeOf ctrlChild2 Is CheckBox Then
									DirectCast(ctrlChild2, CheckBox).FlatStyle = FlatStyle.Flat
								End If
							Next
						End If
					Next
				End If
			Next
		Catch ex As Exception
		End Try

		UiDefaults.EmptyValue = CStr(frm.Text)
	End Sub

	''' <summary>
	''' Keeps UiDefaults.RecentItems as a most-recent-first Collection keyed by the trimmed,
	''' upper-cased item. For example, with [A, B] and item "b ", key "B" is removed and the item is
	''' inserted before position 1, giving ["b ", A].
	''' </summary>
	Public Sub ProcessBindingUpdates(ByVal item As Object, ByVal args As Object)
		If UiDefaults.RecentItems.Count = 0 Then
			UiDefaults.RecentItems.Add(item, UCase(Trim(item)), Nothing, Nothing)
		Else
			Try
				' Removing a key that is absent throws; the exception is swallowed so new items
				' still get added.
				UiDefaults.RecentItems.Remove(UCase(Trim(item)))
			Catch ex As Exception
			End Try
			If UiDefaults.RecentItems.Count <> 0 Then
				UiDefaults.RecentItems.Add(item, UCase(Trim(item)), 1, Nothing)
			Else
				UiDefaults.RecentItems.Add(item, UCase(Trim(item)), Nothing, Nothing)
			End If
			If UiDefaults.RecentItems.Count > UiDefaults.MaxRecentItems Then
				' Drops the last, oldest entry once the list exceeds MaxRecentItems.
				UiDefaults.RecentItems.Remove(UiDefaults.RecentItems.Count)
			End If
		End If
		RunPrimaryAction()
		RunSecondaryAction()
	End Sub

	Public Sub ReservedHookTwo()
	End Sub

	Public Sub ReservedHookThree()
	End Sub

	Private Sub ReservedPrivateHook(a As Object, b As Object)
	End Sub

	Private Sub ClearDropDownItems(sender As Object, e As Object)
		Dim x As ToolStripDropDownItem
		Dim t As Integer

		' Throws if sender is not a ToolStripMenuItem.
		x = DirectCast(sender, ToolStripMenuItem)
		For t = 1 To UiDefaults.RecentItems.Count
			ToDisplayValue(GetToolStripItemText(x))
		Next
	End Sub

	''' <summary>
	''' Performs roulette selection. It draws Rnd() in [0, 1) and returns values(t) for the first
	''' 1-based t whose cumulative value reaches the draw, or 0 if none does. For example,
	''' cumulative {_, 0.2, 0.5, 1.0} with a draw of 0.3 picks t = 2.
	''' </summary>
	Public Function FindFirstAboveThreshold(ByVal values As Object, ByVal cumulative As Object, ByVal count As Integer) As Single
		Dim d As Single
		Dim t As Integer
		Dim x As Single

		d = 0
		x = Rnd()
		For t = 1 To count
			If DirectCast(cumulative, Single())(t) >= x Then
				d = DirectCast(values, Single())(t)
				Exit For
			End If
		Next
		Return d
	End Function

End Module
End Namespace
