' Main menu form for a barcode scan demo. Load checks for portrait orientation and a laser or
' linear module, opens and closes the reader driver as a probe, and sets the layout for the
' platform. It then registers user-defined keys and copies the buzzer volume, vibrator, gain and
' decode level into globals. Buttons and number keys 1 to 5 open the child scan and setting forms.
' Closed reverses the key, input-mode, mouse-emulation and screen changes, and writes the copied
' settings back only if Load got far enough to capture them.
Imports Calib.OBReadLibNet.Api
Imports Calib.SystemLibNet.Api

Public Class frm00LaserScanMain

#Region " Module-Level Variables"

    ''' <summary>
    ''' Platform code from CBGetPlatform, set partway through Load and 0 until then; Activated and
    ''' Closed branch on the same values 0 and 1 that Load uses.
    ''' </summary>
    Private m_PlatForm As Integer
    Private iRet As Integer
    ''' <summary>
    ''' Set only when Load found mouse emulation on and switched it off, so Closed switches it back
    ''' on in that case alone.
    ''' </summary>
    Private m_bMouseEmulateEnabled As Boolean = False
    ''' <summary>
    ''' True once Load has captured the settings, so Closed writes back only what was captured.
    ''' </summary>
    Private m_bSettingsCaptured As Boolean = False

#End Region

#Region " Common Event Handlers"

    ''' <summary>
    ''' On platform 0 full screen is re-applied each time the form returns to the front; Deactivate
    ''' resets the function keys and this handler sets them again after the one-second wait.
    ''' </summary>
    Private Sub frm00LaserScanMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_PlatForm = 0 Then
            gsFullScreen(Me.Handle)
        End If

        ' Re-pause RSM detection after returning from imager driver processing 
        System.Threading.Thread.Sleep(1000)
        FunctionKeySet()
    End Sub

    Private Sub frm00LaserScanMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CBPrintMoLog(MOLOG_EVENT_START, MOLOG_ATTR_INFO, MOLOG_EXEC_START, "[OBRDemo]", "", 0)

        Dim iOpenRet As Integer
        Dim sAppVersion As String = ""

        'Get the app version
        CBGetAppVersion(sAppVersion)
        Me.Label10.Text = "Ver. " + sAppVersion

        ' Set font size
        CBSetBaseFont(7, "Tahoma")

        ' Recalc layout for the chosen base font
        CBRecalcLayout(Me)

        ' Set font size directly 
        CBSetCtrlFontSize(Me.Label2, 10)

        ' Check if Landscape mode is enabled
        If Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height Then
            CBMessageBox(Me.Handle, "This program does not support Landscape mode. Program will be terminated.", "Error", MessageBoxButtons.OK, MessageBoxIcon.None)
            CBPrintMoLog(MOLOG_EVENT_ABORT, MOLOG_ATTR_ERROR, MOLOG_EXEC_ERROR, "[OBRDemo]", "This program does not support Landscape mode. Program will be terminated.", 0)
            ShowTaskbar()
            Me.Close()
            Return
        End If

        ' Check Laser Model
        Dim iModel As Integer = 0

        ' E2pRead fills iModel; 1 selects laser, 2 selects linear, and any other value leaves all
        ' four module flags False.
        E2pRead(106, 0, iModel, 2)

        If iModel = 1 Then '// Laser Module
            bLaser = True
            bCMOS = False
            bNFC = False
            bLinear = False
        ElseIf iModel = 2 Then '// Linear Module
            bLinear = True
            bCMOS = False
            bLaser = False
            bNFC = False
        Else
            bCMOS = False
            bLaser = False
            bNFC = False
            bLinear = False
        End If

        ' Check Module
        If Not bLaser And Not bLinear Then
            CBMessageBox(Me.Handle, My.Resources.String11, My.Resources.String10, MessageBoxButtons.OK, MessageBoxIcon.None)
            CBPrintMoLog(MOLOG_EVENT_ABORT, MOLOG_ATTR_ERROR, MOLOG_EXEC_ERROR, "[OBRDemo]", My.Resources.String11, 0)
            ShowTaskbar()
            Me.Close()
            Return
        End If

        Try

            ' The laser module is connected and opened. 
            iOpenRet = OBROpen(IntPtr.Zero, 0)

            If iOpenRet <> 0 Then
                Dim errMsg As String

                ' One specific return code gets its own resource message; every other nonzero code
                ' falls back to the generic one.
                If iOpenRet = -63741 Then
                    errMsg = My.Resources.String1
                Else
                    ' Unknown Error 
                    errMsg = My.Resources.String3
                End If

                CBMessageBox(Me.Handle, errMsg, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
                CBPrintMoLog(MOLOG_EVENT_ABORT, MOLOG_ATTR_ERROR, MOLOG_EXEC_ERROR, "[OBRDemo]", errMsg, 0)
                ' Show Taskbar
                ShowTaskbar()
                ' Close the imager driver
                OBRClose()
                Me.Close()
                Return

            End If

            OBRClose()

        Catch ex As Exception
            CBPrintMoLog(MOLOG_EVENT_ABORT, MOLOG_ATTR_ERROR, MOLOG_EXEC_ERROR, "[OBRDemo]", ex.ToString(), 0)
            ' Show Taskbar
            ShowTaskbar()
            ' Close the imager driver
            OBRClose()

            Me.Close()
            Return
        End Try


        ' Select position at top left
        Me.Top = 0
        Me.Left = 0

        '' Read Platform
        m_PlatForm = CBGetPlatform()

        ''// PDA2
        If (m_PlatForm = 1) Then

            HideTaskbar()

        ElseIf (m_PlatForm = 0) Then

            '// Set Size Full Screen
            Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)

            ''// Resize Bar on Bottom
            btnF1.Top = Me.Height - btnF1.Height
            Label7.Top = btnF1.Top
            Label8.Top = btnF1.Top
            Label9.Top = btnF1.Top

            ''// Align Model Version
            Label10.Top = Me.Height - btnF1.Height - Label10.Height

        End If

        ' Registers buffers for key codes 20 to 23 and 5; Closed deletes exactly these five codes,
        ' so a code added here must be deleted there too.
        SysSetNormalUserDefineKey(20, iUserDefineKeyBufF1)
        SysSetNormalUserDefineKey(21, iUserDefineKeyBufF2)
        SysSetNormalUserDefineKey(22, iUserDefineKeyBufF3)
        SysSetNormalUserDefineKey(23, iUserDefineKeyBufF4)
        SysSetNormalUserDefineKey(5, iUserDefineKeyBufEnter)

        SysSetUserDefineKeyState(True)

        ' Get Current Beeper Volume Level
        SysSetInputMode(1)

        ' Startup values are kept in globals so Closed can write them back; the return codes of
        ' the driver calls below go to iRet unchecked.
        gVolume = SysGetBuzzerVolume(3)


        iRet = OBRLoadConfigFile()

        'Set Default Enable/Disable 1D, 2D
        iRet = OBRSetDefaultSymbology()

        OBRGetVibrator(gVibrator)

        iRet = OBRGetGainControl(gGainMode)
        iRet = OBRGetDecodeLevel(gDecodeLevel)
        ' Set only after all four values are read, so an early abort leaves it False and Closed
        ' restores nothing it never captured.
        m_bSettingsCaptured = True


        ' Focus and challenge are unavailable on a linear module. The key handler blocks keys 3
        ' and 4 in the same case.
        If bLinear Then
            Me.bc03ScanFocus.Enabled = False
            Me.bc04ScanChallenge.Enabled = False

            Me.bc03ScanFocus.BackColor = Color.Black
            Me.bc04ScanChallenge.BackColor = Color.Black
        End If

        Dim iModelName, iPlatform, iVersion As Integer
        SysGetModelName(iModelName, iPlatform, iVersion)

        'Get Mouse Emulation state in the OS
        Dim iState As Integer
        ' Only model codes 23 and 24 are examined. Emulation is switched off only when the query
        ' returns -1 and reports state 1.
        If (iModelName >= 23 AndAlso iModelName <= 24) Then
            If SysGetEmulateMouseState(iState) = -1 Then
                If iState = 1 Then
                    SysSetEmulateMouseState(0)
                    m_bMouseEmulateEnabled = True

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-registers key code 5 with the second Enter buffer in place of the one Load set, then
    ''' re-enables user-defined keys; every path that opens a child form calls this first.
    ''' </summary>
    Private Sub enter_return()
        SysSetNormalUserDefineKey(5, iUserDefineKeyBufEnter2)
        SysSetUserDefineKeyState(True)
    End Sub
#End Region

#Region " Control Event Handlers"

#Region " Group: Barcode Reader Events"

    ''' <summary>
    ''' Each menu button repeats the steps of its number key in the KeyDown handler, so a change to
    ''' one must be mirrored in the other.
    ''' </summary>
    Private Sub bc01ScanBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc01ScanBarcode.Click
        enter_return()

        frmLaserScanNormal = New frm10LaserScanNormal
        frmLaserScanNormal.Show()
    End Sub

    Private Sub bc02ScanBarcodeCont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc02ScanBarcodeCont.Click
        enter_return()

        frmLaserScanCont = New frm20LaserScanCont
        frmLaserScanCont.Show()
    End Sub

    Private Sub bc03ScanFocus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc03ScanFocus.Click
        enter_return()

        frmLaserScanFocus = New frm30LaserScanFocus
        frmLaserScanFocus.Show()
    End Sub

    Private Sub bc04ScanChallenge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc04ScanChallenge.Click
        enter_return()

        frmLaserScanChallenge = New frm40LaserScanChallenge
        frmLaserScanChallenge.Show()
    End Sub

    Private Sub bc05ScanSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc05ScanSetting.Click
        enter_return()
        ' Current volume and vibrator are read into iVolume and iVibrator for the setting form,
        ' separate from the gVolume and gVibrator copies that Closed restores.
        iVolume = SysGetBuzzerVolume(3)
        OBRGetVibrator(iVibrator)

        frmLaserScanSetting = New frm50LaserScanSetting
        frmLaserScanSetting.Show()

    End Sub

#End Region

#End Region

#Region " Form Specific Event Handlers"

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Me.Close()
    End Sub

#End Region

#Region " Key Events"

    ''' <summary>
    ''' Also attached to every button, so the number keys work whichever button has focus.
    ''' </summary>
    Private Sub frm00LaserScanMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, bc05ScanSetting.KeyDown, btnF1.KeyDown, bc04ScanChallenge.KeyDown, bc03ScanFocus.KeyDown, bc02ScanBarcodeCont.KeyDown, bc01ScanBarcode.KeyDown
        ' Key value 1 is a separate If, so the number-key chain below is still evaluated after
        ' Close is requested.
        If (e.KeyValue = 1) Then
            Me.Close()
        End If

        If (e.KeyValue = Keys.D1) Then
            enter_return()

            frmLaserScanNormal = New frm10LaserScanNormal
            frmLaserScanNormal.Show()
        ElseIf (e.KeyValue = Keys.D2) Then
            enter_return()

            frmLaserScanCont = New frm20LaserScanCont
            frmLaserScanCont.Show()
        ElseIf ((e.KeyValue = Keys.D3) And Not bLinear) Then
            enter_return()

            frmLaserScanFocus = New frm30LaserScanFocus
            frmLaserScanFocus.Show()
        ElseIf ((e.KeyValue = Keys.D4) And Not bLinear) Then
            enter_return()

            frmLaserScanChallenge = New frm40LaserScanChallenge
            frmLaserScanChallenge.Show()
        ElseIf (e.KeyValue = Keys.D5) Then
            enter_return()
            iVolume = SysGetBuzzerVolume(3)
            OBRGetVibrator(iVibrator)

            frmLaserScanSetting = New frm50LaserScanSetting
            frmLaserScanSetting.Show()
        End If

    End Sub

