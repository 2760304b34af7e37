Namespace MessageBoxDialog
Partial Class MessageBoxForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.panel1 = New MessageBoxDialog.MessageBoxForm.GradientPanel()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.button1 = New System.Windows.Forms.Button()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Gradient_Begin = System.Drawing.Color.White
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.button1)
        Me.panel1.Diagonal = False
        Me.panel1.DiagonalForward = True
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel1.Gradient_End = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.panel1.Horizontal = True
        Me.panel1.BeginToEnd = True
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = ""
        Me.panel1.SigmaBell = False
        Me.panel1.Size = New System.Drawing.Size(282, 154)
        Me.panel1.TabIndex = 0
        '
        'label2
        '
        Me.label2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Location = New System.Drawing.Point(8, 32)
        Me.label2.Name = ""
        Me.label2.Size = New System.Drawing.Size(268, 88)
        Me.label2.TabIndex = 2
        Me.label2.Text = ""
        '
        'label1
        '
        Me.label1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(0, 8)
        Me.label1.Name = ""
        Me.label1.Size = New System.Drawing.Size(280, 16)
        Me.label1.TabIndex = 1
        Me.label1.Text = ""
        Me.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'button1
        '
        Me.button1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.button1.BackColor = System.Drawing.SystemColors.Control
        Me.button1.Location = New System.Drawing.Point(200, 127)
        Me.button1.Name = ""
        Me.button1.Size = New System.Drawing.Size(75, 20)
        Me.button1.TabIndex = 0
        Me.button1.Text = "OK"
        Me.button1.UseVisualStyleBackColor = False
        AddHandler Me.button1.Click, AddressOf button1_Click
        '
        'MessageBoxForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(282, 154)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "MessageBoxForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private button1 As System.Windows.Forms.Button
    Private panel1 As GradientPanel
    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
End Class
End Namespace
