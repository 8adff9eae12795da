<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboCOMport = New System.Windows.Forms.ComboBox()
        Me.grpCOMport = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.udTimeout = New System.Windows.Forms.NumericUpDown()
        Me.grpRegion = New System.Windows.Forms.GroupBox()
        Me.optRegion3 = New System.Windows.Forms.RadioButton()
        Me.optRegion2 = New System.Windows.Forms.RadioButton()
        Me.optRegion1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.udPower = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.udPoints = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpCOMport.SuspendLayout()
        CType(Me.udTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRegion.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.udPower, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.udPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboCOMport
        '
        Me.cboCOMport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCOMport.FormattingEnabled = True
        Me.cboCOMport.Location = New System.Drawing.Point(18, 19)
        Me.cboCOMport.Name = "cboCOMport"
        Me.cboCOMport.Size = New System.Drawing.Size(72, 24)
        Me.cboCOMport.TabIndex = 10
        '
        'grpCOMport
        '
        Me.grpCOMport.Controls.Add(Me.Label1)
        Me.grpCOMport.Controls.Add(Me.udTimeout)
        Me.grpCOMport.Controls.Add(Me.cboCOMport)
        Me.grpCOMport.Location = New System.Drawing.Point(12, 69)
        Me.grpCOMport.Name = "grpCOMport"
        Me.grpCOMport.Size = New System.Drawing.Size(238, 54)
        Me.grpCOMport.TabIndex = 20
        Me.grpCOMport.TabStop = False
        Me.grpCOMport.Text = "Select CAT Serial Port"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(108, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Timeout (ms)"
        '
        'udTimeout
        '
        Me.udTimeout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udTimeout.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udTimeout.Location = New System.Drawing.Point(175, 21)
        Me.udTimeout.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.udTimeout.Minimum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.udTimeout.Name = "udTimeout"
        Me.udTimeout.Size = New System.Drawing.Size(53, 22)
        Me.udTimeout.TabIndex = 23
        Me.udTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udTimeout.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'grpRegion
        '
        Me.grpRegion.Controls.Add(Me.optRegion3)
        Me.grpRegion.Controls.Add(Me.optRegion2)
        Me.grpRegion.Controls.Add(Me.optRegion1)
        Me.grpRegion.Location = New System.Drawing.Point(12, 12)
        Me.grpRegion.Name = "grpRegion"
        Me.grpRegion.Size = New System.Drawing.Size(368, 51)
        Me.grpRegion.TabIndex = 21
        Me.grpRegion.TabStop = False
        Me.grpRegion.Text = "Select ITU Region"
        '
        'optRegion3
        '
        Me.optRegion3.AutoSize = True
        Me.optRegion3.Location = New System.Drawing.Point(260, 19)
        Me.optRegion3.Name = "optRegion3"
        Me.optRegion3.Size = New System.Drawing.Size(89, 17)
        Me.optRegion3.TabIndex = 24
        Me.optRegion3.TabStop = True
        Me.optRegion3.Text = "ITU Region 3"
        Me.optRegion3.UseVisualStyleBackColor = True
        '
        'optRegion2
        '
        Me.optRegion2.AutoSize = True
        Me.optRegion2.Location = New System.Drawing.Point(139, 19)
        Me.optRegion2.Name = "optRegion2"
        Me.optRegion2.Size = New System.Drawing.Size(89, 17)
        Me.optRegion2.TabIndex = 23
        Me.optRegion2.TabStop = True
        Me.optRegion2.Text = "ITU Region 2"
        Me.optRegion2.UseVisualStyleBackColor = True
        '
        'optRegion1
        '
        Me.optRegion1.AutoSize = True
        Me.optRegion1.Location = New System.Drawing.Point(18, 19)
        Me.optRegion1.Name = "optRegion1"
        Me.optRegion1.Size = New System.Drawing.Size(89, 17)
        Me.optRegion1.TabIndex = 22
        Me.optRegion1.TabStop = True
        Me.optRegion1.Text = "ITU Region 1"
        Me.optRegion1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.udPower)
        Me.GroupBox1.Location = New System.Drawing.Point(386, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(100, 54)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Set Power Level"
        '
        'udPower
        '
        Me.udPower.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udPower.Location = New System.Drawing.Point(24, 21)
        Me.udPower.Name = "udPower"
        Me.udPower.Size = New System.Drawing.Size(53, 22)
        Me.udPower.TabIndex = 23
        Me.udPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udPower.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.udPoints)
        Me.GroupBox2.Location = New System.Drawing.Point(256, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(124, 54)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Set Number of Points"
        '
        'udPoints
        '
        Me.udPoints.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udPoints.Location = New System.Drawing.Point(36, 21)
        Me.udPoints.Maximum = New Decimal(New Integer() {49, 0, 0, 0})
        Me.udPoints.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udPoints.Name = "udPoints"
        Me.udPoints.Size = New System.Drawing.Size(53, 22)
        Me.udPoints.TabIndex = 23
        Me.udPoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udPoints.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(400, 69)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 26)
        Me.btnOK.TabIndex = 24
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(400, 97)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 26)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(497, 131)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpRegion)
        Me.Controls.Add(Me.grpCOMport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SWR Plotter Setup Form"
        Me.grpCOMport.ResumeLayout(False)
        Me.grpCOMport.PerformLayout()
        CType(Me.udTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRegion.ResumeLayout(False)
        Me.grpRegion.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.udPower, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.udPoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboCOMport As System.Windows.Forms.ComboBox
    Friend WithEvents grpCOMport As System.Windows.Forms.GroupBox
    Friend WithEvents grpRegion As System.Windows.Forms.GroupBox
    Friend WithEvents optRegion3 As System.Windows.Forms.RadioButton
    Friend WithEvents optRegion2 As System.Windows.Forms.RadioButton
    Friend WithEvents optRegion1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents udPower As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents udPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents udTimeout As System.Windows.Forms.NumericUpDown
End Class
