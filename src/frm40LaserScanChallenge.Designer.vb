<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm40LaserScanChallenge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm40LaserScanChallenge))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnF4 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblScanCount = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblScanTime = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.btnF3 = New System.Windows.Forms.Button()
        Me.btnF2 = New System.Windows.Forms.Button()
        Me.btnF1 = New System.Windows.Forms.Button()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblDigit = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Blue
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Name = "Label6"
        '
        'lblScanCount
        '
        resources.ApplyResources(Me.lblScanCount, "lblScanCount")
        Me.lblScanCount.Name = "lblScanCount"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.lblScanTime)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblScanCount)
        Me.Panel1.Name = "Panel1"
        '
        'lblScanTime
        '
        resources.ApplyResources(Me.lblScanTime, "lblScanTime")
        Me.lblScanTime.Name = "lblScanTime"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Timer1
        '
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'lblBarcode
        '
        resources.ApplyResources(Me.lblBarcode, "lblBarcode")
        Me.lblBarcode.BackColor = System.Drawing.Color.White
        Me.lblBarcode.Name = "lblBarcode"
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
        'frm40LaserScanChallenge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblDigit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm40LaserScanChallenge"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblScanCount As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblScanTime As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblDigit As System.Windows.Forms.Label

End Class
