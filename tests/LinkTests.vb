''' <summary>The frame rules of the serial link, with the test as the device on the line.</summary>
Public Class LinkTests

    Private Shared Sub Wire(ByVal Line As StandIn, ByVal ParamArray Bytes() As Byte)
        Line.Say(Bytes)
        UI.Pause(20)
        WindowsApplication1.ReceiveALDL()
    End Sub

    <Fact>
    Public Sub CheckSumMakesTheFrameSumToZero()
        Dim Frame() As Byte = {&HF4, &H58, &H2, &HFF, &H80, 0, &H99}
        ' F4+58+02+FF+80 is 717, which is &HCD modulo 256, and 256 minus &HCD is &H33. The frame
        ' is six bytes, as &H58 frames are in the next test, so the sum lands at index 5 and the
        ' seventh byte &H99 stays untouched.
        WindowsApplication1.ALDLCheckSumTx(Frame)
        Assert.Equal(&H33, Frame(5))
        Assert.Equal(&H99, Frame(6))
    End Sub

    <Fact>
    Public Sub FramesAreAssembledAcrossReadsAndABadSumIsNotDelivered()
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       Dim Main = Line.Attach()
                       Assert.True(Main.OpenECMPort(False))
                       WindowsApplication1.RxFrameReady = False
                       Wire(Line, &HF4, &H58)
                       Assert.False(WindowsApplication1.RxFrameReady)
                       ' The two bytes before left no frame; these four complete a six-byte frame
                       ' whose bytes sum to 512, zero modulo 256, so it is delivered.
                       Wire(Line, &H2, &H12, &H34, &H6C)
                       Assert.True(WindowsApplication1.RxFrameReady)
                       Assert.Equal(New Byte() {&HF4, &H58, &H2, &H12, &H34, &H6C}, WindowsApplication1.RxFrame.Take(6).ToArray())
                       WindowsApplication1.RxFrameReady = False
                       ' These bytes sum to 513, one modulo 256, so the frame sets CSError and
                       ' RxFrameReady stays False.
                       Wire(Line, &HF4, &H56, &H8, &HAF)
                       Assert.True(WindowsApplication1.CSError)
                       Assert.False(WindowsApplication1.RxFrameReady)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TheEchoOfTheSentFrameIsDropped()
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       Dim Main = Line.Attach()
                       Main.OpenECMPort(False)
                       Dim Sent As Boolean
                       Dim Request() As Byte = {&HF4, &H56, &H8, &HAE}
                       ' IgnoreEcho drops as many bytes as were sent, whatever they are.
                       WindowsApplication1.ALDLTxFrame(Request, Sent)
                       Assert.True(Sent, "sent")
                       ' The device end repeats the request byte for byte, as an interface echo
                       ' would.
                       Wire(Line, &HF4, &H56, &H8, &HAE)
                       Assert.False(WindowsApplication1.RxFrameReady, "echo")
                       Wire(Line, &HF4, &H56, &H9, &HAD)
                       Assert.True(WindowsApplication1.RxFrameReady, "answer")
                       ' AutoEcho drops them only while they match, so an interface without echo still delivers.
                       Settings.IgnoreEcho = False
                       Settings.AutoEcho = True
                       WindowsApplication1.ALDLTxFrame(Request, Sent)
                       ' Here the line carries only the answer, with no echo before it, and it
                       ' must still arrive whole, as the check of its third byte shows.
                       Wire(Line, &HF4, &H56, &H9, &HAD)
                       Assert.True(WindowsApplication1.RxFrameReady)
                       Assert.Equal(9, WindowsApplication1.RxFrame(2))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WithDetectHeartBeatFramesGoOutOnlyAfterTheHeartbeat()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo", "--heartbeat")
            UI.Run(Sub()
                       Dim Main = Ecm.Attach()
                       Settings.DetectHeartBeat = True
                       Main.btnECMConnect.PerformClick()
                       Assert.Equal("$12 OSE Pro  ECM 01-00-02", Main.lblStatus.Text)
                   End Sub)
        End Using
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       Dim Main = Line.Attach()
                       Settings.DetectHeartBeat = True
                       Settings.HeartBeatTimeOut = 20
                       Main.OpenECMPort(False)
                       ' Sent starts True, so the False below shows that ALDLTxFrame cleared it.
                       Dim Sent As Boolean = True
                       WindowsApplication1.ALDLTxFrame({&HF4, &H56, &H8, &HAE}, Sent)
                       Assert.False(Sent)
                       Assert.Contains("No HeartBeat Detected", Main.rtbDetails.Text)
                   End Sub)
            ' Read after the window thread is done: no byte reaches the device end within 300 ms,
            ' so the refused frame never went out.
            Assert.Empty(Line.Heard(1, 300))
        End Using
    End Sub
End Class
