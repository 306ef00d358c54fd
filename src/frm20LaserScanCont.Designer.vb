<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm20LaserScanCont
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm20LaserScanCont))
        Me.lblBarcode5 = New System.Windows.Forms.Label
        Me.lblBarcode4 = New System.Windows.Forms.Label
        Me.lblBarcode3 = New System.Windows.Forms.Label
        Me.lblBarcode2 = New System.Windows.Forms.Label
        Me.lblBarcode1 = New System.Windows.Forms.Label
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF3 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.btnF1 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblBarcode5
        '
        resources.ApplyResources(Me.lblBarcode5, "lblBarcode5")
        Me.lblBarcode5.BackColor = System.Drawing.Color.White
        Me.lblBarcode5.Name = "lblBarcode5"
        '
        'lblBarcode4
        '
        resources.ApplyResources(Me.lblBarcode4, "lblBarcode4")
        Me.lblBarcode4.BackColor = System.Drawing.Color.White
        Me.lblBarcode4.Name = "lblBarcode4"
        '
        'lblBarcode3
        '
        resources.ApplyResources(Me.lblBarcode3, "lblBarcode3")
        Me.lblBarcode3.BackColor = System.Drawing.Color.White
        Me.lblBarcode3.Name = "lblBarcode3"
        '
        'lblBarcode2
        '
        resources.ApplyResources(Me.lblBarcode2, "lblBarcode2")
        Me.lblBarcode2.BackColor = System.Drawing.Color.White
        Me.lblBarcode2.Name = "lblBarcode2"
        '
        'lblBarcode1
        '
        resources.ApplyResources(Me.lblBarcode1, "lblBarcode1")
        Me.lblBarcode1.BackColor = System.Drawing.Color.White
        Me.lblBarcode1.Name = "lblBarcode1"
        '
        'btnF4
        '
        resources.ApplyResources(Me.btnF4, "btnF4")
        Me.btnF4.BackColor = System.Drawing.Color.Yellow
        Me.btnF4.ForeColor = System.Drawing.Color.White
        Me.btnF4.Name = "btnF4"
        Me.btnF4.TabStop = False
        Me.btnF4.Tag = "resize"
        '
        'btnF3
        '
        resources.ApplyResources(Me.btnF3, "btnF3")
        Me.btnF3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnF3.ForeColor = System.Drawing.Color.Black
        Me.btnF3.Name = "btnF3"
        Me.btnF3.TabStop = False
        Me.btnF3.Tag = "resize"
        '
        'btnF2
        '
        resources.ApplyResources(Me.btnF2, "btnF2")
        Me.btnF2.BackColor = System.Drawing.Color.Blue
        Me.btnF2.ForeColor = System.Drawing.Color.White
        Me.btnF2.Name = "btnF2"
        Me.btnF2.TabStop = False
        Me.btnF2.Tag = "resize"
        '
        'btnF1
        '
        resources.ApplyResources(Me.btnF1, "btnF1")
        Me.btnF1.BackColor = System.Drawing.Color.Red
        Me.btnF1.ForeColor = System.Drawing.Color.White
        Me.btnF1.Name = "btnF1"
        Me.btnF1.TabStop = False
        Me.btnF1.Tag = "resize"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'frm20LaserScanCont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBarcode5)
        Me.Controls.Add(Me.lblBarcode4)
        Me.Controls.Add(Me.lblBarcode3)
        Me.Controls.Add(Me.lblBarcode2)
        Me.Controls.Add(Me.lblBarcode1)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm20LaserScanCont"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblBarcode5 As System.Windows.Forms.Label
    Friend WithEvents lblBarcode4 As System.Windows.Forms.Label
    Friend WithEvents lblBarcode3 As System.Windows.Forms.Label
    Friend WithEvents lblBarcode2 As System.Windows.Forms.Label
    Friend WithEvents lblBarcode1 As System.Windows.Forms.Label
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
