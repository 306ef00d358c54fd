' Drives a laser barcode reader through OBReadLibNet and shows each scan on screen. On load the
' form configures the reader, opens it against the foreground window and starts a background
' thread that waits on a named scanning event. Each time that event fires, the thread hands
' control to the UI thread, where SetText reads the scan, shows its text, code name and digit
' count, and clears the reader buffer. Every focus change follows the same order as load: close
' the reader, set the focus, reopen it.
Imports System
Imports System.Threading
Imports System.Text
Imports Calib

Public Class frm30LaserScanFocus

    ''' <summary>
    ''' Set once in Load and passed to every OBROpen. SetText reads only while it is non-zero, and
    ''' Closed sets it to zero.
    ''' </summary>
    Private HWND As IntPtr
    Private thread As Thread

    Private iRet As Integer

    ''' <summary>
    ''' Value from CBGetPlatform. 0 selects full-screen sizing, gsFullScreen on activation and
    ''' gsRestoreScreen on close.
    ''' </summary>
    Private m_PlatForm As Integer

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        OBReadLibNet.Api.OBRClose()
        Me.Close()
    End Sub

    Private Sub frm30LaserScanFocus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CBaseCommon.CBSetBaseFont(7, "Tahoma")
        CBaseCommon.CBRecalcLayout(Me)
        CBaseCommon.CBSetCtrlFontSize(Me.Label9, 10)
        CBaseCommon.CBSetCtrlFontSize(Me.tbBarcode, 8)

        Me.Top = 0
        Me.Left = 0

        m_PlatForm = CBaseCommon.CBGetPlatform()

        ' On platform 0 the form fills the primary screen, and the four function buttons move to
        ' its bottom edge.
        If (m_PlatForm = 0) Then
            Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)

            btnF1.Top = Me.Height - btnF1.Height
            btnF2.Top = btnF1.Top
            btnF3.Top = btnF1.Top
            btnF4.Top = btnF1.Top
        End If

        Me.tbBarcode.Text = ""
        Me.lblType.Text = ""
        Me.lblDigit.Text = ""

        ' Closing first means the settings below are applied while the reader is not open.
        OBReadLibNet.Api.OBRClose()

        HWND = Common.GetForegroundWindow()

        ' A return of -2 for the first key value makes the code retry with a second value.
        iRet = OBReadLibNet.Api.OBRSetScanningKey(259)
        If (iRet = -2) Then
            iRet = OBReadLibNet.Api.OBRSetScanningKey(256)
        End If

        ' Each setter's result is stored in iRet and then overwritten by the next call. Only the
        ' OBROpen result is tested.
        iRet = OBReadLibNet.Api.OBRSetScanningCode(131071)

        iRet = OBReadLibNet.Api.OBRSetMSIOption(0, 1, 57, 0, 0)
        iRet = OBReadLibNet.Api.OBRSetBuffType(0)
        iRet = OBReadLibNet.Api.OBRSetScanningNotification(2, System.IntPtr.Zero)
        iRet = OBReadLibNet.Api.OBRSetScanningType(0)
        iRet = OBReadLibNet.Api.OBRSetScanningCounter(1)
        iRet = OBReadLibNet.Api.OBRSetSwingAngle(0)
        iRet = OBReadLibNet.Api.OBRSetCheckCounter(3)

        ' Starting focus 1 is the same value the rbFocus1 handler sets.
        OBReadLibNet.Api.OBRSetFocus(1)

        ' Any non-zero return shows the same message and leaves before the buffer is cleared and
        ' the thread is started, so no scans are displayed.
        iRet = OBReadLibNet.Api.OBROpen(HWND, 0)
        If (iRet = -63727) Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String6, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Exit Sub
        ElseIf (iRet = -63739) Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String6, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Exit Sub
        ElseIf (iRet <> 0) Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String6, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Exit Sub
        End If

        iRet = OBReadLibNet.Api.OBRClearBuff()

        thread = New Thread(AddressOf start)
        thread.Start()

    End Sub

    Delegate Sub SetLabelText()

    ''' <summary>
    ''' Runs on the UI thread through Invoke. OBRGetStatus puts the buffered length in blen, and
    ''' data is fetched only when blen is non-zero. The buffer is cleared whenever HWND is set, even
    ''' if nothing was read.
    ''' </summary>
    Private Sub SetText()
        Dim bret(1024) As Byte

        Dim bcode As Integer
        Dim bstatus As Byte
        Dim blen As Integer
        Dim bdigits As Byte
        Dim iRet As Integer

        Dim i As Integer

        If (HWND <> IntPtr.Zero) Then
            iRet = OBReadLibNet.Api.OBRGetStatus(blen, bstatus)
            If (blen <> 0) Then
                iRet = OBReadLibNet.Api.OBRGets(bret, bcode, bdigits)

                Dim encoding As Encoding = Encoding.GetEncoding("ascii")
                ' The byte returned as bdigits is the character count, so at most 255
                ' characters are shown; ASCII decoding turns bytes above 127 into '?'.
                Me.tbBarcode.Text = encoding.GetString(bret, 0, bdigits)

                ' Checks indices 0 to 17 of DecodeNum and takes the name at the first index whose
                ' value equals bcode. For example, if DecodeNum(3) equals bcode, the label shows
                ' DecodeName(3). With no match, the dashes remain.
                Dim bCodeName As String
                bCodeName = "----------"
                For i = 0 To 17
                    If (Common.DecodeNum(i) = bcode) Then
                        bCodeName = Common.DecodeName(i)
                        Exit For
                    End If
                Next i
                Me.lblType.Text = bCodeName
                Me.lblDigit.Text = bdigits.ToString()
            End If
            OBReadLibNet.Api.OBRClearBuff()
        End If
    End Sub

    ''' <summary>
    ''' Waits with no timeout (-1) on the named event. Invoke then runs SetText synchronously on the
    ''' UI thread before the loop waits again.
    ''' </summary>
    Private Sub start()
        While (True)
            SystemLibNet.Api.SysWaitForEvent(IntPtr.Zero, "OBRScanningEvent", -1)
            Me.Invoke(New SetLabelText(AddressOf SetText))
        End While
    End Sub

    ''' <summary>
    ''' HWND is set to zero before the thread is stopped, so any SetText call still pending reads
    ''' nothing.
    ''' </summary>
    Private Sub frm30LaserScanFocus_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        OBReadLibNet.Api.OBRClose()
        SystemLibNet.Api.SysTerminateWaitEvent()
        HWND = IntPtr.Zero

        tbBarcode.Text = ""
        lblType.Text = ""
        lblDigit.Text = ""

        If thread IsNot Nothing Then
            thread.Abort()
        End If

        If (m_PlatForm = 0) Then
            Common.gsRestoreScreen(Me.Handle)
        End If
    End Sub

    ''' <summary>
    ''' The same handler is attached to the form and to each listed control, so key value 1 closes
    ''' the form and key value 2 toggles focus whichever control has input.
    ''' </summary>
    Private Sub frm30LaserScanFocus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, btnF1.KeyDown, btnF3.KeyDown, btnF4.KeyDown, tbBarcode.KeyDown, rbFocus1.KeyDown, rbFocus2.KeyDown, btnF2.KeyDown

        If (e.KeyValue = 1) Then
            Me.Close()
        End If

        If (e.KeyValue = 2) Then
            ChangeScanFocus()
        End If

    End Sub

    ''' <summary>
    ''' A switch also unchecks the other button, so both handlers run, and each one closes and
    ''' reopens the reader.
    ''' </summary>
    Private Sub rbFocus1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFocus1.CheckedChanged

        OBReadLibNet.Api.OBRClose()

        OBReadLibNet.Api.OBRSetFocus(1)

        iRet = OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    Private Sub rbFocus2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFocus2.CheckedChanged

        OBReadLibNet.Api.OBRClose()

        OBReadLibNet.Api.OBRSetFocus(0)

        iRet = OBReadLibNet.Api.OBROpen(HWND, 0)
    End Sub

    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click

        ChangeScanFocus()

    End Sub

    ''' <summary>
    ''' Reads the current focus: 0 becomes 1 and checks rbFocus1, and 1 becomes 0 and checks
    ''' rbFocus2. Any other value leaves the focus unchanged but still reopens the reader. Setting
    ''' Checked also fires the radio handlers, which close and reopen the reader again.
    ''' </summary>
    Private Sub ChangeScanFocus()
        Dim scanFocus As Integer

        OBReadLibNet.Api.OBRClose()

        OBReadLibNet.Api.OBRGetFocus(scanFocus)

        Select Case (scanFocus)

            Case 0
                OBReadLibNet.Api.OBRSetFocus(1)
                rbFocus1.Checked = True

            Case 1
                OBReadLibNet.Api.OBRSetFocus(0)
                rbFocus2.Checked = True

        End Select

        iRet = OBReadLibNet.Api.OBROpen(HWND, 0)

    End Sub

    ''' <summary>
    ''' FunctionKeySet runs on every activation and FunctionKeyReset on every deactivation, so the
    ''' two always come in pairs.
    ''' </summary>
    Private Sub frm30LaserScanFocus_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If (m_PlatForm = 0) Then
            Common.gsFullScreen(Me.Handle)
        End If

        Common.FunctionKeySet()
    End Sub

    Private Sub frm30LaserScanFocus_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Common.FunctionKeyReset()
    End Sub

End Class
