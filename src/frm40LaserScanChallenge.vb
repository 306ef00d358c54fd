' Runs a timed scan test: the form sets up and opens the scan engine, counts each barcode read
' during a trigger press and shows the elapsed time. Load applies the engine settings, opens it
' against the foreground window and starts a background thread. That thread waits for the scanning
' event and uses Invoke to run SetText on the UI thread, which reads the buffer and updates the
' labels and count. Trigger key presses start scanning and a 100 ms timer, which stops scanning
' after 10 seconds. Closed undoes the setup and clears HWND, which SetText checks before reading.
Imports Calib.OBReadLibNet
Imports System.Threading
Imports System.Text

Public Class frm40LaserScanChallenge
    ''' <summary>
    ''' Handle passed to OBROpen. Zero means the form has closed, and SetText then returns without
    ''' reading.
    ''' </summary>
    Private HWND As IntPtr
    Private scanThread As Thread
    Private scan_count As Integer
    Private iiVibrator As Integer
    ''' <summary>
    ''' t1 is the tick count at the trigger press, t2 the latest tick and t3 the elapsed
    ''' milliseconds, which Timer1_Tick computes.
    ''' </summary>
    Dim t1, t2, t3 As Integer
    Private m_PlatForm As Integer

    ''' <summary>
    ''' Used by start to marshal SetText onto the UI thread, since only that thread may change the
    ''' labels.
    ''' </summary>
    Public Delegate Sub SetLabelText()

    Private Sub frm40LaserScanChallenge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CBaseCommon.CBSetBaseFont(7, "Tahoma")
        CBaseCommon.CBRecalcLayout(Me)
        CBaseCommon.CBSetCtrlFontSize(Label9, 10)
        CBaseCommon.CBSetCtrlFontSize(lblScanCount, 18)
        Common.ImmSetOpenStatus(IntPtr.Zero, False)    'disable imm
        Dim iResult As Integer
        Me.Top = 0
        Me.Left = 0

        m_PlatForm = CBaseCommon.CBGetPlatform()
        ' The WM branch is empty. Only CE sizes the form to the full screen and moves the four
        ' buttons to its bottom edge.
        If m_PlatForm = Gateway.PlatForm.Platform_HT330_WM Then
        ElseIf m_PlatForm = Gateway.PlatForm.Platform_HT330_CE Then
            Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
            btnF1.Top = Me.Height - btnF1.Height
            btnF2.Top = btnF1.Top
            btnF3.Top = btnF1.Top
            btnF4.Top = btnF1.Top
        End If

        ' Closes any open session so that all the settings below are made before OBROpen reopens
        ' the engine.
        Api.OBRClose()
        HWND = Common.GetForegroundWindow()

        iResult = Api.OBRSetScanningKey(0)
        iResult = Api.OBRSetScanningCode(63)
        iResult = Api.OBRSetBuffType(0)

        iResult = Api.OBRSetScanningNotification(2, IntPtr.Zero)
        iResult = Api.OBRSetScanningType(1)

        iResult = Api.OBRSetScanningCounter(9)

        iResult = Api.OBRSetCheckCounter(1)

        iResult = Api.OBRSetFocus(0)

        ' Saves the current vibrator setting so frm40LaserScanChallenge_Closed can restore it.
        Api.OBRGetVibrator(iiVibrator)
        iResult = Api.OBRSetVibrator(0)
        ' iResult is overwritten by every call, so the checks below test only the result of
        ' OBROpen.
        iResult = Api.OBROpen(HWND, 0)

        Common.OBRSetReadTwiceMode(1)

        scan_count = 0
        lblScanCount.Text = scan_count.ToString
        lblScanTime.Text = "0" & My.Resources.String8

        ' Each nonzero result shows one of three messages and exits before the thread starts, so
        ' no scans will be read.
        If iResult = -63727 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String4, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Exit Sub
        ElseIf iResult = -63739 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String5, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Exit Sub
        ElseIf iResult <> 0 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String6, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Exit Sub
        End If

        iResult = Api.OBRClearBuff()
        scanThread = New Thread(New ThreadStart(AddressOf start))
        scanThread.Start()
    End Sub

    Private Sub SetText()
        Dim i As Integer, status, code As Integer, datasource As Byte
        ' The upper bound is 1024, so the array holds 1025 bytes.
        Dim buff As Byte() = New Byte(1024) {}
        Dim iiResult As Integer
        Dim digits As Byte

        If HWND = IntPtr.Zero Then
            Exit Sub
        End If

        iiResult = Api.OBRGetStatus(status, datasource)
        ' A nonzero status means a decoded read is waiting in the engine buffer.
        If status <> 0 Then
            iiResult = Api.OBRGets(buff, code, digits)
            Dim ascii As Encoding = System.Text.Encoding.GetEncoding("ascii")
            ' The text is read from the first digits bytes of buff, and the same count is shown as
            ' the length.
            lblBarcode.Text = ascii.GetString(buff, 0, digits)
            Dim typeName As String
            typeName = "----------"
            ' Checks entries 0 to 17 for one matching code. If none matches, the dashes stay.
            For i = 0 To 17
                If (Common.DecodeNum(i) = code) Then
                    typeName = Common.DecodeName(i)
                    Exit For
                End If
            Next
            lblType.Text = typeName
            lblDigit.Text = digits.ToString
            ' Counts successful reads only. A trigger press resets it, so the total is per press.
            scan_count = scan_count + 1
            lblScanCount.Text = scan_count.ToString
        End If
        ' Runs whether or not data was read, so each event leaves the buffer empty for the next
        ' one.
        Api.OBRClearBuff()
    End Sub

    Private Sub start()
        '===Wait for Laser Event===
        While True
            ' Blocks with no timeout. frm40LaserScanChallenge_Closed ends the wait with
            ' SysTerminateWaitEvent.
            Calib.SystemLibNet.Api.SysWaitForEvent(IntPtr.Zero, "OBRScanningEvent", -1)
            ' Invoke blocks until SetText finishes, so the thread waits for the next event only
            ' after the labels are updated.
            Invoke(New SetLabelText(AddressOf SetText))
        End While
    End Sub


    Private Sub frm40LaserScanChallenge_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim iiResult As Integer
        ' Undoes Load in order. SysTerminateWaitEvent releases the thread from its wait before
        ' Abort, and HWND is cleared so that a SetText still queued returns early.
        Common.OBRSetReadTwiceMode(0)
        iiResult = Api.OBRClose()
        iiResult = Api.OBRSetVibrator(iiVibrator)
        Calib.SystemLibNet.Api.SysTerminateWaitEvent()
        HWND = IntPtr.Zero

        lblBarcode.Text = ""
        lblType.Text = ""
        lblDigit.Text = ""

        If scanThread IsNot Nothing Then
            scanThread.Abort()
        End If

        If m_PlatForm = Gateway.PlatForm.Platform_HT330_WM Then
        ElseIf m_PlatForm = Gateway.PlatForm.Platform_HT330_CE Then
            Common.gsRestoreScreen(Me.Handle)
        End If
    End Sub

    Private Sub Trigger_Start(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, btnF3.KeyDown, btnF2.KeyDown, btnF1.KeyDown, btnF4.KeyDown
        Dim iResult As Integer

        ' The same key codes are checked in Trigger_Up. A press restarts the count and the clock
        ' and starts the 100 ms timer.
        If e.KeyCode = Keys.F20 Or e.KeyCode = Keys.F21 Or e.KeyCode = Keys.F24 Or e.KeyCode = 234 Or e.KeyCode = 230 Or e.KeyCode = 233 Then
            Timer1.Enabled = True
            Timer1.Interval = 100
            scan_count = 0
            t1 = Environment.TickCount

            ' t3 still holds the value from the last timer tick. For example, a press released at
            ' 4500 ms leaves 4500, so the next press starts scanning. Once t3 passes 10000,
            ' Timer1_Tick resets it to 0.
            If t3 < 10000 Then
                iResult = Api.OBRStartScanning(0) '0 = no timer,1 = timer
            Else
                iResult = Api.OBRStopScanning()
            End If
        End If

        ' KeyValue 1 and 2 do the same as the btnF1 and btnF2 clicks.
        If e.KeyValue = 1 Then
            Me.Close()
        End If
        If e.KeyValue = 2 Then
            Common.frmLaserScanSelectType = New frm41LaserScanSelectType
            Common.frmLaserScanSelectType.Show()
        End If
    End Sub

    Private Sub Trigger_Up(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp, btnF3.KeyUp, btnF2.KeyUp, btnF1.KeyUp, btnF4.KeyUp
        Dim iResult As Integer

        If e.KeyCode = Keys.F20 Or e.KeyCode = Keys.F21 Or e.KeyCode = Keys.F24 Or e.KeyCode = 234 Or e.KeyCode = 230 Or e.KeyCode = 233 Then
            ' Releasing the trigger stops the timer and the scan. The time label keeps its last
            ' value.
            Timer1.Enabled = False
            t2 = Environment.TickCount
            iResult = Api.OBRStopScanning()
        End If
    End Sub

    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Common.frmLaserScanSelectType = New frm41LaserScanSelectType
        Common.frmLaserScanSelectType.Show()
    End Sub

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim iiResult As Integer
        t2 = Environment.TickCount
        t3 = t2 - t1

        ' Past 10000 ms the scan is stopped, the label is pinned at 10.000 and t3 goes back to 0.
        ' Exiting early skips the count refresh for this tick.
        If t3 > 10000 Then
            iiResult = Api.OBRStopScanning()
            t3 = 0
            lblScanTime.Text = "10.000" & My.Resources.String8
            Exit Sub
        Else
            If t3 < 0 Then
                t3 = 0
            End If
            ' Prints seconds and zero-padded milliseconds. For example, t3 = 3045 gives 3045 \
            ' 1000 = 3 and 3045 Mod 1000 = 45, shown as "3.045" plus the String8 suffix.
            lblScanTime.Text = (t3 \ 1000).ToString() + "." + (t3 Mod 1000).ToString("000") & My.Resources.String8
        End If
        lblScanCount.Text = scan_count.ToString
    End Sub

    Private Sub frm40LaserScanChallenge_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_PlatForm = Gateway.PlatForm.Platform_HT330_CE Then
            ' Paired with gsRestoreScreen in frm40LaserScanChallenge_Closed.
            Common.gsFullScreen(Me.Handle)
        End If

        ' Paired with FunctionKeyReset in Deactivate, so the key setup applies only while this
        ' form is active.
        Common.FunctionKeySet()
    End Sub

    Private Sub frm40LaserScanChallenge_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Common.FunctionKeyReset()
    End Sub
End Class
