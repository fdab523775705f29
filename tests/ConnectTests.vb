Public Class ConnectTests
    <Fact>
    Public Sub ConnectNamesAnOSE12PAndItsVersionAndDisconnectCloses()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo", "--chatter")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       Assert.Equal("$12 OSE Pro  ECM 01-00-02", Main.lblStatus.Text)
                       Assert.True(Main.btnWriteCal.Enabled)
                       Assert.False(Main.btnGetEEPROM.Enabled)
                       Assert.Equal("Disconnect", Main.btnECMConnect.Text)
                       Main.btnECMConnect.PerformClick()
                       Assert.False(Main.SerialPort_ECM.IsOpen)
                       Assert.False(Main.DataControl.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectFindsAKalmakerAfterTheOSESearch()
        Using Ecm As New StandIn(Images.KalmakerW50(), "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       Assert.Equal("Kalmaker Workshop W50 PCM 01-02-03", Main.lblStatus.Text)
                       Assert.Equal(&H5BFF, WindowsApplication1.CALEnd)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectFindsAnOpenProjectFactoryDevice()
        Using Ecm As New StandIn(Images.OpenProject11C(), "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       Assert.Equal("Factory RT 11CR VR V8 AUTO PCM delcohacking.net", Main.lblStatus.Text)
                       Assert.True(Main.btnWriteCal.Enabled)
                       Assert.False(Main.btnWriteBin.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectUnlocksALockedFlashPCM()
        ' --locked refuses reads and writes until the seed and key exchange: a key of (0x934D −
        ' seed) and 0xFFFF unlocks, e.g. seed 0x1234 needs key 0x8119. --id F7 leaves frames for
        ' the default ID unanswered.
        Using Ecm As New StandIn(Images.FlashVY(), "--echo", "--locked", "--id", "F7")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect("F7")
                       Assert.Equal("VY Flash PCM ", Main.lblStatus.Text)
                       Assert.True(WindowsApplication1.UnlockedFlashPCM)
                       Assert.Equal("92118B", WindowsApplication1.DeviceCodeBase)
                       Assert.Equal("6H8VYK69L12345678", WindowsApplication1.DeviceVIN)
                       Assert.True(Main.btnWriteBin.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NothingAnsweringLeavesOnlyConnectLive()
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       ' Lowered before Connect so the search runs with one retry against a line
                       ' where nothing answers.
                       WindowsApplication1.My.MySettings.Default.ECMCommRetries = 1
                       Dim Main = Line.Connect()
                       Assert.StartsWith("Nothing Connected", Main.lblStatus.Text)
                       Assert.False(Main.SerialPort_ECM.IsOpen)
                       Assert.Equal("Connect To ECM", Main.btnECMConnect.Text)
                   End Sub)
        End Using
    End Sub
End Class
