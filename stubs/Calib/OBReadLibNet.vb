' Stand-in for the terminal's laser/linear reader library (Calib.OBReadLibNet.Api): it simulates
' the reader's settings, an open or closed reader and a one-read buffer. While the reader is open,
' each line appended to the scans file (CALIB_SCANS, default scans.txt in the working folder) is
' one label in front of it: "<code> <data>", the code being the type's bit in the scanning-code
' mask. A read fills the buffer and sets the named event "OBRScanningEvent".
Imports System.IO
Imports System.Text
Imports System.Threading

Namespace OBReadLibNet
    Public Class Api
        Private Const OBR_ERROR_NO_DEVICE As Integer = -63727
        Private Shared ReadOnly m_lock As New Object
        Private Shared m_open As Boolean
        Private Shared m_scanning As Boolean
        Private Shared m_timer As Timer
        Private Shared m_filePosition As Long
        Private Shared m_buffer As Byte() = New Byte() {}
        Private Shared m_bufferCode As Integer

        Private Shared m_scanningKey As Integer
        Private Shared m_scanningCode As Integer
        Private Shared m_msiOption As Integer()
        Private Shared m_buffType As Integer
        Private Shared m_notification As Integer
        Private Shared m_scanningType As Integer
        Private Shared m_scanningCounter As Integer
        Private Shared m_swingAngle As Integer
        Private Shared m_focus As Integer
        Private Shared m_checkCounter As Integer
        Private Shared m_multiStepReading As Integer
        Private Shared m_vibrator As Integer
        Private Shared m_gainControl As Integer
        Private Shared m_decodeLevel As Integer

        Shared Sub New()
            OBRLoadConfigFile()
        End Sub

        Private Shared ReadOnly Property ScansFile() As String
            Get
                Dim name As String = Environment.GetEnvironmentVariable("CALIB_SCANS")
                If String.IsNullOrEmpty(name) Then
                    name = "scans.txt"
                End If
                Return Path.GetFullPath(name)
            End Get
        End Property

        ' The driver's defaults.
        Public Shared Function OBRLoadConfigFile() As Integer
            SyncLock m_lock
                m_scanningKey = 0
                m_msiOption = New Integer() {0, 0, 0, 0, 0}
                m_buffType = 0
                m_notification = 0
                m_scanningType = 0
                m_scanningCounter = 1
                m_swingAngle = 0
                m_focus = 0
                m_checkCounter = 1
                m_multiStepReading = 0
                m_vibrator = 1
                m_gainControl = 128
                m_decodeLevel = 0
            End SyncLock
            Return OBRSetDefaultSymbology()
        End Function

        ' The default set of enabled types.
        Public Shared Function OBRSetDefaultSymbology() As Integer
            m_scanningCode = 61
            Return 0
        End Function

        Public Shared Function OBROpen(ByVal hWnd As IntPtr, ByVal mode As Integer) As Integer
            Dim module_type As Integer
            SystemLibNet.Api.E2pRead(106, 0, module_type, 2)
            If module_type <> 1 AndAlso module_type <> 2 Then
                Return OBR_ERROR_NO_DEVICE
            End If
            SyncLock m_lock
                If Not m_open Then
                    ' Only labels presented from now on are in front of the open reader.
                    m_filePosition = If(File.Exists(ScansFile), New FileInfo(ScansFile).Length, 0)
                    m_open = True
                    m_timer = New Timer(AddressOf Poll, Nothing, 50, 50)
                End If
            End SyncLock
            Return 0
        End Function

        Public Shared Function OBRClose() As Integer
            SyncLock m_lock
                If m_timer IsNot Nothing Then
                    m_timer.Dispose()
                    m_timer = Nothing
                End If
                m_open = False
                m_scanning = False
                m_buffer = New Byte() {}
            End SyncLock
            Return 0
        End Function

        Public Shared Function OBRStartScanning(ByVal timer As Integer) As Integer
            m_scanning = True
            Return 0
        End Function

        Public Shared Function OBRStopScanning() As Integer
            m_scanning = False
            Return 0
        End Function

        Public Shared Function OBRGetStatus(ByRef length As Integer, ByRef status As Byte) As Integer
            SyncLock m_lock
                length = m_buffer.Length
                status = If(m_scanning, CByte(1), CByte(0))
            End SyncLock
            Return 0
        End Function

        Public Shared Function OBRGets(ByVal buffer As Byte(), ByRef code As Integer, ByRef length As Byte) As Integer
            SyncLock m_lock
                Dim count As Integer = Math.Min(Math.Min(m_buffer.Length, buffer.Length), 255)
                Array.Copy(m_buffer, buffer, count)
                code = m_bufferCode
                length = CByte(count)
            End SyncLock
            Return 0
        End Function

        Public Shared Function OBRClearBuff() As Integer
            SyncLock m_lock
                m_buffer = New Byte() {}
            End SyncLock
            Return 0
        End Function

        ' Takes the next label in front of the reader, when the reader may read it.
        Private Shared Sub Poll(ByVal state As Object)
            Dim read As Boolean = False
            SyncLock m_lock
                If Not m_open OrElse m_buffer.Length <> 0 OrElse (m_scanningKey = 0 AndAlso Not m_scanning) _
                   OrElse Not File.Exists(ScansFile) Then
                    Return
                End If
                Dim bytes As Byte()
                Using stream As New FileStream(ScansFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                    If stream.Length <= m_filePosition Then
                        Return
                    End If
                    stream.Position = m_filePosition
                    ReDim bytes(CInt(stream.Length - m_filePosition) - 1)
                    stream.Read(bytes, 0, bytes.Length)
                End Using
                Dim start As Integer = 0
                Dim lineEnd As Integer = Array.IndexOf(bytes, CByte(10), start)
                While Not read AndAlso lineEnd >= 0
                    Dim line As String = Encoding.ASCII.GetString(bytes, start, lineEnd - start).TrimEnd(ChrW(13))
                    m_filePosition += lineEnd - start + 1
                    Dim space As Integer = line.IndexOf(" "c)
                    Dim code As Integer
                    ' A label of a type that is not enabled, or a line that is no label, is not read.
                    If space > 0 AndAlso Integer.TryParse(line.Substring(0, space), code) _
                       AndAlso code <> 0 AndAlso (m_scanningCode And code) = code Then
                        m_buffer = Encoding.ASCII.GetBytes(line.Substring(space + 1))
                        m_bufferCode = code
                        read = True
                    End If
                    start = lineEnd + 1
                    lineEnd = Array.IndexOf(bytes, CByte(10), start)
                End While
            End SyncLock
            If read Then
                SystemLibNet.Api.SysSetEvent("OBRScanningEvent")
            End If
        End Sub

        Public Shared Function OBRSetScanningKey(ByVal key As Integer) As Integer
            m_scanningKey = key
            Return 0
        End Function

        Public Shared Function OBRSetScanningCode(ByVal code As Integer) As Integer
            m_scanningCode = code
            Return 0
        End Function

        Public Shared Function OBRSetMSIOption(ByVal option1 As Integer, ByVal option2 As Integer, ByVal option3 As Integer, ByVal option4 As Integer, ByVal option5 As Integer) As Integer
            m_msiOption = New Integer() {option1, option2, option3, option4, option5}
            Return 0
        End Function

        Public Shared Function OBRSetBuffType(ByVal type As Integer) As Integer
            m_buffType = type
            Return 0
        End Function

        Public Shared Function OBRSetScanningNotification(ByVal mode As Integer, ByVal hWnd As IntPtr) As Integer
            m_notification = mode
            Return 0
        End Function

        Public Shared Function OBRSetScanningType(ByVal type As Integer) As Integer
            m_scanningType = type
            Return 0
        End Function

        Public Shared Function OBRGetScanningType(ByRef type As Byte) As Integer
            type = CByte(m_scanningType)
            Return 0
        End Function

        Public Shared Function OBRSetScanningCounter(ByVal count As Integer) As Integer
            m_scanningCounter = count
            Return 0
        End Function

        Public Shared Function OBRSetSwingAngle(ByVal angle As Integer) As Integer
            m_swingAngle = angle
            Return 0
        End Function

        Public Shared Function OBRGetSwingAngle(ByRef angle As Integer) As Integer
            angle = m_swingAngle
            Return 0
        End Function

        Public Shared Function OBRSetFocus(ByVal focus As Integer) As Integer
            m_focus = focus
            Return 0
        End Function

        Public Shared Function OBRGetFocus(ByRef focus As Integer) As Integer
            focus = m_focus
            Return 0
        End Function

        Public Shared Function OBRSetCheckCounter(ByVal count As Integer) As Integer
            m_checkCounter = count
            Return 0
        End Function

        Public Shared Function OBRSetMultiStepReading(ByVal mode As Integer) As Integer
            m_multiStepReading = mode
            Return 0
        End Function

        Public Shared Function OBRSetVibrator(ByVal vibrator As Integer) As Integer
            m_vibrator = vibrator
            Return 0
        End Function

        Public Shared Function OBRGetVibrator(ByRef vibrator As Integer) As Integer
            vibrator = m_vibrator
            Return 0
        End Function

        Public Shared Function OBRSetGainControl(ByVal gain As Integer) As Integer
            m_gainControl = gain
            Return 0
        End Function

        Public Shared Function OBRGetGainControl(ByRef gain As Integer) As Integer
            gain = m_gainControl
            Return 0
        End Function

        Public Shared Function OBRSetDecodeLevel(ByVal level As Integer) As Integer
            m_decodeLevel = level
            Return 0
        End Function

        Public Shared Function OBRGetDecodeLevel(ByRef level As Integer) As Integer
            level = m_decodeLevel
            Return 0
        End Function
    End Class
End Namespace
