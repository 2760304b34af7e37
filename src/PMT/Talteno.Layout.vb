Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Talteno))
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SystemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.AddFlow = New Lassalle.Flow.AddFlow()
        Me.FlowContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveAsWmfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.ProductCountBox = New System.Windows.Forms.TextBox()
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuardarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GozintographToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowContextMenuStrip.SuspendLayout()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.ResultGrid)
        Me.C1Sizer1.Controls.Add(Me.SystemGrid)
        Me.C1Sizer1.Controls.Add(Me.AddFlow)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = "6.56:False:True;43.52:False:False;47.36:False:False;" & vbTab & "51.5006002400960:False:False;47.0588235294118:False:False;"
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(833, 625)
        Me.C1Sizer1.TabIndex = 6
        Me.C1Sizer1.TabStop = False
        '
        'ResultGrid
        '
        Me.ResultGrid.ColumnInfo = "5,1,0,0,0,110,Columns:"
        Me.ResultGrid.Location = New System.Drawing.Point(4, 325)
        Me.ResultGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.Size = New System.Drawing.Size(429, 296)
        Me.ResultGrid.TabIndex = 5
        '
        'SystemGrid
        '
        Me.SystemGrid.ColumnInfo = "5,1,0,0,0,110,Columns:"
        Me.SystemGrid.Location = New System.Drawing.Point(4, 49)
        Me.SystemGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.SystemGrid.Name = "SystemGrid"
        Me.SystemGrid.Size = New System.Drawing.Size(429, 272)
        Me.SystemGrid.TabIndex = 4
        '
        'AddFlow
        '
        Me.AddFlow.BackColor = System.Drawing.SystemColors.Window
        Me.AddFlow.DefCaption.Dock = System.Windows.Forms.DockStyle.None
        Me.AddFlow.DefCaption.FillColor = System.Drawing.Color.Transparent
        Me.AddFlow.DefCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow.DefCaption.GradientColor = System.Drawing.Color.Transparent
        Me.AddFlow.DefCaption.Location = CType(resources.GetObject("resource.Location"), System.Drawing.PointF)
        Me.AddFlow.DefCaption.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow.DefCaption.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow.DefCaption.Tag = Nothing
        Me.AddFlow.DefCaption.Thickness = 1.0!
        Me.AddFlow.DefCaption.ZOrder = -1
        Me.AddFlow.ContextMenuStrip = Me.FlowContextMenuStrip
        Me.AddFlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow.LinkSelectionAreaWidth = 6.0!
        Me.AddFlow.Location = New System.Drawing.Point(437, 49)
        Me.AddFlow.Name = "AddFlow"
        Me.AddFlow.DefNode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow.DefNode.GradientColor = System.Drawing.SystemColors.Window
        Me.AddFlow.DefNode.Location = CType(resources.GetObject("resource.Location1"), System.Drawing.PointF)
        Me.AddFlow.DefNode.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow.DefNode.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow.DefNode.Tag = Nothing
        Me.AddFlow.DefNode.Thickness = 1.0!
        Me.AddFlow.DefNode.ZOrder = -1
        Me.AddFlow.RemovePointDistance = 6.0!
        Me.AddFlow.Size = New System.Drawing.Size(392, 272)
        Me.AddFlow.TabIndex = 3
        '
        'FlowContextMenuStrip
        '
        Me.FlowContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsWmfToolStripMenuItem, Me.CopyImageToolStripMenuItem, Me.PrintImageToolStripMenuItem})
        Me.FlowContextMenuStrip.Name = "FlowContextMenuStrip"
        Me.FlowContextMenuStrip.Size = New System.Drawing.Size(149, 70)
        '
        'SaveAsWmfToolStripMenuItem
        '
        Me.SaveAsWmfToolStripMenuItem.Name = "SaveAsWmfToolStripMenuItem"
        Me.SaveAsWmfToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveAsWmfToolStripMenuItem.Text = "Guardar como WMF"
        '
        'CopyImageToolStripMenuItem
        '
        Me.CopyImageToolStripMenuItem.Name = "CopyImageToolStripMenuItem"
        Me.CopyImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageToolStripMenuItem.Text = "Copiar imagen"
        '
        'PrintImageToolStripMenuItem
        '
        Me.PrintImageToolStripMenuItem.Name = "PrintImageToolStripMenuItem"
        Me.PrintImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageToolStripMenuItem.Text = "Imprimir imagen"
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.GridDefinition = "100:False:False;" & vbTab & "100:False:False;"
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = "C1Sizer2"
        Me.C1Sizer2.Size = New System.Drawing.Size(429, 41)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ProductCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ProductCountBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ActionButton, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(800, 41)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Location = New System.Drawing.Point(3, 11)
        Me.ProductCountLabel.Name = "ProductCountLabel"
        Me.ProductCountLabel.Size = New System.Drawing.Size(85, 13)
        Me.ProductCountLabel.TabIndex = 0
        Me.ProductCountLabel.Text = "Productos:"
        '
        'ProductCountBox
        '
        Me.ProductCountBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProductCountBox.Location = New System.Drawing.Point(94, 8)
        Me.ProductCountBox.Name = "ProductCountBox"
        Me.ProductCountBox.ReadOnly = True
        Me.ProductCountBox.Size = New System.Drawing.Size(44, 20)
        Me.ProductCountBox.TabIndex = 1
        '
        'ActionButton
        '
        Me.ActionButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ActionButton.Location = New System.Drawing.Point(164, 3)
        Me.ActionButton.Name = "ActionButton"
        Me.ActionButton.Size = New System.Drawing.Size(200, 30)
        Me.ActionButton.TabIndex = 4
        Me.ActionButton.Text = "Ejecutar"
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.TexFormatToolStripMenuItem, Me.ExcelSaveToolStripMenuItem, Me.PrintToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyToolStripMenuItem.Text = "Copiar"
        '
        'TexFormatToolStripMenuItem
        '
        Me.TexFormatToolStripMenuItem.Name = "TexFormatToolStripMenuItem"
        Me.TexFormatToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexFormatToolStripMenuItem.Text = "Copiar como texto"
        '
        'ExcelSaveToolStripMenuItem
        '
        Me.ExcelSaveToolStripMenuItem.Name = "ExcelSaveToolStripMenuItem"
        Me.ExcelSaveToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveToolStripMenuItem.Text = "Guardar en Excel"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintToolStripMenuItem.Text = "Imprimir"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.GozintographToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(833, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbrirToolStripMenuItem, Me.GuardarToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        '
        'AbrirToolStripMenuItem
        '
        Me.AbrirToolStripMenuItem.Name = "AbrirToolStripMenuItem"
        Me.AbrirToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.AbrirToolStripMenuItem.Text = "Abrir"
        '
        'GuardarToolStripMenuItem
        '
        Me.GuardarToolStripMenuItem.Name = "GuardarToolStripMenuItem"
        Me.GuardarToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.GuardarToolStripMenuItem.Text = "Guardar"
        '
        'GozintographToolStripMenuItem
        '
        Me.GozintographToolStripMenuItem.Name = "GozintographToolStripMenuItem"
        Me.GozintographToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.GozintographToolStripMenuItem.Text = "Gozintograma"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Talteno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(833, 649)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "Talteno"
        Me.Text = "Monitoreo Impresora Digital:"
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowContextMenuStrip.ResumeLayout(False)
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
