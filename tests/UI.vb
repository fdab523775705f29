Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's windows on one thread of their own, as the program does, and answers its
''' modal dialogs, the newest first, from the queue that a test fills: a file path fills and confirms a file dialog,
''' a DialogResult closes a message box, an Action(Of Form) does what it likes with the dialog.
''' A dialog with no answer queued is cancelled and noted in Unexpected.
''' </summary>
Public Module UI
    Private Pump As Control
    Private ReadOnly Ready As New ManualResetEvent(False)
    Private ReadOnly Answers As New Queue(Of Object)
    Private Answering As Boolean
    Public ReadOnly Unexpected As New List(Of String)
    Public ReadOnly Asked As New List(Of String)

    ''' <summary>The program's settings, once its windows' thread has started.</summary>
    Friend ReadOnly Property Settings As WindowsApplication1.My.MySettings
        Get
            Start()
            Return WindowsApplication1.My.MySettings.Default
        End Get
    End Property

    Private Sub Start()
        SyncLock Ready
            If Pump Is Nothing Then
                Dim T As New Thread(AddressOf PumpLoop)
                T.SetApartmentState(ApartmentState.STA)
                T.IsBackground = True
                T.Start()
                Ready.WaitOne()
            End If
        End SyncLock
    End Sub

    Private Sub PumpLoop()
        ' The program reads its settings first on its windows' thread, which ties their saving at
        ' the end to that thread's My.Application.
        Dim FirstRead As WindowsApplication1.My.MySettings = WindowsApplication1.My.MySettings.Default
        Pump = New Control()
        Pump.CreateControl()
        Dim Handle As IntPtr = Pump.Handle
        Dim Ticker As New System.Windows.Forms.Timer() With {.Interval = 50}
        AddHandler Ticker.Tick, AddressOf AnswerDialogs
        Ticker.Start()
        Ready.Set()
        Application.Run()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        If Answering Then Exit Sub
        Answering = True
        Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal And f.Visible)
        If Dialog IsNot Nothing Then
            Asked.Add(Dialog.Text)
            Dim Answer As Object = Nothing
            SyncLock Answers
                If Answers.Count > 0 Then Answer = Answers.Dequeue()
            End SyncLock
            If Answer Is Nothing Then
                Unexpected.Add(Dialog.Text)
                Dialog.DialogResult = DialogResult.Cancel
            ElseIf TypeOf Answer Is String Then
                Dim NameLabel As Label = Dialog.Controls.OfType(Of Label)().First(Function(l) l.Text = "File name:")
                Dialog.Controls.OfType(Of ComboBox)().First(Function(c) Math.Abs(c.Top - NameLabel.Top) < 10).Text = Answer
                ' Clicked after this answer, so that a message the dialog itself shows can be answered.
                Dialog.BeginInvoke(New MethodInvoker(AddressOf Dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick))
            ElseIf TypeOf Answer Is DialogResult Then
                Dialog.DialogResult = Answer
            Else
                CType(Answer, Action(Of Form))(Dialog)
            End If
        End If
        Answering = False
    End Sub

    ''' <summary>Queues the answers to the next dialogs, in order.</summary>
    Public Sub Answer(ByVal ParamArray Replies() As Object)
        SyncLock Answers
            For Each Reply As Object In Replies
                Answers.Enqueue(Reply)
            Next
        End SyncLock
    End Sub

    ''' <summary>Runs the work on the windows' thread and passes back what it throws.</summary>
    Public Sub Run(ByVal Work As Action)
        Start()
        Dim Failure As Exception = Nothing
        Dim Done As IAsyncResult = Pump.BeginInvoke(New MethodInvoker(Sub()
                                                                           Try
                                                                               Work()
                                                                           Catch ex As Exception
                                                                               Failure = ex
                                                                           End Try
                                                                       End Sub))
        If Not Done.AsyncWaitHandle.WaitOne(120000) Then Throw New TimeoutException("The window work did not finish")
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' On the windows' thread: closes the main window of an earlier test, restores the default
    ''' settings and opens a new main window, as the program's start does.
    ''' </summary>
    Public Function NewMainWindow() As WindowsApplication1.frmMain
        For Each Window As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Window.Dispose()
        Next
        WindowsApplication1.My.MyProject.Forms.frmMain = Nothing
        WindowsApplication1.My.MySettings.Default.Reset()
        Answers.Clear()
        Unexpected.Clear()
        Asked.Clear()
        WindowsApplication1.CancelTask = False
        WindowsApplication1.My.MyProject.Forms.frmMain.Show()
        Return WindowsApplication1.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>
    ''' On the windows' thread: ends the program as its last window closes (My.Application's
    ''' Shutdown) and starts it again with the settings it saved.
    ''' </summary>
    Public Function Restart() As WindowsApplication1.frmMain
        For Each Window As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Window.Dispose()
        Next
        GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnShutdown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(WindowsApplication1.My.MyProject.Application, Nothing)
        WindowsApplication1.My.MySettings.Default.Reload()
        WindowsApplication1.My.MyProject.Forms.frmMain = Nothing
        WindowsApplication1.My.MyProject.Forms.frmMain.Show()
        Return WindowsApplication1.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>On the windows' thread: runs the action once, after the time given.</summary>
    Public Sub After(ByVal Milliseconds As Integer, ByVal Action As Action)
        Dim Once As New System.Windows.Forms.Timer() With {.Interval = Milliseconds}
        AddHandler Once.Tick, Sub()
                                  Once.Stop()
                                  Action()
                              End Sub
        Once.Start()
    End Sub

    ''' <summary>
    ''' On the windows' thread: clicks the button as the mouse does, through the message loop, so
    ''' that what the click throws goes where a user's click sends it. Mono's own message queue
    ''' carries the click.
    ''' </summary>
    Public Sub Click(ByVal Button As Control)
        Dim Queue As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim Message As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim Post As Reflection.MethodInfo = Queue.GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), Message, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        For Each Code As Integer In {&H201, &H202}
            Post.Invoke(Nothing, {Button.Handle, [Enum].ToObject(Message, Code), New IntPtr(If(Code = &H201, 1, 0)), New IntPtr(5 + (5 << 16))})
        Next
    End Sub

    ''' <summary>Lets the windows' thread handle its messages for a while.</summary>
    Public Sub Pause(ByVal Milliseconds As Integer)
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        Do While Waited.ElapsedMilliseconds < Milliseconds
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub
End Module
