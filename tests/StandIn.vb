''' <summary>
''' Starts a socat pseudo-terminal pair and, given an image, the ECM stand-in on one end; the
''' program's Port setting is pointed at the other end. Without an image the test itself is the
''' device: Device writes to and reads from the stand-in's end.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public Shared ReadOnly Root As String = FindRoot()
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ecm-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly SavedImage As String = Path.Combine(Folder, "saved.bin")
    Public Device As FileStream
    Private ReadOnly Socat As Process
    Private ReadOnly Ecm As Process

    Public Sub New(ByVal Image() As Byte, ByVal ParamArray Switches() As String)
        Directory.CreateDirectory(Folder)
        Socat = Process.Start(New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0}/ecm pty,raw,echo=0,link={0}/prog", Folder)) With {.UseShellExecute = False})
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(Folder & "/prog") And File.Exists(Folder & "/ecm") Or Waited.ElapsedMilliseconds > 5000
            Thread.Sleep(20)
        Loop
        If Image Is Nothing Then
            Device = New FileStream(Folder & "/ecm", FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Else
            File.WriteAllBytes(Folder & "/image.bin", Image)
            Dim Start As New ProcessStartInfo("mono", String.Format("{0}/stubs/EcmStandIn/bin/Debug/net48/EcmStandIn.exe {1}/ecm {1}/image.bin --save {2} {3}", Root, Folder, SavedImage, String.Join(" ", Switches))) With {.UseShellExecute = False, .RedirectStandardError = True}
            Ecm = Process.Start(Start)
            Ecm.StandardError.ReadLine()
        End If
    End Sub

    ''' <summary>On the windows' thread: a new main window whose port is this line.</summary>
    Public Function Attach() As WindowsApplication1.frmMain
        Dim Main = UI.NewMainWindow()
        WindowsApplication1.My.MySettings.Default.ECMComPort = Folder & "/prog"
        Return Main
    End Function

    ''' <summary>On the windows' thread: a new main window connected to this line.</summary>
    Public Function Connect(Optional ByVal DeviceID As String = "F4") As WindowsApplication1.frmMain
        Dim Main = Attach()
        WindowsApplication1.My.MySettings.Default.DeviceID = DeviceID
        Main.btnECMConnect.PerformClick()
        Return Main
    End Function

    ''' <summary>Puts the bytes on the line as the device.</summary>
    Public Sub Say(ByVal ParamArray Bytes() As Byte)
        Device.Write(Bytes, 0, Bytes.Length)
        Device.Flush()
    End Sub

    ''' <summary>The bytes the program sent to the line within the time given, at most Count.</summary>
    Public Function Heard(ByVal Count As Integer, ByVal Milliseconds As Integer) As Byte()
        Dim Bytes As New List(Of Byte)
        Dim Reader As Task = Task.Run(Sub()
                                          For i As Integer = 1 To Count
                                              Dim Got As Byte = Device.ReadByte()
                                              SyncLock Bytes
                                                  Bytes.Add(Got)
                                              End SyncLock
                                          Next
                                      End Sub)
        Reader.Wait(Milliseconds)
        SyncLock Bytes
            Return Bytes.ToArray()
        End SyncLock
    End Function

    Private Shared Function FindRoot() As String
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(Folder, "stubs"))
            Folder = Path.GetDirectoryName(Folder.TrimEnd("/"c))
        Loop
        Return Folder
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Run(Sub() WindowsApplication1.My.MyProject.Forms.frmMain.CloseECMPort())
        If Device IsNot Nothing Then Device.Dispose()
        For Each P As Process In {Ecm, Socat}
            If P IsNot Nothing AndAlso Not P.HasExited Then P.Kill()
        Next
        Directory.Delete(Folder, True)
    End Sub
End Class
