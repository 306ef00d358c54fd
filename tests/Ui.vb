Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, raises the terminal's keys,
''' presents labels to the stand-in reader and reads the operation log.
''' </summary>
Friend Module Ui
    Public ReadOnly ScansFile As String = Path.GetTempFileName()
    Public ReadOnly LogFile As String = Path.GetTempFileName()
    ' The terminal's trigger key
    Public Const Trigger As Integer = Keys.F20
    Private m_invoker As Control
    Private m_failure As Exception

    Private Function Invoker() As Control
        If m_invoker Is Nothing Then
            Environment.SetEnvironmentVariable("CALIB_SCANS", ScansFile)
            Environment.SetEnvironmentVariable("CBASE_MOLOG", LogFile)
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             AddHandler Application.ThreadException, Sub(sender, e) m_failure = e.Exception
                                             m_invoker = New Control()
                                             m_invoker.CreateControl()
                                             ready.Set()
                                             Application.Run()
                                         End Sub)
            loopThread.IsBackground = True
            loopThread.Start()
            ready.WaitOne()
        End If
        Return m_invoker
    End Function

    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return CType(Invoker().Invoke(work), T)
    End Function

    Public Sub Run(ByVal work As Action)
        Invoker().Invoke(work)
    End Sub

    ''' <summary>
    ''' Starts work on the UI thread without waiting for it, for a click that opens a modal screen.
    ''' </summary>
    Public Sub Post(ByVal work As Action)
        Invoker().BeginInvoke(work)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Integer = Environment.TickCount + 10000
        Do Until Run(condition)
            Assert.True(Environment.TickCount < deadline, "timed out")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Gives the reader and the screen time to act, before checking that something did not happen.
    ''' </summary>
    Public Sub Settle()
        Thread.Sleep(800)
        Run(Sub() Application.DoEvents())
    End Sub

    ''' <summary>
    ''' Raises the form's (or a control's) KeyDown, or KeyUp, with a key value as the terminal sends it.
    ''' </summary>
    Public Sub Key(ByVal form As Control, ByVal value As Integer, Optional ByVal up As Boolean = False)
        Dim raise As MethodInfo = GetType(Control).GetMethod(If(up, "OnKeyUp", "OnKeyDown"), BindingFlags.Instance Or BindingFlags.NonPublic)
        Run(Sub() raise.Invoke(form, New Object() {New KeyEventArgs(CType(value, Keys))}))
    End Sub

    Public Sub Present(ByVal code As Integer, ByVal data As String)
        File.AppendAllText(ScansFile, code & " " & data & vbLf)
    End Sub

    Public Function Log() As String
        Return File.ReadAllText(LogFile)
    End Function

    ''' <summary>
    ''' Starts the main menu on a terminal with the given scan module (1 laser, 2 linear, 0 none)
    ''' and model.
    ''' </summary>
    Public Function OpenMain(Optional ByVal moduleType As Integer = 1, Optional ByVal model As Integer = 30) As frm00LaserScanMain
        Environment.SetEnvironmentVariable("CALIB_MODULE", moduleType.ToString())
        Environment.SetEnvironmentVariable("CALIB_MODEL", model.ToString())
        Return Run(Function()
                       Dim main As New frm00LaserScanMain
                       main.Show()
                       Return main
                   End Function)
    End Function

    ''' <summary>
    ''' Opens a screen from the main menu with its button, and returns the form the menu opened.
    ''' </summary>
    Public Function Open(Of T As Form)(ByVal button As Button, ByVal opened As Func(Of T)) As T
        Dim before As T = opened()
        Run(Sub() button.PerformClick())
        Assert.NotSame(before, opened())
        Return opened()
    End Function

    ''' <summary>
    ''' Closes every screen, and fails when a screen's event handler threw on the way.
    ''' </summary>
    Public Sub CloseAll()
        Run(Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                    form.Close()
                Next
            End Sub)
        Dim failure As Exception = m_failure
        m_failure = Nothing
        Assert.Null(failure)
    End Sub
End Module