#End Region

#Region " Form Closing Event"

    ''' <summary>
    ''' Undoes the Load changes in turn: mouse emulation, input mode, the five key registrations and
    ''' their enable state, the screen state for the platform, then the captured driver settings.
    ''' </summary>
    Private Sub frm00LaserScanMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If m_bMouseEmulateEnabled Then
            'Re-enable Mouse Emulation if it was disabled by the sample
            SysSetEmulateMouseState(1)
        End If

        ' Reset the input mode
        SysSetInputMode(0) ' Sets to Turbo Mode

        SysDeleteUserDefineKey(20)
        SysDeleteUserDefineKey(21)
        SysDeleteUserDefineKey(22)
        SysDeleteUserDefineKey(23)
        SysDeleteUserDefineKey(5)
        SysSetUserDefineKeyState(False)

        ' Show Taskbar
        If m_PlatForm = 1 Then
            ShowTaskbar()
        ElseIf m_PlatForm = 0 Then
            gsRestoreScreen(Me.Handle)
        End If

        If m_bSettingsCaptured Then
            SysSetBuzzerVolume(3, gVolume)
            OBRSetVibrator(gVibrator)

            iRet = OBRSetGainControl(gGainMode)
            iRet = OBRSetDecodeLevel(gDecodeLevel)
        End If

        CBPrintMoLog(MOLOG_EVENT_END, MOLOG_ATTR_INFO, MOLOG_EXEC_END, "[OBRDemo]", "Close button is clicked.", 0)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Pairs with Activated, which waits and then sets the function keys again when the form
    ''' regains focus.
    ''' </summary>
    Private Sub frm00LaserScanMain_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Reset Scan
        FunctionKeyReset()
    End Sub

