<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm50LaserScanSetting
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm50LaserScanSetting))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnF3 = New System.Windows.Forms.Button()
        Me.btnF4 = New System.Windows.Forms.Button()
        Me.btnF2 = New System.Windows.Forms.Button()
        Me.btnF1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbScanVolume_Soft = New System.Windows.Forms.RadioButton()
        Me.rbScanVolume_Medium = New System.Windows.Forms.RadioButton()
        Me.rbScanVolume_Loud = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rbVibration_Disable = New System.Windows.Forms.RadioButton()
        Me.rbVibration_Enable = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        'btnF4
        '
        Me.btnF4.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.btnF4, "btnF4")
        Me.btnF4.ForeColor = System.Drawing.Color.White
        Me.btnF4.Name = "btnF4"
        Me.btnF4.TabStop = False
        Me.btnF4.Tag = "resize"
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
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Blue
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbScanVolume_Soft)
        Me.Panel1.Controls.Add(Me.rbScanVolume_Medium)
        Me.Panel1.Controls.Add(Me.rbScanVolume_Loud)
        Me.Panel1.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rbScanVolume_Soft
        '
        resources.ApplyResources(Me.rbScanVolume_Soft, "rbScanVolume_Soft")
        Me.rbScanVolume_Soft.Name = "rbScanVolume_Soft"
        '
        'rbScanVolume_Medium
        '
        resources.ApplyResources(Me.rbScanVolume_Medium, "rbScanVolume_Medium")
        Me.rbScanVolume_Medium.Name = "rbScanVolume_Medium"
        '
        'rbScanVolume_Loud
        '
        resources.ApplyResources(Me.rbScanVolume_Loud, "rbScanVolume_Loud")
        Me.rbScanVolume_Loud.Name = "rbScanVolume_Loud"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbVibration_Disable)
        Me.Panel3.Controls.Add(Me.rbVibration_Enable)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'rbVibration_Disable
        '
        resources.ApplyResources(Me.rbVibration_Disable, "rbVibration_Disable")
        Me.rbVibration_Disable.Name = "rbVibration_Disable"
        '
        'rbVibration_Enable
        '
        resources.ApplyResources(Me.rbVibration_Enable, "rbVibration_Enable")
        Me.rbVibration_Enable.Name = "rbVibration_Enable"
        '
        'frm50LaserScanSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm50LaserScanSetting"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rbScanVolume_Soft As System.Windows.Forms.RadioButton
    Friend WithEvents rbScanVolume_Medium As System.Windows.Forms.RadioButton
    Friend WithEvents rbScanVolume_Loud As System.Windows.Forms.RadioButton
    Friend WithEvents rbVibration_Disable As System.Windows.Forms.RadioButton
    Friend WithEvents rbVibration_Enable As System.Windows.Forms.RadioButton
End Class
