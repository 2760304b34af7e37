Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHilfeKachel
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim PanelElement1 As C1.Win.C1Tile.PanelElement = New C1.Win.C1Tile.PanelElement
        Dim TextElement1 As C1.Win.C1Tile.TextElement = New C1.Win.C1Tile.TextElement
        Dim TextElement2 As C1.Win.C1Tile.TextElement = New C1.Win.C1Tile.TextElement
        Dim ImageElement1 As C1.Win.C1Tile.ImageElement = New C1.Win.C1Tile.ImageElement
        Dim TextElement3 As C1.Win.C1Tile.TextElement = New C1.Win.C1Tile.TextElement
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer
        Me.ButtonBack = New System.Windows.Forms.Button
        Me.C1TileControl1 = New C1.Win.C1Tile.C1TileControl
        Me.Group1 = New C1.Win.C1Tile.Group
        Me.Tile1 = New C1.Win.C1Tile.Tile
        Me.Tile2 = New C1.Win.C1Tile.Tile
        Me.Tile3 = New C1.Win.C1Tile.Tile
        Me.Template1 = New C1.Win.C1Tile.Template
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.ButtonBack)
        Me.C1Sizer1.Controls.Add(Me.C1TileControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = "3.9063420330299:False:False;41.1238088897746:False:True;3.90585978063804:False:Fa" & _
            "lse;45.8639893465575:False:True;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3.9063420330299:False:False;96.0936574174351" & _
            "7:False:True;"
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(886, 491)
        Me.C1Sizer1.TabIndex = 0
        Me.C1Sizer1.Text = "C1Sizer1"
        '
        'ButtonBack
        '
        Me.ButtonBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonBack.Location = New System.Drawing.Point(24, 12)
        Me.ButtonBack.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonBack.Name = "ButtonBack"
        Me.ButtonBack.Size = New System.Drawing.Size(60, 30)
        Me.ButtonBack.TabIndex = 1
        Me.ButtonBack.Text = "Button3"
        Me.ButtonBack.UseVisualStyleBackColor = True
        '
        'C1TileControl1
        '
        Me.C1TileControl1.AllowChecking = True
        TextElement1.FontSize = 11.0!
        TextElement2.FontSize = 8.0!
        TextElement2.TextSelector = CType(2, C1.Win.C1Tile.TextSelector)
        PanelElement1.Children.Add(TextElement1)
        PanelElement1.Children.Add(TextElement2)
        PanelElement1.Margin = New System.Windows.Forms.Padding(10, 6, 10, 6)
        Me.C1TileControl1.DefaultTemplate.Elements.Add(PanelElement1)
        Me.C1TileControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1TileControl1.Groups.Add(Me.Group1)
        Me.C1TileControl1.Location = New System.Drawing.Point(0, 0)
        Me.C1TileControl1.Name = "C1TileControl1"
        Me.C1TileControl1.Size = New System.Drawing.Size(886, 491)
        Me.C1TileControl1.TabIndex = 0
        Me.C1TileControl1.Templates.Add(Me.Template1)
        '
        'Group1
        '
        Me.Group1.Name = "Group1"
        Me.Group1.Tiles.Add(Me.Tile1)
        Me.Group1.Tiles.Add(Me.Tile2)
        Me.Group1.Tiles.Add(Me.Tile3)
        '
        'Tile1
        '
        Me.Tile1.BackColor = System.Drawing.Color.LightCoral
        Me.Tile1.Name = "Tile1"
        Me.Tile1.Text = "Anwenderdokumentation"
        '
        'Tile2
        '
        Me.Tile2.BackColor = System.Drawing.Color.Teal
        Me.Tile2.Name = "Tile2"
        Me.Tile2.Text = "Versionshinweise"
        '
        'Tile3
        '
        Me.Tile3.BackColor = System.Drawing.Color.SteelBlue
        Me.Tile3.Name = "Tile3"
        Me.Tile3.Text = "Support Systemhaus"
        '
        'Template1
        '
        Me.Template1.Description = ""
        ImageElement1.ImageSelector = CType(2, C1.Win.C1Tile.ImageSelector)
        ImageElement1.Symbol = CType(223, C1.Win.C1Tile.TileSymbol)
        TextElement3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Template1.Elements.Add(ImageElement1)
        Me.Template1.Elements.Add(TextElement3)
        Me.Template1.Name = "Template1"
        '
        'frmHilfeKachel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 491)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Name = "frmHilfeKachel"
        Me.Text = "frmHilfeKachel"
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents C1TileControl1 As C1.Win.C1Tile.C1TileControl
    Friend WithEvents Group1 As C1.Win.C1Tile.Group
    Friend WithEvents Tile1 As C1.Win.C1Tile.Tile
    Friend WithEvents Tile2 As C1.Win.C1Tile.Tile
    Friend WithEvents Tile3 As C1.Win.C1Tile.Tile
    Friend WithEvents ButtonBack As System.Windows.Forms.Button
    Friend WithEvents Template1 As C1.Win.C1Tile.Template
End Class
End Namespace
