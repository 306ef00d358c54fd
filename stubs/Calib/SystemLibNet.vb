' Stand-in for the terminal's system library (Calib.SystemLibNet.Api): it simulates one terminal's
' system calls, its buzzer, its EEPROM's scan module type, its model number, its user-defined keys
' and the named events that the reader sets. CALIB_MODULE and CALIB_MODEL choose the terminal.
Imports System.Collections.Generic
Imports System.Threading

Namespace SystemLibNet
    Public Class Api
        Private Shared ReadOnly m_lock As New Object
        Private Shared ReadOnly m_signaled As New Dictionary(Of String, Boolean)
        Private Shared m_generation As Integer
        Private Shared ReadOnly m_buzzerVolume As New Dictionary(Of Integer, Integer)
        Private Shared ReadOnly m_userDefineKeys As New Dictionary(Of Integer, Integer())
        Private Shared m_userDefineKeyState As Boolean
        Private Shared m_inputMode As Integer
        Private Shared m_emulateMouseState As Integer = 1

        ' Reads an environment setting as a number; a missing or unreadable one gives the default.
        Friend Shared Function Setting(ByVal name As String, ByVal defaultValue As Integer) As Integer
            Dim value As Integer
            If Integer.TryParse(Environment.GetEnvironmentVariable(name), value) Then
                Return value
            End If
            Return defaultValue
        End Function

        ' Sets a named event: one waiter, now or later, is released by it.
        Friend Shared Sub SysSetEvent(ByVal name As String)
            SyncLock m_lock
                m_signaled(name) = True
                Monitor.PulseAll(m_lock)
            End SyncLock
        End Sub

        ' Returns 0 when the event came, -1 on time-out or when SysTerminateWaitEvent released it.
        Public Shared Function SysWaitForEvent(ByVal hEvent As IntPtr, ByVal name As String, ByVal timeout As Integer) As Integer
            Dim deadline As Integer = Environment.TickCount + timeout
            SyncLock m_lock
                Dim generation As Integer = m_generation
                While Not (m_signaled.ContainsKey(name) AndAlso m_signaled(name))
                    If generation <> m_generation Then
                        Return -1
                    End If
                    If timeout < 0 Then
                        Monitor.Wait(m_lock)
                    ElseIf deadline - Environment.TickCount <= 0 OrElse Not Monitor.Wait(m_lock, deadline - Environment.TickCount) Then
                        Return -1
                    End If
                End While
                m_signaled(name) = False
                Return 0
            End SyncLock
        End Function

        Public Shared Function SysTerminateWaitEvent() As Integer
            SyncLock m_lock
                m_generation += 1
                Monitor.PulseAll(m_lock)
            End SyncLock
            Return 0
        End Function

        Public Shared Function SysGetBuzzerVolume(ByVal type As Integer) As Integer
            SyncLock m_lock
                If m_buzzerVolume.ContainsKey(type) Then
                    Return m_buzzerVolume(type)
                End If
            End SyncLock
            Return 3
        End Function

        Public Shared Function SysSetBuzzerVolume(ByVal type As Integer, ByVal volume As Integer) As Integer
            SyncLock m_lock
                m_buzzerVolume(type) = volume
            End SyncLock
            Return 0
        End Function

        ' The model number comes from CALIB_MODEL (default 30); the OS and build from this machine.
        Public Shared Function SysGetModelName(ByRef model As Integer, ByRef osId As Integer, ByRef build As Integer) As Integer
            model = Setting("CALIB_MODEL", 30)
            osId = CInt(Environment.OSVersion.Platform)
            build = Environment.OSVersion.Version.Build
            Return 0
        End Function

        ' Address 106 holds the scan module type, from CALIB_MODULE: 1 laser (default), 2 linear,
        ' 0 none. No other address is simulated.
        Public Shared Function E2pRead(ByVal address As Integer, ByVal offset As Integer, ByRef data As Integer, ByVal length As Integer) As Integer
            If address <> 106 Then
                Return -1
            End If
            data = Setting("CALIB_MODULE", 1)
            Return 0
        End Function

        ' Returns True, as the caller's check for -1 expects of a call that worked.
        Public Shared Function SysGetEmulateMouseState(ByRef state As Integer) As Boolean
            state = m_emulateMouseState
            Return True
        End Function

        Public Shared Function SysSetEmulateMouseState(ByVal state As Integer) As Integer
            m_emulateMouseState = state
            Return 0
        End Function

        Public Shared Function SysSetInputMode(ByVal mode As Integer) As Integer
            m_inputMode = mode
            Return 0
        End Function

        Public Shared Function SysSetNormalUserDefineKey(ByVal key As Integer, ByVal keyBuffer As Integer()) As Integer
            SyncLock m_lock
                m_userDefineKeys(key) = keyBuffer
            End SyncLock
            Return 0
        End Function

        Public Shared Function SysDeleteUserDefineKey(ByVal key As Integer) As Integer
            SyncLock m_lock
                m_userDefineKeys.Remove(key)
            End SyncLock
            Return 0
        End Function

        Public Shared Function SysSetUserDefineKeyState(ByVal state As Boolean) As Integer
            m_userDefineKeyState = state
            Return 0
        End Function
    End Class
End Namespace
