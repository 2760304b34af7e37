Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalculation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.nudExactness = New System.Windows.Forms.NumericUpDown()
        Me.btnManualCalculationInitialize = New System.Windows.Forms.Button()
        Me.btnManualCalculationForward = New System.Windows.Forms.Button()
        Me.btnManualCalculationBackward = New System.Windows.Forms.Button()
        Me.btnStartAutomaticCalculation = New System.Windows.Forms.Button()
        Me.pbCalcLogBox = New System.Windows.Forms.PictureBox()
        Me.mnuCalculationLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalculationLogCopyText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalculationLogCopyHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.scrlCalcLogBox = New System.Windows.Forms.VScrollBar()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabCalculationAuto = New System.Windows.Forms.TabPage()
        Me.btnCancelAutomaticCalculation = New System.Windows.Forms.Button()
        Me.chkSteadyUpdate = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabCalculationManual = New System.Windows.Forms.TabPage()
        Me.btnManualCalculationGoToEnd = New System.Windows.Forms.Button()
        Me.btnManualCalculationGoToBeginning = New System.Windows.Forms.Button()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        CType(Me.nudExactness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalcLogBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuCalculationLog.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabCalculationAuto.SuspendLayout()
        Me.tabCalculationManual.SuspendLayout()
        Me.SuspendLayout()
        '
        'nudExactness
        '
        Me.nudExactness.DecimalPlaces = 16
        Me.nudExactness.Increment = New Decimal(New Integer() {1, 0, 0, 1048576})
        Me.nudExactness.Location = New System.Drawing.Point(79, 6)
        Me.nudExactness.Name = "nudExactness"
        Me.nudExactness.Size = New System.Drawing.Size(129, 24)
        Me.nudExactness.TabIndex = 0
        Me.nudExactness.Value = New Decimal(New Integer() {1, 0, 0, 458752})
        '
        'btnManualCalculationInitialize
        '
        Me.btnManualCalculationInitialize.Location = New System.Drawing.Point(6, 6)
        Me.btnManualCalculationInitialize.Name = "btnManualCalculationInitialize"
        Me.btnManualCalculationInitialize.Size = New System.Drawing.Size(94, 23)
        Me.btnManualCalculationInitialize.TabIndex = 2
        Me.btnManualCalculationInitialize.Text = "Pocatecni stav"
        Me.btnManualCalculationInitialize.UseVisualStyleBackColor = True
        '
        'btnManualCalculationForward
        '
        Me.btnManualCalculationForward.Location = New System.Drawing.Point(106, 6)
        Me.btnManualCalculationForward.Name = "btnManualCalculationForward"
        Me.btnManualCalculationForward.Size = New System.Drawing.Size(94, 23)
        Me.btnManualCalculationForward.TabIndex = 3
        Me.btnManualCalculationForward.Text = "Dop ednu"
        Me.btnManualCalculationForward.UseVisualStyleBackColor = True
        '
        'btnManualCalculationBackward
        '
        Me.btnManualCalculationBackward.Location = New System.Drawing.Point(106, 32)
        Me.btnManualCalculationBackward.Name = "btnManualCalculationBackward"
        Me.btnManualCalculationBackward.Size = New System.Drawing.Size(94, 23)
        Me.btnManualCalculationBackward.TabIndex = 4
        Me.btnManualCalculationBackward.Text = "Pozad ."
        Me.btnManualCalculationBackward.UseVisualStyleBackColor = True
        '
        'btnStartAutomaticCalculation
        '
        Me.btnStartAutomaticCalculation.Location = New System.Drawing.Point(6, 32)
        Me.btnStartAutomaticCalculation.Name = "btnStartAutomaticCalculation"
        Me.btnStartAutomaticCalculation.Size = New System.Drawing.Size(185, 32)
        Me.btnStartAutomaticCalculation.TabIndex = 5
        Me.btnStartAutomaticCalculation.Text = "Spustit v"
        Me.btnStartAutomaticCalculation.UseVisualStyleBackColor = True
        '
        'pbCalcLogBox
        '
        Me.pbCalcLogBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbCalcLogBox.BackColor = System.Drawing.Color.White
        Me.pbCalcLogBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbCalcLogBox.ContextMenuStrip = Me.mnuCalculationLog
        Me.pbCalcLogBox.Location = New System.Drawing.Point(12, 118)
        Me.pbCalcLogBox.Name = "pbCalcLogBox"
        Me.pbCalcLogBox.Size = New System.Drawing.Size(435, 136)
        Me.pbCalcLogBox.TabIndex = 6
        Me.pbCalcLogBox.TabStop = False
        '
        'mnuCalculationLog
        '
        Me.mnuCalculationLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalculationLogCopyText, Me.mnuCalculationLogCopyHTML})
        Me.mnuCalculationLog.Name = "mnuCalculationLog"
        Me.mnuCalculationLog.Size = New System.Drawing.Size(319, 52)
        '
        'mnuCalculationLogCopyText
        '
        Me.mnuCalculationLogCopyText.Name = "mnuCalculationLogCopyText"
        Me.mnuCalculationLogCopyText.Size = New System.Drawing.Size(318, 24)
        Me.mnuCalculationLogCopyText.Text = "Kop rovat text do schr nky"
        '
        'mnuCalculationLogCopyHTML
        '
        Me.mnuCalculationLogCopyHTML.Name = "mnuCalculationLogCopyHTML"
        Me.mnuCalculationLogCopyHTML.Size = New System.Drawing.Size(318, 24)
        Me.mnuCalculationLogCopyHTML.Text = "Kop rovat HTML do schr nky"
        '
        'scrlCalcLogBox
        '
        Me.scrlCalcLogBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrlCalcLogBox.LargeChange = 1
        Me.scrlCalcLogBox.Location = New System.Drawing.Point(429, 133)
        Me.scrlCalcLogBox.Maximum = 0
        Me.scrlCalcLogBox.Name = "scrlCalcLogBox"
        Me.scrlCalcLogBox.Size = New System.Drawing.Size(17, 120)
        Me.scrlCalcLogBox.TabIndex = 7
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabCalculationAuto)
        Me.TabControl1.Controls.Add(Me.tabCalculationManual)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(434, 100)
        Me.TabControl1.TabIndex = 8
        '
        'tabCalculationAuto
        '
        Me.tabCalculationAuto.Controls.Add(Me.btnCancelAutomaticCalculation)
        Me.tabCalculationAuto.Controls.Add(Me.chkSteadyUpdate)
        Me.tabCalculationAuto.Controls.Add(Me.Label1)
        Me.tabCalculationAuto.Controls.Add(Me.btnStartAutomaticCalculation)
        Me.tabCalculationAuto.Controls.Add(Me.nudExactness)
        Me.tabCalculationAuto.Location = New System.Drawing.Point(4, 26)
        Me.tabCalculationAuto.Name = "tabCalculationAuto"
        Me.tabCalculationAuto.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCalculationAuto.Size = New System.Drawing.Size(426, 70)
        Me.tabCalculationAuto.TabIndex = 1
        Me.tabCalculationAuto.Text = "Automatick "
        Me.tabCalculationAuto.UseVisualStyleBackColor = True
        '
        'btnCancelAutomaticCalculation
        '
        Me.btnCancelAutomaticCalculation.Location = New System.Drawing.Point(226, 32)
        Me.btnCancelAutomaticCalculation.Name = "btnCancelAutomaticCalculation"
        Me.btnCancelAutomaticCalculation.Size = New System.Drawing.Size(185, 32)
        Me.btnCancelAutomaticCalculation.TabIndex = 8
        Me.btnCancelAutomaticCalculation.Text = "P eru it v po et"
        Me.btnCancelAutomaticCalculation.UseVisualStyleBackColor = True
        '
        'chkSteadyUpdate
        '
        Me.chkSteadyUpdate.AutoSize = True
        Me.chkSteadyUpdate.Location = New System.Drawing.Point(226, 7)
        Me.chkSteadyUpdate.Name = "chkSteadyUpdate"
        Me.chkSteadyUpdate.Size = New System.Drawing.Size(172, 21)
        Me.chkSteadyUpdate.TabIndex = 7
        Me.chkSteadyUpdate.Text = "Rychl  p ekreslov n "
        Me.chkSteadyUpdate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Po negativn ch"
        '
        'tabCalculationManual
        '
        Me.tabCalculationManual.Controls.Add(Me.btnManualCalculationGoToEnd)
        Me.tabCalculationManual.Controls.Add(Me.btnManualCalculationGoToBeginning)
        Me.tabCalculationManual.Controls.Add(Me.btnManualCalculationInitialize)
        Me.tabCalculationManual.Controls.Add(Me.btnManualCalculationForward)
        Me.tabCalculationManual.Controls.Add(Me.btnManualCalculationBackward)
        Me.tabCalculationManual.Location = New System.Drawing.Point(4, 26)
        Me.tabCalculationManual.Name = "tabCalculationManual"
        Me.tabCalculationManual.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCalculationManual.Size = New System.Drawing.Size(388, 57)
        Me.tabCalculationManual.TabIndex = 0
        Me.tabCalculationManual.Text = "Ru n "
        Me.tabCalculationManual.UseVisualStyleBackColor = True
        '
        'btnManualCalculationGoToEnd
        '
        Me.btnManualCalculationGoToEnd.Location = New System.Drawing.Point(206, 6)
        Me.btnManualCalculationGoToEnd.Name = "btnManualCalculationGoToEnd"
        Me.btnManualCalculationGoToEnd.Size = New System.Drawing.Size(176, 23)
        Me.btnManualCalculationGoToEnd.TabIndex = 5
        Me.btnManualCalculationGoToEnd.Text = "Na konec"
        Me.btnManualCalculationGoToEnd.UseVisualStyleBackColor = True
        '
        'btnManualCalculationGoToBeginning
        '
        Me.btnManualCalculationGoToBeginning.Location = New System.Drawing.Point(206, 32)
        Me.btnManualCalculationGoToBeginning.Name = "btnManualCalculationGoToBeginning"
        Me.btnManualCalculationGoToBeginning.Size = New System.Drawing.Size(176, 23)
        Me.btnManualCalculationGoToBeginning.TabIndex = 6
        Me.btnManualCalculationGoToBeginning.Text = "Na za tek"
        Me.btnManualCalculationGoToBeginning.UseVisualStyleBackColor = True
        '
        'frmCalculation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 266)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.scrlCalcLogBox)
        Me.Controls.Add(Me.pbCalcLogBox)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(426, 292)
        Me.Name = "frmCalculation"
        Me.ShowInTaskbar = False
        Me.Text = "Hydraulick  Ǡ"
        CType(Me.nudExactness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalcLogBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuCalculationLog.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabCalculationAuto.ResumeLayout(False)
        Me.tabCalculationAuto.PerformLayout()
        Me.tabCalculationManual.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents nudExactness As NumericUpDown
    Friend WithEvents btnManualCalculationInitialize As Button
    Friend WithEvents btnManualCalculationForward As Button
    Friend WithEvents btnManualCalculationBackward As Button
    Friend WithEvents btnStartAutomaticCalculation As Button
    Friend WithEvents pbCalcLogBox As PictureBox
    Friend WithEvents scrlCalcLogBox As VScrollBar
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabCalculationManual As TabPage
    Friend WithEvents tabCalculationAuto As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents btnManualCalculationGoToEnd As Button
    Friend WithEvents btnManualCalculationGoToBeginning As Button
    Friend WithEvents chkSteadyUpdate As CheckBox
    Friend WithEvents btnCancelAutomaticCalculation As Button
    Friend WithEvents tmrUpdate As Timer
    Friend WithEvents mnuCalculationLog As ContextMenuStrip
    Friend WithEvents mnuCalculationLogCopyText As ToolStripMenuItem
    Friend WithEvents mnuCalculationLogCopyHTML As ToolStripMenuItem
End Class
End Namespace
