' Reads barcodes with a scanner library and shows up to five results in labels. Load sets the
' reader's options and opens it, then starts a background thread that waits on the named
' "OBRScanningEvent" and hands each signal to SetText on the UI thread through Invoke. A trigger
' key press clears the labels, resets scan_count and starts scanning. SetText reads one result and
' stops scanning once scan_count reaches scan_max, which comes from NumericUpDown1. Releasing the
' trigger stops scanning early, and closing the form closes the reader and ends the wait thread.
#Region "Import Libraries..."
Imports System
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices

Imports Calib.OBReadLibNet.Api
Imports Calib.SystemLibNet.Api
#End Region

Public Class frm20LaserScanCont
    ''' <summary>
    ''' Signature used so the scan thread can marshal SetText onto the UI thread.
    ''' </summary>
    Delegate Sub SetLabelText()

    Dim HWND As IntPtr
    Dim scanThread As Thread
    ''' <summary>
    ''' Counts scanning events since the last trigger press, including events whose status is zero.
    ''' </summary>
    Dim scan_count As Integer
    ''' <summary>
    ''' Scan limit taken from NumericUpDown1; it stays zero until ValueChanged fires.
    ''' </summary>
    Dim scan_max As Integer
    ''' <summary>
    ''' The platform code is kept because Activated and Closed repeat the platform 0 test.
    ''' </summary>
    Dim m_PlatForm As Integer

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        OBRClose()
        Me.Close()
    End Sub

    Private Sub frm20LaserScanCont_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set BaseFont
        Dim lResult As Integer
        CBaseCommon.CBSetBaseFont(7, "Tahoma")
        CBaseCommon.CBRecalcLayout(Me)


        'Set Control font size
        CBaseCommon.CBSetCtrlFontSize(Label9, 10)
        CBaseCommon.CBSetCtrlFontSize(Me.NumericUpDown1, 10)

        Common.ImmSetOpenStatus(IntPtr.Zero, False)

        Me.Top = 0
        Me.Left = 0
        m_PlatForm = CBaseCommon.CBGetPlatform()
        ' Platform 0 fills the screen, the same case that goes full screen on Activated and
        ' restores the screen on close.
        If m_PlatForm = 0 Then
            Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
            btnF1.Top = Me.Height - btnF1.Height
            btnF2.Top = btnF1.Top
            btnF3.Top = btnF1.Top
            btnF4.Top = btnF1.Top
        End If

        lblBarcode1.Text = ""
        lblBarcode2.Text = ""
        lblBarcode3.Text = ""
        lblBarcode4.Text = ""
        lblBarcode5.Text = ""

        'Open barcode reader

        OBRClose()
        ' All options are set while the reader is closed, then OBROpen gets the foreground window
        ' handle. SetText later checks that handle to decide whether to run.
        HWND = Common.GetForegroundWindow()
        lResult = OBRSetScanningKey(0)
        lResult = OBRSetScanningCode(&H1FFFF)
        lResult = OBRSetMSIOption(0, 1, &H39, 0, 0)
        lResult = OBRSetBuffType(0)
        lResult = OBRSetScanningNotification(2, IntPtr.Zero)
        lResult = OBRSetScanningType(1)
        lResult = OBRSetScanningCounter(9)
        lResult = OBRSetSwingAngle(0)
        lResult = OBRSetFocus(0)
        lResult = OBRSetCheckCounter(3)
        lResult = OBRSetMultiStepReading(0)
        lResult = OBROpen(HWND, 0)

        ' Each failed open returns before the thread starts, so scanThread stays Nothing. Closed
        ' checks for that.
        If lResult = -63727 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String4, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If
        If lResult = -63739 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String5, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If

        If lResult <> 0 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String6, My.Resources.String2, MessageBoxButtons.OK, MessageBoxIcon.None)
            Return
        End If
        lResult = OBRClearBuff()
        scanThread = New Thread(AddressOf start)
        scanThread.Start()

    End Sub
    Private Sub SetText()
        Dim lResult As Integer

        ' Closed sets HWND to zero, so a call that runs after the form has closed reads nothing.
        If HWND = IntPtr.Zero Then
            Return
        End If

        Dim lStatus As Integer
        Dim lTriggerStatus As Byte
        Dim buffer(1024) As Byte
        Dim lDataType As Integer
        lResult = OBRGetStatus(lStatus, lTriggerStatus)
        ' lBuffLength is a Byte, so at most 255 bytes of the 1025-byte buffer are decoded.
        Dim lBuffLength As Byte
        scan_count += 1

        If lStatus <> 0 Then
            lResult = OBRGets(buffer, lDataType, lBuffLength)
            Dim ascii As Encoding = Encoding.GetEncoding("ascii")

            ' The count picks the label, so with scan_max 3 the results go to lblBarcode1 to
            ' lblBarcode3. With scan_max 7, results six and seven change no label.
            Select Case scan_count
                Case 1
                    Me.lblBarcode1.Text = ascii.GetString(buffer, 0, lBuffLength)
                Case 2
                    Me.lblBarcode2.Text = ascii.GetString(buffer, 0, lBuffLength)
                Case 3
                    Me.lblBarcode3.Text = ascii.GetString(buffer, 0, lBuffLength)
                Case 4
                    Me.lblBarcode4.Text = ascii.GetString(buffer, 0, lBuffLength)
                Case 5
                    Me.lblBarcode5.Text = ascii.GetString(buffer, 0, lBuffLength)
                Case Else
            End Select
        End If


        ' The buffer is cleared even when lStatus is zero.
        OBRClearBuff()
        ' For example, with scan_max 3 the third event makes scan_count 3, so scanning stops
        ' there.
        If (scan_count >= scan_max) Then
            Call OBRStopScanning()
        End If

    End Sub
    Private Sub start()
        While (True)
            ' Each signal leads to a blocking Invoke, so SetText finishes before the next wait
            ' starts. Closed ends the loop with SysTerminateWaitEvent and Abort.
            SysWaitForEvent(IntPtr.Zero, "OBRScanningEvent", -1)
            Me.Invoke(New SetLabelText(AddressOf SetText))
        End While
    End Sub

    Private Sub frm20LaserScanCont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, btnF1.KeyDown, btnF2.KeyDown, btnF3.KeyDown, btnF4.KeyDown, NumericUpDown1.KeyDown
        If e.KeyCode = Keys.F20 Or e.KeyCode = Keys.F21 Or _
           e.KeyCode = Keys.F24 Or e.KeyCode = 234 Or _
           e.KeyCode = 230 Or e.KeyCode = 233 Then

            lblBarcode1.Text = ""
            lblBarcode2.Text = ""
            lblBarcode3.Text = ""
            lblBarcode4.Text = ""
            lblBarcode5.Text = ""

            ' Because the count is reset to zero, scanning starts whenever scan_max is above zero.
            ' A scan_max of zero stops scanning instead.
            scan_count = 0
            If scan_count < scan_max Then
                Call OBRStartScanning(0)
            Else
                Call OBRStopScanning()
            End If
        End If
        ' A key value of 1 closes the reader and the form, the same as btnF1.
        If e.KeyValue = 1 Then
            OBRClose()
            Me.Close()
        End If


    End Sub

    Private Sub frm20LaserScanCont_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp, btnF1.KeyUp, btnF2.KeyUp, btnF3.KeyUp, btnF4.KeyUp, NumericUpDown1.KeyUp
        If e.KeyCode = Keys.F20 Or e.KeyCode = Keys.F21 Or _
           e.KeyCode = Keys.F24 Or e.KeyCode = 234 Or _
           e.KeyCode = 230 Or e.KeyCode = 233 Then
            ' Releasing any of the same trigger keys stops scanning, even if scan_max has not been
            ' reached.
            Call OBRStopScanning()
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' A new limit takes effect at the next SetText call; scan_count is not reset here.
        scan_max = Convert.ToInt32(Me.NumericUpDown1.Value)
    End Sub

    Private Sub frm20LaserScanCont_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' The reader is closed and the wait is released before HWND is cleared and the thread is
        ' aborted.
        OBRClose()
        SysTerminateWaitEvent()
        HWND = IntPtr.Zero
        lblBarcode1.Text = ""
        lblBarcode2.Text = ""
        lblBarcode3.Text = ""
        lblBarcode4.Text = ""
        lblBarcode5.Text = ""
        If scanThread IsNot Nothing Then
            scanThread.Abort()
        End If

        If m_PlatForm = 0 Then
            Common.gsRestoreScreen(Me.Handle)
        End If

    End Sub

    Private Sub frm20LaserScanCont_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_PlatForm = 0 Then
            Common.gsFullScreen(Me.Handle)
        End If

        ' The function-key setup is applied on each activation and undone on Deactivate.
        Common.FunctionKeySet()
    End Sub

    Private Sub frm20LaserScanCont_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Common.FunctionKeyReset()
    End Sub

End Class
