Imports PMT.CommonModule
Imports Lassalle.Flow
Namespace PMT
Partial Public Class MainForm
    Inherits Form

    Private Sub InitializeComponent()
        Dim boxWidth As Integer
        SampleCount = CInt(NpBox.Text)
        boxWidth = 57
        TableLayoutPanel1.ColumnCount = SampleCount

        If SampleCount >= 10 Then
            With TextBox10
                .Visible = True
                .Text = Format(BaseWeights(10), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox20
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(10), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox30
                .Visible = True
                .Text = Format(_gridPositions(10), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox10.Visible = False
            TextBox20.Visible = False
            TextBox30.Visible = False
        End If

        If SampleCount >= 9 Then
            With TextBox9
                .Visible = True
                .Text = Format(BaseWeights(9), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox19
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(9), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox29
                .Visible = True
                .Text = Format(_gridPositions(9), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox9.Visible = False
            TextBox19.Visible = False
            TextBox29.Visible = False
        End If

        If SampleCount >= 8 Then
            With TextBox8
                .Visible = True
                .Text = Format(BaseWeights(8), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox18
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(8), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox28
                .Visible = True
                .Text = Format(_gridPositions(8), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox8.Visible = False
            TextBox18.Visible = False
            TextBox28.Visible = False
        End If

        If SampleCount >= 7 Then
            With TextBox7
                .Visible = True
                .Text = Format(BaseWeights(7), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox17
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(7), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox27
                .Visible = True
                .Text = Format(_gridPositions(7), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox7.Visible = False
            TextBox17.Visible = False
            TextBox27.Visible = False
        End If

        If SampleCount >= 6 Then
            With TextBox6
                .Visible = True
                .Text = Format(BaseWeights(6), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox16
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(6), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox26
                .Visible = True
                .Text = Format(_gridPositions(6), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox6.Visible = False
            TextBox16.Visible = False
            TextBox26.Visible = False
        End If

        If SampleCount >= 5 Then
            With TextBox5
                .Visible = True
                .Text = Format(BaseWeights(5), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox15
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(5), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox25
                .Visible = True
                .Text = Format(_gridPositions(5), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox5.Visible = False
            TextBox15.Visible = False
            TextBox25.Visible = False
        End If

        If SampleCount >= 4 Then
            With TextBox4
                .Visible = True
                .Text = Format(BaseWeights(4), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox14
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(4), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox24
                .Visible = True
                .Text = Format(_gridPositions(4), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox4.Visible = False
            TextBox14.Visible = False
            TextBox24.Visible = False
        End If

        If SampleCount >= 3 Then
            With TextBox3
                .Visible = True
                .Text = Format(BaseWeights(3), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox13
                .Visible = True
                .Enabled = True
                .Text = Format(Rates(3), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
            End With
            With TextBox23
                .Visible = True
                .Text = Format(_gridPositions(3), "")
                .Width = boxWidth
                .Anchor = AnchorStyles.Left
                .Enabled = False
            End With
        Else
            TextBox3.Visible = False
            TextBox13.Visible = False
            TextBox23.Visible = False
        End If

        With TextBox2
            .Visible = True
            .Text = Format(BaseWeights(2), "")
            .Width = boxWidth
            .Anchor = AnchorStyles.Left
        End With
        With TextBox12
            .Visible = True
            .Enabled = True
            .Text = Format(Rates(2), "")
            .Width = boxWidth
            .Anchor = AnchorStyles.Left
        End With
        With TextBox22
            .Visible = True
            .Text = Format(_gridPositions(2), "")
            .Width = boxWidth
            .Anchor = AnchorStyles.Left
            .Enabled = False
        End With

        With TextBox1
            .Visible = True
            .Text = Format(BaseWeights(1), "")
            .Width = boxWidth
            .Anchor = AnchorStyles.Left
        End With
        With TextBox11
            .Visible = True
            .Enabled = True
            .Text = Format(Rates(1), "")
            .Width = boxWidth
            .Anchor = AnchorStyles.Left
        End With
        With TextBox21
            .Visible = True
            .Text = Format(_gridPositions(1), "")
            .Width = boxWidth
            .Anchor = AnchorStyles.Left
            .Enabled = False
        End With

        Button1.Text = ""
        IsConverged = True
        TableLayoutPanel2.GetControlFromPosition(SampleCount, 1).Enabled = False
    End Sub
End Class
End Namespace
