''' <summary>
''' Wraps a native helper library for message boxes, logging and font adjustment, and rescales forms
''' laid out for a QVGA screen to the actual primary screen. Scale factors and the base font size
''' are computed once, from the primary screen bounds, when the module is first used. CBSetBaseFont
''' replaces the font that later CBRecalcLayout calls apply. Every layout and font routine first
''' asks CBGetPlatform and does nothing on PocketPC, which caches its answer after the first
''' successful detection. CBMessageBox translates Windows Forms button and icon enums into native
''' style flags and maps the native result back to a DialogResult.
''' </summary>
Module CBaseCommon
    Public Declare Function CBaseGetScreenResolusion Lib "CBaseWnd.dll" _
        Alias "CBaseGetScreenResolusion" () As Integer
    Public Declare Function CBaseAdjustCtrlFont Lib "CBaseWnd.dll" _
        Alias "CBaseAdjustCtrlFont" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Function CBaseMessageBox Lib "CBaseWnd.dll" _
        Alias "CBaseMessageBox" (ByVal hWnd As IntPtr, ByVal lpText As String, ByVal lpCaption As String, ByVal uType As UInt32) As Integer
    Public Declare Function CBasePrintMoLog Lib "CBaseWnd.dll" _
        Alias "CBasePrintMoLog" (ByVal dwEventID As Integer, ByVal dwLogAttr As Integer, ByVal lpszSrc As String, ByVal lpszJobName As String, ByVal lpszMessage As String, ByVal iValue As Integer) As Boolean
    Public Declare Function GetSystemMetrics Lib "coredll.dll" _
        Alias "GetSystemMetrics" (ByVal dwEventID As Integer) As Integer
    Public Declare Function SystemParametersInfo Lib "Coredll.dll" _
        (ByVal uiAction As UInt32, _
        ByVal uiParam As UInt32, _
        ByVal pvParam As System.Text.StringBuilder, _
        ByVal fWinIni As UInt32) _
       As Boolean

    '画面サイズ
    Public Const SCREEN_RESOLUSION_QVGA As Integer = 0
    Public Const SCREEN_RESOLUSION_VGA As Integer = 1
    Public Const SCREEN_RESOLUSION_WVGA As Integer = 2
    'MoLog出力関連定数
    Public Const MOLOG_EXEC_START As Char = "S"
    Public Const MOLOG_EXEC_END As Char = "E"
    Public Const MOLOG_EXEC_ERROR As Char = "E"
    Public Const MOLOG_EVENT_OS As Integer = 0
    Public Const MOLOG_EVENT_DRIVE As Integer = 1
    Public Const MOLOG_EVENT_BOOT As Integer = 2
    Public Const MOLOG_EVENT_INFO As Integer = &H0
    Public Const MOLOG_EVENT_START As Integer = &H1
    Public Const MOLOG_EVENT_END As Integer = &H2
    Public Const MOLOG_EVENT_ABORT As Integer = &H4
    Public Const MOLOG_EVENT_MESSAGE As Integer = &H8
    Public Const MOLOG_ATTR_INFO As Integer = &H49
    Public Const MOLOG_ATTR_WARN As Integer = &H57
    Public Const MOLOG_ATTR_ERROR As Integer = &H45
    Public Const MOLOG_ATTR_SUCCESS As Integer = &H53
    Public Const MOLOG_ATTR_FAIL As Integer = &H46

    ''' <summary>
    ''' Default point size, used when GetFontPointSize receives a size below 1.
    ''' </summary>
    Private Const DEF_FONTSIZE As Integer = 9
    Private Const DEF_BASEUNIT_X As Integer = 7
    Private Const DEF_BASEUNIT_Y As Integer = 14
    Private Const DEF_LOGPIXELS_Y As Integer = 96
    Private Const QVGA_WIDTH As Integer = 240
    Private Const QVGA_HEIGHT As Integer = 320
    Private Const QVGA_LANDSCAPE_WIDTH As Integer = 320
    Private Const QVGA_LANDSCAPE_HEIGHT As Integer = 240
    ''' <summary>
    ''' These initializers run once, in this order, on first use of the module, so later changes to
    ''' the screen bounds (such as a rotation) are not reflected in the factors or the font size.
    ''' </summary>
    Private m_fScreenMagX As Single = GetScreenResolusionMagX()
    Private m_fScreenMagY As Single = GetScreenResolusionMagY()
    ''' <summary>
    ''' Passing 0 selects DEF_FONTSIZE, so the initial font is 9 points scaled to the screen, for
    ''' example 24 on a 480-wide portrait screen.
    ''' </summary>
    Private m_iFontSize As Integer = GetFontPointSize(0)
    Private m_szFontType As String = "MS UI Gothic"

    Private SPI_GETPLATFORMTYPE As UInt32 = 257
    ''' <summary>
    ''' Cache for CBGetPlatform; Unknown means not yet detected, so detection is retried on every
    ''' call until it succeeds.
    ''' </summary>
    Private m_platform As Platform = Platform.Unknown
    Public Enum Platform
        PocketPC
        WindowsCE
        Smartphone
        Win32NT
        Win32S
        Win32Windows
        Unknown
    End Enum

    Public Function CBGetScreenResolusion() As Integer
        Return CBaseGetScreenResolusion()
    End Function

    ''' <summary>
    ''' Affects only fonts applied afterwards by CBRecalcLayout; a size of 0 or less falls back to
    ''' the default, and the stored size is already scaled to the screen.
    ''' </summary>
    Public Sub CBSetBaseFont(ByVal iFontSize As Integer, ByVal szFontType As String)
        m_iFontSize = GetFontPointSize(iFontSize)
        m_szFontType = szFontType
    End Sub

    ''' <summary>
    ''' Each call multiplies the current positions and sizes again, so calling it twice on one form
    ''' compounds the scaling.
    ''' </summary>
    Public Sub CBRecalcLayout(ByVal lBaseWnd As Control)
        Dim lBaseCtrlWnd As Control
        Dim lBaseCtrlType As Type
        Dim x As Integer
        Dim y As Integer
        Dim width As Integer
        Dim height As Integer
        Dim lContainerCtrlWnd As Control
        Try
            If CBGetPlatform() = Platform.PocketPC Then
                Exit Sub
            End If
            ' The Integer targets receive the scaled Single values rounded, for example X 30 with
            ' factor 2 becomes 60.
            x = lBaseWnd.Location.X * m_fScreenMagX
            y = lBaseWnd.Location.Y * m_fScreenMagY
            width = lBaseWnd.Size.Width * m_fScreenMagX
            height = lBaseWnd.Size.Height * m_fScreenMagY
            If m_fScreenMagY > 1 Then
                ' Adds the system metric at index 4 (the caption height) once for each whole step
                ' of extra magnification, so a factor of 2 gains one extra caption height,
                ' presumably to keep the client area proportional.
                height += GetSystemMetrics(4) * (m_fScreenMagY - 1)
            End If
            lBaseWnd.Location = New Point(x, y)
            lBaseWnd.Size = New Size(width, height)
            lBaseWnd.Font = New Font(m_szFontType, m_iFontSize, _
                System.Drawing.FontStyle.Regular)

            ' Only direct children are scaled here, plus one level inside panels; deeper nesting
            ' is left untouched.
            For Each lBaseCtrlWnd In lBaseWnd.Controls
                ' Errors are swallowed per control, so one failing child does not stop the rest
                ' from being scaled.
                Try
                    lBaseCtrlType = lBaseCtrlWnd.GetType
                    x = lBaseCtrlWnd.Location.X * m_fScreenMagX
                    y = lBaseCtrlWnd.Location.Y * m_fScreenMagY
                    width = lBaseCtrlWnd.Size.Width * m_fScreenMagX
                    height = lBaseCtrlWnd.Size.Height * m_fScreenMagY
                    lBaseCtrlWnd.Location = New Point(x, y)
                    lBaseCtrlWnd.Size = New Size(width, height)
                    ' Matching uses the exact runtime type name, so a class derived from Panel
                    ' under another name is treated as an ordinary control and its children are
                    ' not visited.
                    If lBaseCtrlType.Name.CompareTo("Panel") = 0 Then
                        For Each lContainerCtrlWnd In lBaseCtrlWnd.Controls
                            lBaseCtrlType = lContainerCtrlWnd.GetType
                            ' A nested panel is skipped entirely, so neither it nor its contents
                            ' are scaled, and the panels themselves keep their fonts.
                            If lBaseCtrlType.Name.CompareTo("Panel") <> 0 Then
                                x = lContainerCtrlWnd.Location.X * m_fScreenMagX
                                y = lContainerCtrlWnd.Location.Y * m_fScreenMagY
                                width = lContainerCtrlWnd.Size.Width * m_fScreenMagX
                                height = lContainerCtrlWnd.Size.Height * m_fScreenMagY
                                lContainerCtrlWnd.Location = New Point(x, y)
                                lContainerCtrlWnd.Size = New Size(width, height)
                                lContainerCtrlWnd.Font = New Font(m_szFontType, m_iFontSize, _
                                    System.Drawing.FontStyle.Regular)
                            End If
                        Next
                    Else
                        'Label の文字サイズを変更(Label:9ポイント)
                        lBaseCtrlWnd.Font = New Font(m_szFontType, m_iFontSize, _
                                        System.Drawing.FontStyle.Regular)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On PocketPC this reports success without calling into the native library.
    ''' </summary>
    Public Function CBAdjustCtrlFont(ByVal hWnd As IntPtr) As Boolean
        If CBGetPlatform() = Platform.PocketPC Then
            Return True
        End If
        Return CBaseAdjustCtrlFont(hWnd)

    End Function

    ''' <summary>
    ''' The size is scaled like the base font, for example 9 becomes 12 on a 240-wide portrait
    ''' screen, while the face comes from the last CBSetBaseFont call.
    ''' </summary>
    Public Sub CBSetCtrlFontSize(ByVal lCtrlWnd As Control, ByVal iFontSize As Integer)
        Dim iNewFontSize As Integer
        If CBGetPlatform() = Platform.PocketPC Then
            Exit Sub
        End If
        iNewFontSize = GetFontPointSize(iFontSize)
        '文字サイズを変更
        lCtrlWnd.Font = New Font(m_szFontType, iNewFontSize, _
                                System.Drawing.FontStyle.Regular)
    End Sub

    Public Function CBMessageBox(ByVal hWnd As IntPtr _
                                    , ByVal lpText As String _
                                    , ByVal lpCaption As String _
                                    , ByVal button As Windows.Forms.MessageBoxButtons _
                                    , ByVal icon As Windows.Forms.MessageBoxIcon _
                                    ) As System.Windows.Forms.DialogResult
        Dim ReturnCode As System.Windows.Forms.DialogResult
        ReturnCode = System.Windows.Forms.DialogResult.None
        'MessageBoxButtonsの値設定
        Dim uType As UInt32
        uType = 0
        ' Converts the button set to the native button style value; any unlisted value leaves 0,
        ' the OK-only style.
        Select Case button
            Case Windows.Forms.MessageBoxButtons.OK
                uType = 0
            Case Windows.Forms.MessageBoxButtons.OKCancel
                uType = 1
            Case Windows.Forms.MessageBoxButtons.AbortRetryIgnore
                uType = 2
            Case Windows.Forms.MessageBoxButtons.RetryCancel
                uType = 5
            Case Windows.Forms.MessageBoxButtons.YesNo
                uType = 4
            Case Windows.Forms.MessageBoxButtons.YesNoCancel
                uType = 3
        End Select

        'MessageBoxIconの値設定
        Select Case icon
            ' Icon flags are ORed onto the button value, so YesNo with Question gives 4 Or &H20 =
            ' &H24; other icons add nothing.
            Case Windows.Forms.MessageBoxIcon.Information
                'MB_ICONASTERISK: 情報アイコン
                uType = uType Or &H40
            Case Windows.Forms.MessageBoxIcon.Exclamation
                'MB_ICONEXCLAMATION: 感嘆符アイコン
                uType = uType Or &H30
            Case Windows.Forms.MessageBoxIcon.Error
                'MB_ICONHAND: 停止のアイコン
                uType = uType Or &H10
            Case Windows.Forms.MessageBoxIcon.Question
                'MB_ICONQUESTION: 疑問符アイコン 
                uType = uType Or &H20
        End Select
        ' Native results 1 to 7 map to the matching DialogResult; anything else, including
        ' failure, yields None.
        Select Case CBaseMessageBox(hWnd, _
                                    lpText, _
                                    lpCaption, _
                                    uType)
            Case 1 'OK
                ReturnCode = System.Windows.Forms.DialogResult.OK
            Case 2 'Cancel
                ReturnCode = System.Windows.Forms.DialogResult.Cancel
            Case 3 'Abort
                ReturnCode = System.Windows.Forms.DialogResult.Abort
            Case 4 'Retry
                ReturnCode = System.Windows.Forms.DialogResult.Retry
            Case 5 'Ignore
                ReturnCode = System.Windows.Forms.DialogResult.Ignore
            Case 6 'Yes
                ReturnCode = System.Windows.Forms.DialogResult.Yes
            Case 7 'No
                ReturnCode = System.Windows.Forms.DialogResult.No
            Case Else
                ReturnCode = System.Windows.Forms.DialogResult.None
        End Select
        CBMessageBox = ReturnCode
    End Function

    ''' <summary>
    ''' Passes every argument straight through and returns the native library's success flag.
    ''' </summary>
    Public Function CBPrintMoLog(ByVal dwEventID As Integer, _
                                 ByVal dwLogAttr As Integer, _
                                 ByVal lpszSrc As String, _
                                 ByVal lpszJobName As String, _
                                 ByVal lpszMessage As String, _
                                 ByVal iValue As Integer) As Boolean
        CBPrintMoLog = CBasePrintMoLog(dwEventID, dwLogAttr, lpszSrc, lpszJobName, lpszMessage, iValue)
    End Function

    Public Function CBGetAppVersion(ByRef lpszVersion As String) As Boolean
        Dim lbResult As Boolean
        Dim pos As Integer
        Dim szVersion As String
        lbResult = False
        szVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        pos = szVersion.LastIndexOf(".")
        If pos > 0 Then
            lpszVersion = szVersion.Substring(0, pos)
            lbResult = True
        End If
        CBGetAppVersion = lbResult
    End Function

    Public Function CBGetPlatform() As Platform
        Try
            ' Only a successful detection is cached; Unknown, whether from an exception or an
            ' unlisted platform ID, makes the next call detect again.
            If m_platform <> Platform.Unknown Then
                Return m_platform
            End If
            Select Case System.Environment.OSVersion.Platform
                Case PlatformID.Win32NT
                    m_platform = Platform.Win32NT
                Case PlatformID.Win32S
                    m_platform = Platform.Win32S
                Case PlatformID.Win32Windows
                    m_platform = Platform.Win32Windows
                Case PlatformID.WinCE
                    m_platform = Platform.WindowsCE
                    ' Asks the system for its platform type string in a buffer of 200 characters.
                    Dim pvParam As System.Text.StringBuilder = New System.Text.StringBuilder(200)
                    SystemParametersInfo(SPI_GETPLATFORMTYPE, 200, pvParam, 0)
                    Dim szPlatform As String = pvParam.ToString()
                    ' The comparison is exact and case-sensitive; any other string leaves the
                    ' result as WindowsCE.
                    Select Case szPlatform
                        Case "PocketPC"
                            m_platform = Platform.PocketPC
                        Case "SmartPhone"
                            m_platform = Platform.Smartphone
                    End Select
            End Select
        Catch ex As Exception
            ' Any failure during detection reports Unknown rather than throwing.
            m_platform = Platform.Unknown
        End Try
        Return m_platform
    End Function

    ''' <summary>
    ''' The inner 7/8 ratio (0.875) is passed to an Integer parameter and rounds to 1, so the factor
    ''' reduces to screen width over the QVGA width for the orientation: 480 wide in portrait gives
    ''' 480/240 = 2, and 640 wide in landscape gives 640/320 = 2.
    ''' </summary>
    Private Function GetScreenResolusionMagX() As Single
        Dim iScreenWidth As Integer
        Dim iScreenHeight As Integer
        Dim iQVGAWidth As Integer
        Dim iBaseUnitX As Integer

        iScreenWidth = Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        iScreenHeight = Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        If iScreenWidth < iScreenHeight Then
            iQVGAWidth = QVGA_WIDTH
        Else
            iQVGAWidth = QVGA_LANDSCAPE_WIDTH
        End If
        iBaseUnitX = 8
        GetScreenResolusionMagX = MulDiv(MulDiv(1, DEF_BASEUNIT_X, iBaseUnitX), _
                                         iScreenWidth, _
                                         iQVGAWidth)
    End Function

    ''' <summary>
    ''' Same rule for height: 14/16 rounds to 1, so the factor is screen height over 320 in portrait
    ''' or over 240 in landscape, for example 640/320 = 2.
    ''' </summary>
    Private Function GetScreenResolusionMagY() As Single
        Dim iScreenWidth As Integer
        Dim iScreenHeight As Integer
        Dim iQVGAHeight As Integer
        Dim iBaseUnitY As Integer

        iScreenWidth = Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        iScreenHeight = Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        If iScreenWidth < iScreenHeight Then
            iQVGAHeight = QVGA_HEIGHT
        Else
            iQVGAHeight = QVGA_LANDSCAPE_HEIGHT
        End If
        iBaseUnitY = 16
        GetScreenResolusionMagY = MulDiv(MulDiv(1, DEF_BASEUNIT_Y, iBaseUnitY), _
                                         iScreenHeight, _
                                         iQVGAHeight)
    End Function

    ''' <summary>
    ''' Converts points to pixels at 96 per inch, then scales by screen width relative to QVGA; 9
    ''' points becomes 12, then 12 * 480 / 240 = 24 on a 480-wide portrait screen.
    ''' </summary>
    Private Function GetFontPointSize(ByVal liFontSize As Integer) As Integer
        Dim iScreenWidth As Integer
        Dim iScreenHeight As Integer
        Dim iQVGAWidth As Integer
        Dim iFontSize As Integer
        Dim iVirtualFontSize As Integer

        iScreenWidth = Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        iScreenHeight = Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        If iScreenWidth < iScreenHeight Then
            iQVGAWidth = QVGA_WIDTH
        Else
            iQVGAWidth = QVGA_LANDSCAPE_WIDTH
        End If
        If liFontSize >= 1 Then
            iFontSize = liFontSize
        Else
            iFontSize = DEF_FONTSIZE
        End If
        ' The Single result is rounded back into an Integer here and on the next line, so
        ' fractional sizes are lost.
        iVirtualFontSize = MulDiv(iFontSize, DEF_LOGPIXELS_Y, 72)
        GetFontPointSize = MulDiv(iVirtualFontSize, iScreenWidth, iQVGAWidth)
    End Function

    ''' <summary>
    ''' The division is floating-point, so the result keeps its fraction until it is stored in an
    ''' Integer; a zero divisor yields infinity or NaN rather than an exception.
    ''' </summary>
    Private Function MulDiv(ByVal liValue1 As Integer, ByVal liValue2 As Integer, ByVal liValue3 As Integer) As Single
        MulDiv = liValue1 * liValue2 / liValue3
    End Function
End Module
