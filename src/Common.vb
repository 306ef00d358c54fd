Imports Calib.SystemLibNet.Api

Module Common
    Public Declare Function GetForegroundWindow Lib "coredll.dll" _
        Alias "GetForegroundWindow" () As IntPtr
    Public Declare Function ImmSetOpenStatus Lib "coredll.dll" _
        Alias "ImmSetOpenStatus" (ByVal hIMC As IntPtr, ByVal fOpen As Boolean) As Boolean
    Private Declare Function FindWindow Lib "coredll.dll" _
        Alias "FindWindow" (ByVal lpClassName As String, ByVal lpWindowName As IntPtr) As IntPtr
    Private Declare Function ShowWindow Lib "coredll.dll" _
        Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Private Declare Function SHFullScreen Lib "aygshell.dll" _
        Alias "SHFullScreen" (ByVal hwndRequester As IntPtr, ByVal dwState As Integer) As Boolean
    ''' <summary>
    ''' The reader driver's call, which the .NET wrapper lacks.
    ''' </summary>
    Public Declare Function OBRSetReadTwiceMode Lib "OBReadLib.dll" _
        Alias "OBRSetReadTwiceMode" (ByVal iMode As Integer) As Integer

    Private Const SW_HIDE As Integer = 0
    Private Const SW_SHOW As Integer = 5
    Private Const SHFS_SHOWTASKBAR As Integer = &H1
    Private Const SHFS_HIDETASKBAR As Integer = &H2
    Private Const SHFS_SHOWSIPBUTTON As Integer = &H4
    Private Const SHFS_HIDESIPBUTTON As Integer = &H8

    'Scan module type, set by the main menu
    Public bLaser As Boolean
    Public bCMOS As Boolean
    Public bNFC As Boolean
    Public bLinear As Boolean

    'Captured at the main menu's load and written back at its close
    Public gVolume As Integer
    Public gVibrator As Integer
    Public gGainMode As Integer
    Public gDecodeLevel As Integer

    'Handed on to the Settings and Advanced screens
    Public iVolume As Integer
    Public iVibrator As Integer
    Public iGainMode As Integer
    Public iDecodeLevel As Integer

    Public frmLaserScanNormal As frm10LaserScanNormal
    Public frmLaserScanNormalAdvance As frm11LaserScanNormalAdvance
    Public frmLaserScanCont As frm20LaserScanCont
    Public frmLaserScanFocus As frm30LaserScanFocus
    Public frmLaserScanChallenge As frm40LaserScanChallenge
    Public frmLaserScanSelectType As frm41LaserScanSelectType
    Public frmLaserScanSetting As frm50LaserScanSetting

    ''' <summary>
    ''' Entry 0 is no type; entries 1 to 17 are the reader's types, DecodeNum being each type's bit in
    ''' the scanning-code mask and the code a read of that type reports.
    ''' </summary>
    Public DecodeName() As String = {"----------", _
        "EAN-13", "EAN-8", "UPC-A", "UPC-E", "Code 39", "Codabar", _
        "Interleaved 2of5", "Code 128", "Code 93", "MSI", "Standard 2of5", "Industrial 2of5", _
        "Matrix 2of5", "Code 11", "GS1 DataBar", "GS1 DataBar Limited", "GS1 DataBar Expanded"}
    Public DecodeNum() As Integer = {0, _
        &H1, &H2, &H4, &H8, &H10, &H20, _
        &H40, &H80, &H100, &H200, &H400, &H800, _
        &H1000, &H2000, &H4000, &H8000, &H10000}

    'Key values the terminal's keys send: F1 to F4 send 1 to 4, Enter sends Return
    Public iUserDefineKeyBufF1() As Integer = {1}
    Public iUserDefineKeyBufF2() As Integer = {2}
    Public iUserDefineKeyBufF3() As Integer = {3}
    Public iUserDefineKeyBufF4() As Integer = {4}
    Public iUserDefineKeyBufEnter() As Integer = {Keys.Return}
    Public iUserDefineKeyBufEnter2() As Integer = {Keys.Return}

    ''' <summary>
    ''' Puts the F1 to F4 key definitions in force while a screen is active.
    ''' </summary>
    Public Sub FunctionKeySet()
        SysSetNormalUserDefineKey(20, iUserDefineKeyBufF1)
        SysSetNormalUserDefineKey(21, iUserDefineKeyBufF2)
        SysSetNormalUserDefineKey(22, iUserDefineKeyBufF3)
        SysSetNormalUserDefineKey(23, iUserDefineKeyBufF4)
        SysSetUserDefineKeyState(True)
    End Sub

    Public Sub FunctionKeyReset()
        SysDeleteUserDefineKey(20)
        SysDeleteUserDefineKey(21)
        SysDeleteUserDefineKey(22)
        SysDeleteUserDefineKey(23)
    End Sub

    Public Sub HideTaskbar()
        ShowWindow(FindWindow("HHTaskBar", IntPtr.Zero), SW_HIDE)
    End Sub

    Public Sub ShowTaskbar()
        ShowWindow(FindWindow("HHTaskBar", IntPtr.Zero), SW_SHOW)
    End Sub

    Public Sub gsFullScreen(ByVal hWnd As IntPtr)
        SHFullScreen(hWnd, SHFS_HIDETASKBAR Or SHFS_HIDESIPBUTTON)
    End Sub

    Public Sub gsRestoreScreen(ByVal hWnd As IntPtr)
        SHFullScreen(hWnd, SHFS_SHOWTASKBAR Or SHFS_SHOWSIPBUTTON)
    End Sub
End Module

Namespace Gateway
    ''' <summary>
    ''' Valued as CBGetPlatform's cases: 0 fills the screen, 1 keeps the designed size.
    ''' </summary>
    Public Enum PlatForm
        Platform_HT330_CE = 0
        Platform_HT330_WM = 1
    End Enum
End Namespace
