' Lets the user choose which barcode types the laser scanner reads, from a checked list of bar_max
' entries named by DecodeName. The choice takes effect only when the form closes: the reader is
' closed, the checked entries are ORed into one mask through DecodeNum, the mask is sent with
' OBRSetScanningCode, and the reader is reopened. F2 and F3, by button or key, check or clear
' every entry. Platform 0 gets a full-screen layout, which is restored on close.
Imports Calib.OBReadLibNet

Public Class frm41LaserScanSelectType
    ''' <summary>
    ''' Entry count; names use 1 To bar_max, item indexes 0 To bar_max - 1.
    ''' </summary>
    Dim bar_max As Integer = 17

    Dim HWND As IntPtr
    Dim m_PlatForm As Integer

    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
        Me.Close()
    End Sub

    Private Sub frm41LaserScanSelectType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CBaseCommon.CBSetBaseFont(7, "Tahoma")
        CBaseCommon.CBRecalcLayout(Me)
        CBaseCommon.CBSetCtrlFontSize(Label9, 10)

        ListView1.Columns.Add(My.Resources.String7, 320, HorizontalAlignment.Left)

        Me.Top = 0
        Me.Left = 0

        ' Platform 1 keeps the designer layout; platform 0 fills the primary screen and moves the
        ' buttons to the bottom edge.
        m_PlatForm = CBaseCommon.CBGetPlatform()
        If m_PlatForm = 1 Then

        ElseIf m_PlatForm = 0 Then
            Me.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
            btnF1.Top = Me.Height - btnF1.Height
            btnF2.Top = btnF1.Top
            btnF3.Top = btnF1.Top
            btnF4.Top = btnF1.Top
        End If

        Dim bar_index As Integer
        Dim _item As ListViewItem

        ' Item k-1 holds DecodeName(k), so item index i later maps to DecodeNum(i + 1).
        For bar_index = 1 To bar_max Step 1
            _item = New ListViewItem(DecodeName(bar_index))
            ListView1.Items.Add(_item)
        Next

        ' Only the first six entries start checked, and the list is rebuilt on every load, so
        ' earlier choices are not shown again.
        ListView1.Items(0).Checked = True
        ListView1.Items(1).Checked = True
        ListView1.Items(2).Checked = True
        ListView1.Items(3).Checked = True
        ListView1.Items(4).Checked = True
        ListView1.Items(5).Checked = True
    End Sub

    Private Sub Key_Down(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, btnF1.KeyDown, btnF2.KeyDown, btnF3.KeyDown, btnF4.KeyDown, ListView1.KeyDown
        Dim bar_index As Integer

        ' Key values 1, 2 and 3 do the same as the F1, F2 and F3 buttons.
        If e.KeyValue = 1 Then
            Me.Close()
        End If
        If e.KeyValue = 2 Then
            For bar_index = 0 To bar_max - 1 Step 1
                ListView1.Items(bar_index).Checked = True
            Next
        End If

        If e.KeyValue = 3 Then
            For bar_index = 0 To bar_max - 1 Step 1
                ListView1.Items(bar_index).Checked = False
            Next

        End If
    End Sub

    Private Sub frm41LaserScanSelectType_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim bar_index As Integer
        Dim result As Integer
        Dim barcode_selected As Integer = 0

        If m_PlatForm = 1 Then
        ElseIf m_PlatForm = 0 Then
            gsRestoreScreen(Me.Handle)
        End If

        Api.OBRClose()

        For bar_index = 0 To bar_max - 1 Step 1
            ' Example: with only items 0 and 2 checked, the mask is DecodeNum(1) Or DecodeNum(3).
            If ListView1.Items(bar_index).Checked = True Then barcode_selected = barcode_selected Or DecodeNum(bar_index + 1)
        Next bar_index

        ' With nothing checked, the user is told and the fixed code 61 is sent instead of an empty
        ' mask.
        If barcode_selected = 0 Then
            CBaseCommon.CBMessageBox(Me.Handle, My.Resources.String9, My.Resources.String10, MessageBoxButtons.OK, MessageBoxIcon.None)
            result = Api.OBRSetScanningCode(61)
        Else
            result = Api.OBRSetScanningCode(barcode_selected)
        End If

        HWND = GetForegroundWindow()
        ' The handle is read at close time, so the reader is reopened on whatever window is then
        ' in the foreground.
        result = Api.OBROpen(HWND, 0)
    End Sub

    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Dim bar_index As Integer

        For bar_index = 0 To bar_max - 1 Step 1
            ListView1.Items(bar_index).Checked = True
        Next
    End Sub

    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        Dim bar_index As Integer

        For bar_index = 0 To bar_max - 1 Step 1
            ListView1.Items(bar_index).Checked = False
        Next
    End Sub

    Private Sub frm41LaserScanSelectType_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_PlatForm = 0 Then
            gsFullScreen(Me.Handle)
        End If
        ' Keys are set on each activation and reset on deactivation, so they apply only while this
        ' form is in front.
        FunctionKeySet()
    End Sub

    Private Sub frm41LaserScanSelectType_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FunctionKeyReset()
    End Sub
End Class
