' Drives a laser barcode reader: on load it configures the reader through Calib.OBReadLibNet,
' opens it against the foreground window handle and starts a background thread. That thread blocks
' on the named system event "OBRScanningEvent" and marshals each signal to the UI thread, where
' SetText reads the buffered barcode, shows its text, symbology name and digit count, then clears
' the buffer. Every settings change (scan method, swing angle, advanced dialog) is made between an
' OBRClose and an OBROpen. Closing the form closes the reader, ends the event wait, zeroes HWND
' and aborts the thread.
Imports Calib

Public Class frm10LaserScanNormal

    ''' <summary>
    ''' Window handle passed to every OBROpen; set to zero on close so that a late SetText call
    ''' skips the reader.
    ''' </summary>
    Private HWND As IntPtr
    Private thread As Threading.Thread
    Private iRet As Integer
    ''' <summary>
    ''' Platform code from CBGetPlatform; only 0 gets full-screen sizing, full-screen on activation
    ''' and screen restore on close, while 1 does nothing extra.
    ''' </summary>
    Private m_PlatForm As Integer

    Public Delegate Sub SetLabelText()

    Private Sub frm10LaserScanNormal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CBaseCommon.CBSetBaseFont(7, "Tahoma")
        CBaseCommon.CBRecalcLayout(Me)
        CBaseCommon.CBSetCtrlFontSize(Label9, 10)
        CBaseCommon.CBSetCtrlFontSize(tbBarcode, 8)

        Me.Top = 0
        Me.Left = 0

        m_PlatForm = CBaseCommon.CBGetPlatform

        Select Case (m_PlatForm)
            Case 1
            Case 0
                Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
                btnF1.Top = Me.Height - btnF1.Height
                btnF2.Top = btnF1.Top
                btnF3.Top = btnF1.Top
                btnF4.Top = btnF1.Top
        End Select

        tbBarcode.Text = ""
        lblType.Text = ""
        lblDigit.Text = ""

        ' Ensures the reader is closed before the settings below are made, matching the close,
        ' set, open order used everywhere else in this form.
        Calib.OBReadLibNet.Api.OBRClose()

        HWND = Common.GetForegroundWindow()

        ' If key &H103 is rejected with -2, &H100 is tried instead; no other result is checked.
        iRet = Calib.OBReadLibNet.Api.OBRSetScanningKey(&H103)
        If (iRet = -2) Then
            iRet = Calib.OBReadLibNet.Api.OBRSetScanningKey(&H100)
        End If
        iRet = Calib.OBReadLibNet.Api.OBRSetScanningCode(&H1FFFF)
        iRet = Calib.OBReadLibNet.Api.OBRSetMSIOption(0, 1, &H39, 0, 0)
        iRet = Calib.OBReadLibNet.Api.OBRSetBuffType(0)
        ' The start thread relies on this setting, since it waits on the named scanning event
        ' rather than polling the reader.
        iRet = Calib.OBReadLibNet.Api.OBRSetScanningNotification(2, IntPtr.Zero) 'SCAN_EVENT_ENABLE
        iRet = Calib.OBReadLibNet.Api.OBRSetScanningType(0)
        iRet = Calib.OBReadLibNet.Api.OBRSetScanningCounter(1)
        iRet = Calib.OBReadLibNet.Api.OBRSetSwingAngle(0)
        iRet = Calib.OBReadLibNet.Api.OBRSetFocus(0)
        iRet = Calib.OBReadLibNet.Api.OBRSetCheckCounter(3)

        ' When bLinear is set, the width controls are disabled, and the key handler also ignores
        ' the F3 key.
        If bLinear Then
            Label2.Enabled = False
            rbScanWidth1.Enabled = False
            rbScanWidth2.Enabled = False
            btnF3.Enabled = False
        End If

        'Check the model
        Dim ModelName As Integer
        Dim OSID As Integer
        Dim BuildNum As Integer

        Calib.SystemLibNet.Api.SysGetModelName(ModelName, OSID, BuildNum)

        ' Models 21 through 26 inclusive lose advanced options; both the F4 key and the F4 click
        ' check btnF4.Enabled, so the dialog cannot open on them.
        If ModelName >= 21 And ModelName <= 26 Then
            Label1.Visible = False
            btnF4.Text = ""
            btnF4.Enabled = False
        End If

        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
        ' If this changes Checked, rbScanMethod1_CheckedChanged runs immediately and closes, sets
        ' type 0 and reopens the reader before iRet is tested, so iRet may come from that reopen.
        rbScanMethod1.Checked = True
        If iRet = -63727 Then 'OBR_ERROR_NO_DEVICE
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String4, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If
        If iRet = -63739 Then 'OBR_ERROR_INVALID_HANDLE
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String5, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If
        ' Any failure returns before OBRClearBuff and thread creation, so no scans are ever
        ' displayed on this form.
        If iRet <> 0 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String6, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If

        iRet = Calib.OBReadLibNet.Api.OBRClearBuff()

        'Create a laser scan data thread
        thread = New Threading.Thread(AddressOf start)
        thread.Start()

    End Sub

    Private Sub SetText()
        ' Upper bound 1024 gives 1025 bytes; OBRGets fills it and reports the valid length in
        ' digits.
        Dim buffer(1024) As Byte
        Dim BuffLen As Integer
        Dim code As Integer
        Dim status As Byte
        Dim digits As Byte
        Dim i As Integer
        Dim text As String
        Dim iResult As Integer

        ' HWND is zero once the form has closed, so an event arriving during shutdown touches
        ' neither the reader nor the controls.
        If HWND <> IntPtr.Zero Then
            iResult = Calib.OBReadLibNet.Api.OBRGetStatus(BuffLen, status)

            ' A zero length means nothing was buffered; only the clear below runs.
            If BuffLen <> 0 Then
                iResult = Calib.OBReadLibNet.Api.OBRGets(buffer, code, digits)

                Dim valueAscii As System.Text.Encoding = System.Text.Encoding.GetEncoding("ascii")
                ' Only the first digits bytes are decoded, e.g. digits = 8 shows bytes 0 to 7 as
                ' ASCII; digits is a Byte, so at most 255.
                tbBarcode.Text = valueAscii.GetString(buffer, 0, digits)

                ' Linear search of the first 18 DecodeNum entries; the matching DecodeName is
                ' shown, or dashes if the code has no entry.
                text = "----------"
                For i = 0 To 17
                    If DecodeNum(i) = code Then
                        text = DecodeName(i)
                        Exit For
                    End If
                Next i

                lblType.Text = text
                lblDigit.Text = digits.ToString
            End If

            ' Cleared whether or not data was read, so each event starts from an empty buffer.
            Calib.OBReadLibNet.Api.OBRClearBuff()
        End If
    End Sub

    Private Sub start()
        While (True)
            ' Given -1 and nothing else to bound the wait; the Closed handler calls
            ' SysTerminateWaitEvent before aborting this thread.
            SystemLibNet.Api.SysWaitForEvent(IntPtr.Zero, "OBRScanningEvent", -1)
            ' SetText updates controls, so it must run on the UI thread; Invoke blocks this loop
            ' until it finishes, so reads never overlap.
            Me.Invoke(New SetLabelText(AddressOf SetText))
        End While
    End Sub


    Private Sub frm10LaserScanNormal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        Calib.OBReadLibNet.Api.OBRClose()
        Calib.SystemLibNet.Api.SysTerminateWaitEvent()
        HWND = System.IntPtr.Zero
        tbBarcode.Text = ""
        lblType.Text = ""
        lblDigit.Text = ""

        ' Thread is Nothing when Load returned early on an open error.
        If thread IsNot Nothing Then
            thread.Abort()
        End If
        Select Case (m_PlatForm)
            Case 1
            Case 0
                'Restore screen
                gsRestoreScreen(Me.Handle)
        End Select


    End Sub

    Private Sub btnF1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Me.Close()
    End Sub

    Private Sub frm10LaserScanNormal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, tbBarcode.KeyDown, rbScanWidth1.KeyDown, rbScanWidth2.KeyDown, rbScanMethod2.KeyDown, rbScanMethod1.KeyDown, btnF3.KeyDown, btnF4.KeyDown, btnF2.KeyDown, btnF1.KeyDown
        ' KeyValue 1 to 4 map to the F1 to F4 actions; the same handler is wired to every control
        ' so the keys work whichever one has focus.
        If e.KeyValue = 1 Then
            ' Close
            Me.Close()
        ElseIf e.KeyValue = 2 Then
            ' Change Scan Method
            ChangeScanMethod()
        ElseIf (e.KeyValue = 3) And (Not bLinear) Then
            ' Change Scan Width
            ChangeScanWidth()
        ElseIf e.KeyValue = 4 Then
            ' Advance Options
            If btnF4.Enabled = True Then
                ' Gain and decode level are read into shared Common fields with the reader closed,
                ' then the dialog is shown modally; the reader is reopened only after ShowDialog
                ' returns.
                Calib.OBReadLibNet.Api.OBRClose()
                iRet = Calib.OBReadLibNet.Api.OBRGetGainControl(Common.iGainMode)
                iRet = Calib.OBReadLibNet.Api.OBRGetDecodeLevel(Common.iDecodeLevel)

                Common.frmLaserScanNormalAdvance = New frm11LaserScanNormalAdvance
                Common.frmLaserScanNormalAdvance.ShowDialog()

                iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every Checked change, including when it is cleared because the other button was
    ''' chosen, so a switch may close and reopen the reader more than once.
    ''' </summary>
    Private Sub rbScanMethod1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbScanMethod1.CheckedChanged

        Calib.OBReadLibNet.Api.OBRClose()
        Calib.OBReadLibNet.Api.OBRSetScanningType(0)
        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)

    End Sub

    Private Sub rbScanMethod2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbScanMethod2.CheckedChanged
        Calib.OBReadLibNet.Api.OBRClose()
        Calib.OBReadLibNet.Api.OBRSetScanningType(1)
        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    Private Sub rbScanWidth1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbScanWidth1.CheckedChanged
        Calib.OBReadLibNet.Api.OBRClose()
        Calib.OBReadLibNet.Api.OBRSetSwingAngle(0)
        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    Private Sub rbScanWidth2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbScanWidth2.CheckedChanged
        Calib.OBReadLibNet.Api.OBRClose()
        Calib.OBReadLibNet.Api.OBRSetSwingAngle(3)
        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    Private Sub btnF2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF2.Click
        ChangeScanMethod()
    End Sub

    ''' <summary>
    ''' Toggles between types 0 and 1 based on the reader's current value; setting Checked also
    ''' fires that button's handler, which repeats the close, set, open sequence with the same type.
    ''' Any other type is left unchanged and the reader is just reopened.
    ''' </summary>
    Private Sub ChangeScanMethod()
        Calib.OBReadLibNet.Api.OBRClose()
        Dim scan_type As Byte
        Calib.OBReadLibNet.Api.OBRGetScanningType(scan_type)

        Select Case (scan_type)
            Case 0
                iRet = Calib.OBReadLibNet.Api.OBRSetScanningType(1)
                rbScanMethod2.Checked = True
            Case 1
                iRet = Calib.OBReadLibNet.Api.OBRSetScanningType(0)
                rbScanMethod1.Checked = True
        End Select
        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    Private Sub btnF3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF3.Click
        ChangeScanWidth()
    End Sub

    ''' <summary>
    ''' Same toggle pattern for swing angle, between 0 and 3; any other angle is left as is.
    ''' </summary>
    Private Sub ChangeScanWidth()
        Calib.OBReadLibNet.Api.OBRClose()
        Dim width As Integer
        iRet = Calib.OBReadLibNet.Api.OBRGetSwingAngle(width)

        Select Case (width)
            Case 0
                iRet = Calib.OBReadLibNet.Api.OBRSetSwingAngle(3)
                rbScanWidth2.Checked = True
            Case 3
                iRet = Calib.OBReadLibNet.Api.OBRSetSwingAngle(0)
                rbScanWidth1.Checked = True
        End Select
        iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    ''' <summary>
    ''' Runs on each activation and pairs with Deactivate, which resets the function keys, so they
    ''' are set again whenever the form regains focus.
    ''' </summary>
    Private Sub frm10LaserScanNormal_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Select Case (m_PlatForm)
            Case 1
            Case 0
                'Full screen
                gsFullScreen(Me.Handle)
        End Select

        FunctionKeySet()
    End Sub

    ''' <summary>
    ''' Same sequence as the F4 key path, so the button and the key behave identically.
    ''' </summary>
    Private Sub btnF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF4.Click
        ' Advance Options
        If btnF4.Enabled = True Then
            Calib.OBReadLibNet.Api.OBRClose()
            iRet = Calib.OBReadLibNet.Api.OBRGetGainControl(Common.iGainMode)
            iRet = Calib.OBReadLibNet.Api.OBRGetDecodeLevel(Common.iDecodeLevel)

            Common.frmLaserScanNormalAdvance = New frm11LaserScanNormalAdvance
            Common.frmLaserScanNormalAdvance.ShowDialog()

            iRet = Calib.OBReadLibNet.Api.OBROpen(HWND, 0)
        End If
    End Sub

    Private Sub frm10LaserScanNormal_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FunctionKeyReset()
    End Sub

End Class
