<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm00LaserScanMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm00LaserScanMain))
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.bc05ScanSetting = New System.Windows.Forms.Button
        Me.btnF1 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.bc04ScanChallenge = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.bc03ScanFocus = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.bc02ScanBarcodeCont = New System.Windows.Forms.Button
        Me.bc01ScanBarcode = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Black
        Me.Label10.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'bc05ScanSetting
        '
        Me.bc05ScanSetting.BackColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.bc05ScanSetting, "bc05ScanSetting")
        Me.bc05ScanSetting.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.bc05ScanSetting.Name = "bc05ScanSetting"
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
        Me.Label6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'bc04ScanChallenge
        '
        Me.bc04ScanChallenge.BackColor = System.Drawing.SystemColors.WindowText
        Me.bc04ScanChallenge.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.bc04ScanChallenge, "bc04ScanChallenge")
        Me.bc04ScanChallenge.Name = "bc04ScanChallenge"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'bc03ScanFocus
        '
        Me.bc03ScanFocus.BackColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.bc03ScanFocus, "bc03ScanFocus")
        Me.bc03ScanFocus.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.bc03ScanFocus.Name = "bc03ScanFocus"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'bc02ScanBarcodeCont
        '
        Me.bc02ScanBarcodeCont.BackColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.bc02ScanBarcodeCont, "bc02ScanBarcodeCont")
        Me.bc02ScanBarcodeCont.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.bc02ScanBarcodeCont.Name = "bc02ScanBarcodeCont"
        '
        'bc01ScanBarcode
        '
        Me.bc01ScanBarcode.BackColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.bc01ScanBarcode, "bc01ScanBarcode")
        Me.bc01ScanBarcode.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.bc01ScanBarcode.Name = "bc01ScanBarcode"
        '
        'frm00LaserScanMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Black
        Me.ControlBox = False
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.bc05ScanSetting)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.bc04ScanChallenge)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.bc03ScanFocus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bc02ScanBarcodeCont)
        Me.Controls.Add(Me.bc01ScanBarcode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm00LaserScanMain"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents bc05ScanSetting As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents bc04ScanChallenge As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bc03ScanFocus As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bc02ScanBarcodeCont As System.Windows.Forms.Button
    Friend WithEvents bc01ScanBarcode As System.Windows.Forms.Button

End Class
