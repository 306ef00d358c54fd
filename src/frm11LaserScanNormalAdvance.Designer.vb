<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm11LaserScanNormalAdvance
    Inherits System.Windows.Forms.Form

    'Form replaces Dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm11LaserScanNormalAdvance))
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF1 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnF3 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbGainMode_Auto = New System.Windows.Forms.RadioButton
        Me.rbGainMode_3 = New System.Windows.Forms.RadioButton
        Me.rbGainMode_2 = New System.Windows.Forms.RadioButton
        Me.rbGainMode_1 = New System.Windows.Forms.RadioButton
        Me.rbGainMode_0 = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbDecodeLevel_STEADY = New System.Windows.Forms.RadioButton
        Me.rbDecodeLevel_HIGH = New System.Windows.Forms.RadioButton
        Me.rbDecodeLevel_STD = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.ForeColor = System.Drawing.Color.Black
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
        'btnF1
        '
        resources.ApplyResources(Me.btnF1, "btnF1")
        Me.btnF1.BackColor = System.Drawing.Color.Red
        Me.btnF1.ForeColor = System.Drawing.Color.White
        Me.btnF1.Name = "btnF1"
        Me.btnF1.TabStop = False
        Me.btnF1.Tag = "resize"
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Blue
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Name = "Label6"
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
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.rbGainMode_Auto)
        Me.Panel1.Controls.Add(Me.rbGainMode_3)
        Me.Panel1.Controls.Add(Me.rbGainMode_2)
        Me.Panel1.Controls.Add(Me.rbGainMode_1)
        Me.Panel1.Controls.Add(Me.rbGainMode_0)
        Me.Panel1.Name = "Panel1"
        '
        'rbGainMode_Auto
        '
        resources.ApplyResources(Me.rbGainMode_Auto, "rbGainMode_Auto")
        Me.rbGainMode_Auto.Name = "rbGainMode_Auto"
        Me.rbGainMode_Auto.TabStop = False
        '
        'rbGainMode_3
        '
        resources.ApplyResources(Me.rbGainMode_3, "rbGainMode_3")
        Me.rbGainMode_3.Name = "rbGainMode_3"
        Me.rbGainMode_3.TabStop = False
        '
        'rbGainMode_2
        '
        resources.ApplyResources(Me.rbGainMode_2, "rbGainMode_2")
        Me.rbGainMode_2.Name = "rbGainMode_2"
        Me.rbGainMode_2.TabStop = False
        '
        'rbGainMode_1
        '
        resources.ApplyResources(Me.rbGainMode_1, "rbGainMode_1")
        Me.rbGainMode_1.Name = "rbGainMode_1"
        Me.rbGainMode_1.TabStop = False
        '
        'rbGainMode_0
        '
        resources.ApplyResources(Me.rbGainMode_0, "rbGainMode_0")
        Me.rbGainMode_0.Checked = True
        Me.rbGainMode_0.Name = "rbGainMode_0"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.rbDecodeLevel_STEADY)
        Me.Panel2.Controls.Add(Me.rbDecodeLevel_HIGH)
        Me.Panel2.Controls.Add(Me.rbDecodeLevel_STD)
        Me.Panel2.Name = "Panel2"
        '
        'rbDecodeLevel_STEADY
        '
        resources.ApplyResources(Me.rbDecodeLevel_STEADY, "rbDecodeLevel_STEADY")
        Me.rbDecodeLevel_STEADY.Name = "rbDecodeLevel_STEADY"
        Me.rbDecodeLevel_STEADY.TabStop = False
        '
        'rbDecodeLevel_HIGH
        '
        resources.ApplyResources(Me.rbDecodeLevel_HIGH, "rbDecodeLevel_HIGH")
        Me.rbDecodeLevel_HIGH.Name = "rbDecodeLevel_HIGH"
        Me.rbDecodeLevel_HIGH.TabStop = False
        '
        'rbDecodeLevel_STD
        '
        resources.ApplyResources(Me.rbDecodeLevel_STD, "rbDecodeLevel_STD")
        Me.rbDecodeLevel_STD.Checked = True
        Me.rbDecodeLevel_STD.Name = "rbDecodeLevel_STD"
        '
        'frm11LaserScanNormalAdvance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.Label9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm11LaserScanNormalAdvance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbGainMode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGainMode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGainMode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbGainMode_Auto As System.Windows.Forms.RadioButton
    Friend WithEvents rbGainMode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDecodeLevel_STEADY As System.Windows.Forms.RadioButton
    Friend WithEvents rbDecodeLevel_HIGH As System.Windows.Forms.RadioButton
    Friend WithEvents rbDecodeLevel_STD As System.Windows.Forms.RadioButton
End Class
