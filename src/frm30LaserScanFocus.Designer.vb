<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm30LaserScanFocus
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm30LaserScanFocus))
        Me.tbBarcode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbFocus2 = New System.Windows.Forms.RadioButton()
        Me.rbFocus1 = New System.Windows.Forms.RadioButton()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblDigit = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnF4 = New System.Windows.Forms.Button()
        Me.btnF3 = New System.Windows.Forms.Button()
        Me.btnF2 = New System.Windows.Forms.Button()
        Me.btnF1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tbBarcode
        '
        resources.ApplyResources(Me.tbBarcode, "tbBarcode")
        Me.tbBarcode.BackColor = System.Drawing.Color.White
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.ReadOnly = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'rbFocus2
        '
        resources.ApplyResources(Me.rbFocus2, "rbFocus2")
        Me.rbFocus2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbFocus2.Name = "rbFocus2"
        Me.rbFocus2.TabStop = False
        '
        'rbFocus1
        '
        resources.ApplyResources(Me.rbFocus1, "rbFocus1")
        Me.rbFocus1.Checked = True
        Me.rbFocus1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbFocus1.Name = "rbFocus1"
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.BackColor = System.Drawing.Color.White
        Me.lblType.Name = "lblType"
        '
        'lblDigit
        '
        resources.ApplyResources(Me.lblDigit, "lblDigit")
        Me.lblDigit.BackColor = System.Drawing.Color.White
        Me.lblDigit.Name = "lblDigit"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Name = "Label7"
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
        'frm30LaserScanFocus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.tbBarcode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rbFocus2)
        Me.Controls.Add(Me.rbFocus1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblDigit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm30LaserScanFocus"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbBarcode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbFocus2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFocus1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblDigit As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
End Class
