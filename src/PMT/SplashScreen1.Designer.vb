Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents ApplicationTitle1 As Label
    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen1))
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ApplicationTitle3 = New System.Windows.Forms.Label()
        Me.ApplicationTitle1 = New System.Windows.Forms.Label()
        Me.Version = New System.Windows.Forms.Label()
        Me.ApplicationTitle2 = New System.Windows.Forms.Label()
        Me.MainLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.BackColor = System.Drawing.Color.Transparent
        Me.MainLayoutPanel.BackgroundImage = CType(resources.GetObject("MainLayoutPanel.BackgroundImage"), System.Drawing.Image)
        Me.MainLayoutPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MainLayoutPanel.ColumnCount = 1
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 496.0!))
        Me.MainLayoutPanel.Controls.Add(Me.ApplicationTitle3, 0, 3)
        Me.MainLayoutPanel.Controls.Add(Me.ApplicationTitle1, 0, 1)
        Me.MainLayoutPanel.Controls.Add(Me.Version, 0, 4)
        Me.MainLayoutPanel.Controls.Add(Me.ApplicationTitle2, 0, 2)
        Me.MainLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 5
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(496, 303)
        Me.MainLayoutPanel.TabIndex = 0
        '
        'ApplicationTitle3
        '
        Me.ApplicationTitle3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ApplicationTitle3.AutoSize = True
        Me.ApplicationTitle3.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle3.Font = New System.Drawing.Font("Verdana", 32.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle3.ForeColor = System.Drawing.SystemColors.Info
        Me.ApplicationTitle3.Location = New System.Drawing.Point(159, 180)
        Me.ApplicationTitle3.Margin = New System.Windows.Forms.Padding(0)
        Me.ApplicationTitle3.Name = "ApplicationTitle3"
        Me.ApplicationTitle3.Size = New System.Drawing.Size(177, 50)
        Me.ApplicationTitle3.TabIndex = 4
        Me.ApplicationTitle3.Text = "Label3"
        Me.ApplicationTitle3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ApplicationTitle1
        '
        Me.ApplicationTitle1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ApplicationTitle1.AutoSize = True
        Me.ApplicationTitle1.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle1.Font = New System.Drawing.Font("Verdana", 32.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle1.ForeColor = System.Drawing.SystemColors.Info
        Me.ApplicationTitle1.Location = New System.Drawing.Point(103, 70)
        Me.ApplicationTitle1.Margin = New System.Windows.Forms.Padding(0)
        Me.ApplicationTitle1.Name = "ApplicationTitle1"
        Me.ApplicationTitle1.Size = New System.Drawing.Size(290, 50)
        Me.ApplicationTitle1.TabIndex = 0
        Me.ApplicationTitle1.Text = "Label1"
        Me.ApplicationTitle1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Version.Location = New System.Drawing.Point(12, 270)
        Me.Version.Margin = New System.Windows.Forms.Padding(12, 0, 12, 12)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(472, 20)
        Me.Version.TabIndex = 2
        Me.Version.Text = "Version"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ApplicationTitle2
        '
        Me.ApplicationTitle2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ApplicationTitle2.AutoSize = True
        Me.ApplicationTitle2.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle2.Font = New System.Drawing.Font("Verdana", 32.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle2.ForeColor = System.Drawing.SystemColors.Info
        Me.ApplicationTitle2.Location = New System.Drawing.Point(101, 125)
        Me.ApplicationTitle2.Margin = New System.Windows.Forms.Padding(0)
        Me.ApplicationTitle2.Name = "ApplicationTitle2"
        Me.ApplicationTitle2.Size = New System.Drawing.Size(294, 50)
        Me.ApplicationTitle2.TabIndex = 3
        Me.ApplicationTitle2.Text = "Label2"
        Me.ApplicationTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplashScreen1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 303)
        Me.ControlBox = False
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.MainLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Version As Label
    Friend WithEvents ApplicationTitle3 As Label
    Public WithEvents ApplicationTitle2 As Label
End Class
End Namespace
