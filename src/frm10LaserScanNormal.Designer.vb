<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm10LaserScanNormal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm10LaserScanNormal))
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbBarcode = New System.Windows.Forms.TextBox
        Me.rbScanMethod2 = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbScanWidth2 = New System.Windows.Forms.RadioButton
        Me.rbScanWidth1 = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbScanMethod1 = New System.Windows.Forms.RadioButton
        Me.lblType = New System.Windows.Forms.Label
        Me.lblDigit = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF3 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.btnF1 = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Yellow
        Me.Label1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tbBarcode
        '
        Me.tbBarcode.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.tbBarcode, "tbBarcode")
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.ReadOnly = True
        '
        'rbScanMethod2
        '
        resources.ApplyResources(Me.rbScanMethod2, "rbScanMethod2")
        Me.rbScanMethod2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbScanMethod2.Name = "rbScanMethod2"
        Me.rbScanMethod2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbScanWidth2)
        Me.Panel2.Controls.Add(Me.rbScanWidth1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'rbScanWidth2
        '
        resources.ApplyResources(Me.rbScanWidth2, "rbScanWidth2")
        Me.rbScanWidth2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbScanWidth2.Name = "rbScanWidth2"
        Me.rbScanWidth2.TabStop = False
        '
        'rbScanWidth1
        '
        Me.rbScanWidth1.Checked = True
        resources.ApplyResources(Me.rbScanWidth1, "rbScanWidth1")
        Me.rbScanWidth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbScanWidth1.Name = "rbScanWidth1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbScanMethod2)
        Me.Panel1.Controls.Add(Me.rbScanMethod1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rbScanMethod1
        '
        Me.rbScanMethod1.Checked = True
        resources.ApplyResources(Me.rbScanMethod1, "rbScanMethod1")
        Me.rbScanMethod1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbScanMethod1.Name = "rbScanMethod1"
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        '
        'lblDigit
        '
        Me.lblDigit.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblDigit, "lblDigit")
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
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'btnF4
        '
        Me.btnF4.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnF4, "btnF4")
        Me.btnF4.ForeColor = System.Drawing.Color.Black
        Me.btnF4.Name = "btnF4"
        Me.btnF4.TabStop = False
        Me.btnF4.Tag = "resize"
        '
        'btnF3
        '
        Me.btnF3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnF3, "btnF3")
        Me.btnF3.ForeColor = System.Drawing.Color.Black
        Me.btnF3.Name = "btnF3"
        Me.btnF3.TabStop = False
        Me.btnF3.Tag = "resize"
        '
        'btnF2
        '
        Me.btnF2.BackColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.btnF2, "btnF2")
        Me.btnF2.ForeColor = System.Drawing.Color.White
        Me.btnF2.Name = "btnF2"
        Me.btnF2.TabStop = False
        Me.btnF2.Tag = "resize"
        '
        'btnF1
        '
        Me.btnF1.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.btnF1, "btnF1")
        Me.btnF1.ForeColor = System.Drawing.Color.White
        Me.btnF1.Name = "btnF1"
        Me.btnF1.TabStop = False
        Me.btnF1.Tag = "resize"
        '
        'frm10LaserScanNormal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbBarcode)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblDigit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm10LaserScanNormal"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbBarcode As System.Windows.Forms.TextBox
    Friend WithEvents rbScanMethod2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbScanWidth2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbScanWidth1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbScanMethod1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblDigit As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
End Class
