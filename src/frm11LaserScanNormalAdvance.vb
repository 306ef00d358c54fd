' Lets the user view and change the scanner's gain and decode-level settings through two
' radio-button groups, the F1–F4 buttons and matching key presses. Load lays out the form for the
' platform, disables options that do not apply when bLinear is set, and checks the radio buttons
' that match iGainMode and iDecodeLevel. Each radio button's CheckedChanged handler sends its own
' value to the library, so checking a button in code also writes that setting. The cycle methods
' read the current device value, write the next one in a fixed order, and check the matching
' button. FunctionKeySet on activation is paired with FunctionKeyReset on deactivation.
Imports Calib.OBReadLibNet
Imports Calib.OBReadLibNet.Api

Public Class frm11LaserScanNormalAdvance
    Dim m_PlatForm As Integer
    Dim iRet As Integer

    Private Sub frm11LaserScanNormalAdvance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CBaseCommon.CBSetBaseFont(7, "Tahoma")

        CBaseCommon.CBRecalcLayout(Me)

        CBaseCommon.CBSetCtrlFontSize(Label9, 10)

        Me.Top = 0
        Me.Left = 0

        ' Platform 0 stretches the form to the whole primary screen and pins the function buttons
        ' to the bottom edge; platform 1 and any other value keep the designer layout.
        m_PlatForm = CBaseCommon.CBGetPlatform
        Select Case m_PlatForm
            Case 1
            Case 0
                Me.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)

                btnF1.Top = Me.Height - btnF1.Height
                btnF2.Top = btnF1.Top
                btnF3.Top = btnF1.Top
                btnF4.Top = btnF1.Top

        End Select
        ' Linear barcode
        If bLinear = True Then
            Label6.Enabled = False
            rbGainMode_0.Enabled = False
            rbGainMode_1.Enabled = False
            rbGainMode_2.Enabled = False
            rbGainMode_3.Enabled = False
            rbGainMode_Auto.Enabled = False

            btnF2.Enabled = False
            btnF4.Enabled = False

            rbDecodeLevel_HIGH.Text = "High Mode"

            rbDecodeLevel_STEADY.Visible = False
        End If

        ' Checking a button here fires its CheckedChanged handler, so the stored value is also
        ' written back to the device; a value outside the listed cases leaves every button
        ' unchecked.
        Select Case iGainMode
            Case 0
                rbGainMode_0.Checked = True
            Case 1
                rbGainMode_1.Checked = True
            Case 2
                rbGainMode_2.Checked = True
            Case 3
                rbGainMode_3.Checked = True
            Case 128
                rbGainMode_Auto.Checked = True
            Case Else
        End Select

        Select Case iDecodeLevel
            Case 0
                rbDecodeLevel_STD.Checked = True
            Case 1
                rbDecodeLevel_HIGH.Checked = True
            Case 256
                rbDecodeLevel_STEADY.Checked = True
            Case Else
        End Select

    End Sub

    Private Sub frm11LaserScanNormalAdvance_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Full-screen mode is reapplied on every activation on platform 0, matching the sizing
        ' done in Load.
        If m_PlatForm = 0 Then
            gsFullScreen(Me.Handle)
        End If

        FunctionKeySet()
    End Sub

    Private Sub btnF1_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnF1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Steps the gain through 0, 1, 2, 3, 128 and back to 0 based on the value read from the
    ''' device; for example a current value of 3 becomes 128 and Auto is checked. An unlisted value
    ''' changes nothing. The local iGainMode hides the iGainMode used in Load, which this method
    ''' leaves unchanged.
    ''' </summary>
    Private Sub ChangeGainMode()
        Dim iGainMode As Integer

        iRet = OBRGetGainControl(iGainMode)
        Select Case iGainMode
            Case 0
                iRet = OBRSetGainControl(1)
                rbGainMode_1.Checked = True
            Case 1
                iRet = OBRSetGainControl(2)
                rbGainMode_2.Checked = True
            Case 2
                iRet = OBRSetGainControl(3)
                rbGainMode_3.Checked = True
            Case 3
                iRet = OBRSetGainControl(128)
                rbGainMode_Auto.Checked = True
            Case 128
                iRet = OBRSetGainControl(0)
                rbGainMode_0.Checked = True
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Steps the decode level 0 to 1 to 256 to 0; in linear mode 1 goes straight back to 0, since
    ''' the 256 option is hidden. An unlisted value changes nothing. The local iDecodeLevel hides
    ''' the iDecodeLevel used in Load.
    ''' </summary>
    Private Sub ChangeDecodeLevel()
        Dim iDecodeLevel As Integer

        iRet = OBRGetDecodeLevel(iDecodeLevel)

        Select Case iDecodeLevel
            Case 0
                iRet = OBRSetDecodeLevel(1)
                rbDecodeLevel_HIGH.Checked = True
            Case 1
                If bLinear = False Then
                    iRet = OBRSetDecodeLevel(256)
                    rbDecodeLevel_STEADY.Checked = True
                Else
                    iRet = OBRSetDecodeLevel(0)
                    rbDecodeLevel_STD.Checked = True
                End If
            Case 256
                iRet = OBRSetDecodeLevel(0)
                rbDecodeLevel_STD.Checked = True

            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Each handler below runs whenever its button's Checked state changes, including changes made
    ''' in code by Load and the cycle methods.
    ''' </summary>
    Private Sub rbGainMode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGainMode_0.CheckedChanged
        iRet = OBRSetGainControl(0)
    End Sub

    Private Sub rbGainMode_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGainMode_1.CheckedChanged
        iRet = OBRSetGainControl(1)
    End Sub

    Private Sub rbGainMode_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGainMode_2.CheckedChanged
        iRet = OBRSetGainControl(2)
    End Sub

    Private Sub rbGainMode_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGainMode_3.CheckedChanged
        iRet = OBRSetGainControl(3)
    End Sub

    Private Sub rbGainMode_Auto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGainMode_Auto.CheckedChanged
        iRet = OBRSetGainControl(128)
    End Sub

    Private Sub rbDecodeLevel_STD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDecodeLevel_STD.CheckedChanged
        iRet = OBRSetDecodeLevel(0)
    End Sub

    Private Sub rbDecodeLevel_HIGH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDecodeLevel_HIGH.CheckedChanged
        iRet = OBRSetDecodeLevel(1)
    End Sub

    Private Sub rbDecodeLevel_STEADY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDecodeLevel_STEADY.CheckedChanged
        iRet = OBRSetDecodeLevel(256)
    End Sub

    Private Sub rbDecodeLevel_STEADY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbDecodeLevel_STEADY.KeyDown, _
                                                                                                                            rbDecodeLevel_HIGH.KeyDown, _
                                                                                                                            rbDecodeLevel_STD.KeyDown, _
                                                                                                                            rbGainMode_Auto.KeyDown, _
                                                                                                                            rbGainMode_0.KeyDown, _
                                                                                                                            rbGainMode_1.KeyDown, _
                                                                                                                            rbGainMode_2.KeyDown, _
                                                                                                                            rbGainMode_3.KeyDown, _
                                                                                                                            btnF1.KeyDown, _
                                                                                                                            btnF2.KeyDown, _
                                                                                                                            btnF3.KeyDown, _
                                                                                                                            btnF4.KeyDown
        ' Key values 1, 2 and 3 do the same work as clicking btnF1, btnF2 and btnF3. Key 2 checks
        ' bLinear itself, because disabling btnF2 does not stop the key path.
        If e.KeyValue = 1 Then
            Me.Close()
        End If
        If e.KeyValue = 2 And bLinear = False Then
            ChangeGainMode()
        End If
        If e.KeyValue = 3 Then
            ChangeDecodeLevel()
        End If
    End Sub

    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        ChangeGainMode()
    End Sub

    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        ChangeDecodeLevel()
    End Sub

    ''' <summary>
    ''' Undoes FunctionKeySet from the Activated handler so the key setup only applies while this
    ''' form is active.
    ''' </summary>
    Private Sub frm11LaserScanNormalAdvance_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FunctionKeyReset()
    End Sub
End Class
