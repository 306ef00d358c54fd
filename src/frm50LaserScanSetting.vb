' Lets the user set the scan beep volume and turn vibration on or off. On load the form lays
' itself out, and when the platform code is 0 it fills the screen with the F buttons along the
' bottom. It also checks the radio buttons that match iVolume and iVibrator. Each radio button
' writes its value to the device when its checked state changes. F2 and F3, pressed as buttons or
' as key values 2 and 3, step through the current device value and then check the matching radio
' button.
Imports Calib.OBReadLibNet.Api
Imports Calib.SystemLibNet.Api

Public Class frm50LaserScanSetting
    ''' <summary>
    ''' The platform code is read once at load. Only 0 triggers the full-screen layout, the screen
    ''' switching on activation and the restore on close. A value of 1 keeps the default layout.
    ''' </summary>
    Private m_PlatForm As Integer
    Private Sub frm50LaserScanSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CBSetBaseFont(7, "Tahoma")
        CBRecalcLayout(Me)
        CBSetCtrlFontSize(Label1, 10)
        Me.Top = 0
        Me.Left = 0
        m_PlatForm = CBGetPlatform()
        Select Case m_PlatForm
            Case 1
            Case 0
                ' All four F buttons take btnF1's top, so the row sits flush against the bottom
                ' edge.
                Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
                btnF1.Top = Me.Height - btnF1.Height
                btnF2.Top = btnF1.Top
                btnF3.Top = btnF1.Top
                btnF4.Top = btnF1.Top

        End Select

        ' Checking a radio button here raises its CheckedChanged handler, so loading the form also
        ' writes these values back to the device. A volume outside 1 to 3, or a vibrator value
        ' outside 0 to 1, leaves that group with no button checked.
        Select Case iVolume
            Case Is = 3 'Loud
                rbScanVolume_Loud.Checked = True
            Case Is = 2 'Medium
                rbScanVolume_Medium.Checked = True
            Case Is = 1 'Soft
                rbScanVolume_Soft.Checked = True
        End Select
        Select Case iVibrator
            Case Is = 0
                rbVibration_Disable.Checked = True
            Case Is = 1
                rbVibration_Enable.Checked = True
        End Select
    End Sub

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form and every control share this handler, so key values 1, 2 and 3 act like F1, F2 and
    ''' F3 whichever control has focus.
    ''' </summary>
    Private Sub frm50LaserScanSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, btnF1.KeyDown, btnF2.KeyDown, btnF3.KeyDown, btnF4.KeyDown, rbScanVolume_Soft.KeyDown, rbScanVolume_Medium.KeyDown, rbScanVolume_Loud.KeyDown, rbVibration_Disable.KeyDown, rbVibration_Enable.KeyDown

        If e.KeyValue = 1 Then
            Me.Close()
        End If
        If e.KeyValue = 2 Then
            ChangeScanningVolume()
        End If
        If e.KeyValue = 3 Then
            ChangeVibration()
        End If

    End Sub

    Private Sub frm50LaserScanSetting_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Select Case m_PlatForm
            Case 1
            Case 0
                ' This undoes the gsFullScreen call made in Activated and uses the same platform
                ' check.
                Call gsRestoreScreen(Me.Handle)
        End Select
        Me.Close()

    End Sub

    Private Sub rbScanVolume_Loud_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbScanVolume_Loud.CheckedChanged
        ' Every volume call in this form passes 3 as its first argument; the second argument is
        ' the level, 3 loud, 2 medium and 1 soft.
        SysSetBuzzerVolume(3, 3)
    End Sub

    Private Sub rbScanVolume_Medium_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbScanVolume_Medium.CheckedChanged
        SysSetBuzzerVolume(3, 2)
    End Sub

    Private Sub rbScanVolume_Soft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbScanVolume_Soft.CheckedChanged
        SysSetBuzzerVolume(3, 1)
    End Sub

    Private Sub rbVibration_Enable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVibration_Enable.CheckedChanged
        OBRSetVibrator(1)
    End Sub

    Private Sub rbVibration_Disable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVibration_Disable.CheckedChanged
        OBRSetVibrator(0)
    End Sub

    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        ChangeScanningVolume()
    End Sub
    Private Sub ChangeScanningVolume()
        ' The level steps down and wraps around: 3 becomes 2, 2 becomes 1, and 1 becomes 3. Any
        ' other reading changes nothing.
        Select Case SysGetBuzzerVolume(3)
            Case Is = 3 'Loud
                SysSetBuzzerVolume(3, 2)
                rbScanVolume_Medium.Checked = True
            Case Is = 2 'Medium
                SysSetBuzzerVolume(3, 1)
                rbScanVolume_Soft.Checked = True
            Case Is = 1 'Soft
                SysSetBuzzerVolume(3, 3)
                rbScanVolume_Loud.Checked = True
        End Select
    End Sub

    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        ChangeVibration()
    End Sub

    Private Sub ChangeVibration()
        Dim iVibratorState As Integer
        ' The current state is returned through the argument. A 0 becomes 1 and a 1 becomes 0; any
        ' other value leaves the vibrator and the buttons unchanged.
        OBRGetVibrator(iVibratorState)
        Select Case iVibratorState
            Case Is = 0 'Disabled
                OBRSetVibrator(1)
                rbVibration_Enable.Checked = True
            Case Is = 1 'Enabled
                OBRSetVibrator(0)
                rbVibration_Disable.Checked = True
        End Select
    End Sub

    Private Sub frm50LaserScanSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_PlatForm = 0 Then
            Call gsFullScreen(Me.Handle)
        End If
        ' The function keys are set on every activation and reset on every deactivation.
        FunctionKeySet()
    End Sub

    Private Sub frm50LaserScanSetting_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FunctionKeyReset()
    End Sub
End Class