#End Region

    ''' <summary>
    ''' Each button turns yellow on focus and back to white on losing it, which marks the current
    ''' item during key navigation.
    ''' </summary>
    Private Sub bc01ScanBarcode_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc01ScanBarcode.GotFocus
        bc01ScanBarcode.ForeColor = Color.Yellow
    End Sub

    Private Sub bc01ScanBarcode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc01ScanBarcode.LostFocus
        bc01ScanBarcode.ForeColor = Color.White
    End Sub

    Private Sub bc02ScanBarcodeCont_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc02ScanBarcodeCont.GotFocus
        bc02ScanBarcodeCont.ForeColor = Color.Yellow
    End Sub

    Private Sub bc02ScanBarcodeCont_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc02ScanBarcodeCont.LostFocus
        bc02ScanBarcodeCont.ForeColor = Color.White
    End Sub

    Private Sub bc03ScanFocus_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc03ScanFocus.GotFocus
        bc03ScanFocus.ForeColor = Color.Yellow
    End Sub
    Private Sub bc03ScanFocus_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc03ScanFocus.LostFocus
        bc03ScanFocus.ForeColor = Color.White
    End Sub

    Private Sub bc04ScanChallenge_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc04ScanChallenge.GotFocus
        bc04ScanChallenge.ForeColor = Color.Yellow
    End Sub
    Private Sub bc04ScanChallenge_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc04ScanChallenge.LostFocus
        bc04ScanChallenge.ForeColor = Color.White
    End Sub

    Private Sub bc05ScanSetting_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc05ScanSetting.GotFocus
        bc05ScanSetting.ForeColor = Color.Yellow
    End Sub

    Private Sub bc05ScanSetting_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bc05ScanSetting.LostFocus
        bc05ScanSetting.ForeColor = Color.White
    End Sub


    Private Sub btnF1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.GotFocus
        btnF1.ForeColor = Color.Yellow
    End Sub

    Private Sub btnF1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.LostFocus
        btnF1.ForeColor = Color.White
    End Sub

End Class
