''' <summary>The link's tool windows, opened from the Tools menu, against the stand-in.</summary>
Public Class ToolWindowTests

    Private Shared Function Logger() As Byte()
        Dim Image() As Byte = Images.Filler(&H10000)
        Images.Put(Image, &HFF80, "OSELogger Cal ", 1, 0, 0)
        Return Image
    End Function

    <Fact>
    Public Sub PreferencesShowTheSettingsAndPortAndOKSavesWhatTheNextConnectUses()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo", "--id", "F5")
            ' The link under /dev gives the pseudo-terminal a port name the Preferences list can
            ' show, so the saved port is selected rather than dropped.
            Process.Start("ln", "-sfn " & Ecm.Folder & "/prog /dev/ttyUSB9").WaitForExit()
            Try
                UI.Run(Sub()
                           Dim Main = UI.NewMainWindow()
                           Settings.ECMComPort = "/dev/ttyUSB9"
                           Main.PreferencesToolStripMenuItem.PerformClick()
                           Dim Prefs = WindowsApplication1.My.MyProject.Forms.frmPreferences
                           ' The Preferences window keeps the main window disabled while it is
                           ' open.
                           Assert.False(Main.Enabled)
                           Assert.Equal("/dev/ttyUSB9", Prefs.cbbECMComPort.SelectedItem)
                           Assert.Equal("F4", Prefs.txtDeviceID.Text)
                           Prefs.cbbVehPresets.SelectedItem = "VS Eco or S/C on Bench"
                           Assert.Equal("F5", Prefs.txtDeviceID.Text)
                           Assert.Equal("4", Prefs.txtInterFrameDelay.Text)
                           Prefs.OK_Button.PerformClick()
                           Assert.True(Main.Enabled)
                           Assert.Equal("F5", Settings.DeviceID)
                           Main.btnECMConnect.PerformClick()
                           Assert.Equal("$12 OSE Pro  ECM 01-00-02", Main.lblStatus.Text)
                           ' Cancel discards what was changed.
                           Main.PreferencesToolStripMenuItem.PerformClick()
                           Prefs = WindowsApplication1.My.MyProject.Forms.frmPreferences
                           Prefs.txtDeviceID.Text = "F6"
                           Prefs.Cancel_Button.PerformClick()
                           Assert.Equal("F5", Settings.DeviceID)
                       End Sub)
            Finally
                ' This runs even when an assertion fails, so the link under /dev does not outlive
                ' the test.
                File.Delete("/dev/ttyUSB9")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AMistakeInAWindowShowsItsMessageAndTheWindowStaysOpen()
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   Main.PreferencesToolStripMenuItem.PerformClick()
                   Dim Prefs = WindowsApplication1.My.MyProject.Forms.frmPreferences
                   ' An empty retry count cannot be converted to an Integer when OK saves it.
                   Prefs.txtECMCommRetries.Text = ""
                   Dim Shown As String = Nothing
                   UI.Answer(New Action(Of Form)(Sub(Dialog)
                                                     ' The message box's text is read from its non-public
                                                     ' msgbox_text field. The box is then closed with OK
                                                     ' so the test can go on.
                                                     Shown = Dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Dialog)
                                                     Dialog.DialogResult = DialogResult.OK
                                                 End Sub))
                   UI.Click(Prefs.OK_Button)
                   ' This waits for the message box to be shown and answered before the text is
                   ' checked.
                   UI.Pause(1000)
                   Assert.Contains("Conversion from string """" to type 'Integer' is not valid", Shown)
                   Assert.True(Prefs.Visible)
                   Prefs.txtECMCommRetries.Text = "3"
                   ' With a valid count, OK saves it as 3 and the window closes.
                   UI.Click(Prefs.OK_Button)
                   UI.Pause(500)
                   Assert.Equal(3, Settings.ECMCommRetries)
                   Assert.False(Prefs.Visible)
                   Assert.Empty(UI.Unexpected)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheLoggerV2PresetMakesThePortOpenWithThePassThroughFrame()
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       Dim Main = UI.NewMainWindow()
                       Main.PreferencesToolStripMenuItem.PerformClick()
                       Dim Prefs = WindowsApplication1.My.MyProject.Forms.frmPreferences
                       ' The preset turns on LoggerPassThrough and sets 38400 baud, both checked
                       ' below.
                       Prefs.cbbIntPresets.SelectedItem = "Logger V2 '808"
                       Prefs.OK_Button.PerformClick()
                       Assert.True(Settings.LoggerPassThrough)
                       Assert.Equal(38400, Settings.ECMBaudRate)
                       Settings.ECMComPort = Line.Folder & "/prog"
                       ' With no retries the open sends its frame once, so exactly six bytes are
                       ' expected.
                       Settings.ECMCommRetries = 0
                       Main.OpenECMPort(True)
                   End Sub)
            ' Opening with pass-through on must send exactly these six bytes. They sum to 512,
            ' zero modulo 256, like the other frames here.
            Assert.Equal(New Byte() {&HE2, &H58, &H22, 3, 0, &HA1}, Line.Heard(6, 2000))
            UI.Run(Sub()
                       Dim Main = WindowsApplication1.My.MyProject.Forms.frmMain
                       Main.CloseECMPort()
                       Settings.LoggerPassThrough = False
                       Main.OpenECMPort(True)
                   End Sub)
            ' With pass-through off, the same open sends nothing within 500 ms.
            Assert.Empty(Line.Heard(1, 500))
        End Using
    End Sub

    <Fact>
    Public Sub CustomMemoryMappingIsValidatedAndUsedToReadAndWrite()
        Dim Image() As Byte = Images.Filler(&H10000)
        ' These are &H800 bytes counting 0 to 255 over and over, so a block written at the wrong
        ' place shows up as a mismatch.
        Dim Cal() As Byte = Enumerable.Range(0, &H800).Select(Function(i) CByte(i And &HFF)).ToArray()
        Using Ecm As New StandIn(Image, "--echo")
            File.WriteAllBytes(Ecm.Folder & "/new.cal", Cal)
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       ' The filler holds no known ID, so the device is unknown and Write Cal
                       ' stays off until a map is given.
                       Assert.StartsWith("Unknown ECM/PCM", Main.lblStatus.Text)
                       Assert.False(Main.btnWriteCal.Enabled)
                       UI.Answer(New Action(Of Form)(Sub(Dialog)
                                                         Dim Map = CType(Dialog, WindowsApplication1.frmUnkownDetails)
                                                         ' ROM end 7FFF makes a read of &H8000 bytes. CAL
                                                         ' &H4000 to &H47FF is &H800 bytes, the size of Cal,
                                                         ' which makes 128 writes of the 16 bytes chosen
                                                         ' below.
                                                         Map.txtROMEnd.Text = "7FFF"
                                                         Map.txtCALStart.Text = "4000"
                                                         Map.txtCALEnd.Text = "47FF"
                                                         Map.cbbReadMode.SelectedItem = 2
                                                         Map.cbbWriteMode.SelectedItem = 10
                                                         Map.cbbBytesToRead.SelectedItem = 64
                                                         Map.cbbBytesToWrite.SelectedItem = 16
                                                         Map.chbWriteEnabled.Checked = True
                                                         Map.BeginInvoke(New MethodInvoker(AddressOf Map.OK_Button1.PerformClick))
                                                     End Sub))
                       Main.CustomMemoryMappingToolStripMenuItem.PerformClick()
                       ' Accepting the map names the device by it, enables Write Cal and saves the
                       ' ROM end.
                       Assert.Equal("Custom Memory Mapping, Write Enabled", WindowsApplication1.DeviceCodeID_str)
                       Assert.True(Main.btnWriteCal.Enabled)
                       Assert.Equal("7FFF", Settings.UKROMEnd)
                       ' The next prompts are answered in order: No, then read.bin as the file the
                       ' read goes to.
                       UI.Answer(DialogResult.No, Ecm.Folder & "/read.bin")
                       Main.btnGetBin.PerformClick()
                       ' This is turned off before the write. The next answer gives new.cal as the
                       ' file to write.
                       Settings.ValidateBeforeWrite = False
                       UI.Answer(Ecm.Folder & "/new.cal")
                       Main.btnWriteCal.PerformClick()
                       ' The write ran in mode 10, as chosen in the map.
                       Assert.Equal(10, WindowsApplication1.HighSpeedWriteMode)
                   End Sub)
            ' The read file must equal the image's first &H8000 bytes, one byte for each address
            ' up to the ROM end 7FFF.
            Assert.Equal(Image.Take(&H8000).ToArray(), File.ReadAllBytes(Ecm.Folder & "/read.bin"))
            Assert.Equal(Cal, File.ReadAllBytes(Ecm.SavedImage).Skip(&H4000).Take(&H800).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ACustomMapWithABadRangeOrLengthIsRejected()
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   ' The answers come in order: the filled dialog posts OK, the error message gets
                   ' OK, and when the dialog comes back it is cancelled.
                   UI.Answer(New Action(Of Form)(Sub(Dialog)
                                                     Dim Map = CType(Dialog, WindowsApplication1.frmUnkownDetails)
                                                     ' A start of &H8000 above an end of &H7FFF is a bad
                                                     ' ROM range. The CAL end 4010 draws the multiple
                                                     ' error, and clearing the read count leaves no byte
                                                     ' count selected.
                                                     Map.txtROMStart.Text = "8000"
                                                     Map.txtROMEnd.Text = "7FFF"
                                                     Map.txtCALEnd.Text = "4010"
                                                     Map.cbbBytesToRead.SelectedIndex = -1
                                                     Map.BeginInvoke(New MethodInvoker(AddressOf Map.OK_Button1.PerformClick))
                                                 End Sub),
                             DialogResult.OK,
                             New Action(Of Form)(Sub(Dialog) Dialog.BeginInvoke(New MethodInvoker(AddressOf CType(Dialog, WindowsApplication1.frmUnkownDetails).Cancel_Button1.PerformClick))))
                   Main.CustomMemoryMappingToolStripMenuItem.PerformClick()
                   Assert.Contains("ROM Address Range Error", Main.rtbDetails.Text)
                   Assert.Contains("CAL Address Multiple Error", Main.rtbDetails.Text)
                   Assert.Contains("Mode Or Byte Count Not Selected", Main.rtbDetails.Text)
                   ' None of the rejected values was saved: the read count is still 64 and no
                   ' device is named.
                   Assert.Equal(64, Settings.UK_ReadBytes)
                   Assert.Equal("Nothing Found", WindowsApplication1.DeviceCodeID_str)
                   Assert.Empty(UI.Unexpected)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoggerConfigReadsAndSetsTheLoggersClock()
        Using Ecm As New StandIn(Logger(), "--echo", "--id", "F2")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect("F2")
                       Assert.StartsWith("OSE Logger", Main.lblStatus.Text)
                       Main.ALDLLoggerConfigToolStripMenuItem.PerformClick()
                       Dim Clock = WindowsApplication1.My.MyProject.Forms.frmALDLLogger
                       ' The read fills the fields from the logger, whose year is this year.
                       Clock.btnGetLoggerConfig.PerformClick()
                       Assert.Equal(CStr(Date.Now.Year), Clock.txtYear.Text)
                       ' An impossible date leaves the clock as it was.
                       Clock.txtYear.Text = "2001"
                       Clock.txtMonth.Text = "13"
                       ' This answers the message the write shows.
                       UI.Answer(DialogResult.OK)
                       Clock.btnWriteLoggerConfig.PerformClick()
                       Clock.btnGetLoggerConfig.PerformClick()
                       Assert.Equal(CStr(Date.Now.Year), Clock.txtYear.Text)
                       Clock.txtYear.Text = "2001"
                       Clock.txtMonth.Text = "2"
                       UI.Answer(DialogResult.OK)
                       Clock.btnWriteLoggerConfig.PerformClick()
                       ' The year is cleared so that the 2001 checked below can only come from the
                       ' read.
                       Clock.txtYear.Text = ""
                       Clock.btnGetLoggerConfig.PerformClick()
                       Assert.Equal("2001", Clock.txtYear.Text)
                       Assert.Equal("2", Clock.txtMonth.Text)
                       ' A month past a byte stops the write and closes the port.
                       Clock.txtMonth.Text = "300"
                       ' 300 does not fit in a byte, so the conversion throws OverflowException
                       ' out of the click.
                       Assert.ThrowsAny(Of OverflowException)(Sub() Clock.btnWriteLoggerConfig.PerformClick())
                       Assert.False(Main.SerialPort_ECM.IsOpen)
                       Clock.Close()
                       ' Closing the logger window enables the main window again.
                       Assert.True(Main.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TheLoggerPassesOverAnAnswerToAnotherCommand()
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       Dim Main = Line.Attach()
                       ' With echo handling off, the program reads every byte the device end
                       ' sends.
                       Settings.IgnoreEcho = False
                       Settings.ECMCommRetries = 1
                       Settings.DeviceID = "F2"
                       Main.ALDLLoggerConfigToolStripMenuItem.PerformClick()
                       Dim Clock = WindowsApplication1.My.MyProject.Forms.frmALDLLogger
                       Clock.txtYear.Text = ""
                       ' After 100 ms the device end sends a frame whose checksum is good, since
                       ' it sums to 512, but which is not the answer the read is waiting for.
                       UI.After(100, Sub() Line.Say(&HF2, &H56, &H21, &H97))
                       Clock.btnGetLoggerConfig.PerformClick()
                       Assert.Contains("Unknown Frame Error, ReSending...", Main.rtbDetails.Text)
                       ' With one retry and no further answer, nothing is filled in and the year
                       ' stays empty.
                       Assert.Equal("", Clock.txtYear.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SendFrameShowsTheAnswerATimeoutAndRefusesAShortLength()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Attach()
                       Settings.ECMCommRetries = 1
                       Main.SendALDLFrameToolStripMenuItem.PerformClick()
                       Dim Sender = WindowsApplication1.My.MyProject.Forms.frmSendALDLFrame
                       Sender.chkAutoCalculateCS.Checked = True
                       ' With auto checksum on, AE is appended. F4+56+08 is &H152, and &HAE brings
                       ' the sum to &H200, zero modulo 256.
                       Sender.txtFrame.Text = "F4,56,08"
                       Sender.btnSendCommand.PerformClick()
                       Assert.Contains("Rx'd Frame = F4, 56, 8, AE,", Sender.rtbDetails.Text)
                       ' Bytes written with 0x prefixes are accepted too. Nothing answers F9, so
                       ' the wait ends in No Response.
                       Sender.txtFrame.Text = "0xF9, 0x56, 0x08"
                       Sender.btnSendCommand.PerformClick()
                       Assert.Contains("No Response", Sender.rtbDetails.Text)
                       UI.Answer(DialogResult.OK)
                       ' The length byte &H50 is below the &H56 of a four-byte frame, so it states
                       ' fewer bytes than are given. The OK answer closes the message, and no Tx
                       ' line for it may appear.
                       Sender.txtFrame.Text = "F4,50,08"
                       Sender.btnSendCommand.PerformClick()
                       Assert.Empty(UI.Unexpected)
                       Assert.DoesNotContain("Tx'd Frame = F4, 50", Sender.rtbDetails.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RecurringAndBCMChatterSendsRepeat()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Attach()
                       Main.SendALDLFrameToolStripMenuItem.PerformClick()
                       Dim Sender = WindowsApplication1.My.MyProject.Forms.frmSendALDLFrame
                       Sender.txtFrame.Text = "F4,56,08,AE"
                       ' The frame repeats every 100 ms through the 1000 ms pause below. The count
                       ' is then checked against the wide range 3 to 20 so that timing jitter does
                       ' not fail the test.
                       Sender.lblRecurringTime_ms.Text = "100"
                       Sender.chbRecurringEnable.Checked = True
                       Sender.btnSendCommand.PerformClick()
                       UI.Pause(1000)
                       Sender.chbRecurringEnable.Checked = False
                       ' This lets the last send finish before the Tx lines are counted.
                       UI.Pause(300)
                       Dim Sends As Integer = Sender.rtbDetails.Lines.Count(Function(l) l.Contains("Tx'd Frame = F4, 56, 8, AE"))
                       Assert.InRange(Sends, 3, 20)
                       Sender.chkSendBCM.Checked = True
                       Sender.btnSendCommand.PerformClick()
                       UI.Pause(500)
                       Sender.chkSendBCM.Checked = False
                       UI.Pause(300)
                       ' Both frames must have gone out while BCM chatter was on.
                       Assert.Contains("Tx'd Frame = B8, 57, 6A, A9, DE,", Sender.rtbDetails.Text)
                       Assert.Contains("Tx'd Frame = 40, 58, E5, 5E, 6, 1F,", Sender.rtbDetails.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ListenShowsTheChatterUntilStopped()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--chatter")
            UI.Run(Sub()
                       Dim Main = Ecm.Attach()
                       Main.SendALDLFrameToolStripMenuItem.PerformClick()
                       Dim Sender = WindowsApplication1.My.MyProject.Forms.frmSendALDLFrame
                       ' The click below returns only when listening ends, so the stopping click
                       ' is scheduled 1 second ahead with UI.After.
                       UI.After(1000, Sub() Sender.btnListenChatter.PerformClick())
                       Sender.btnListenChatter.PerformClick()
                       Assert.Contains("Rx'd Frame = F4, 96, 1, ", Sender.rtbDetails.Text)
                       Assert.Equal("Listen To Chatter", Sender.btnListenChatter.Text)
                       ' Stopping the listen restores the button text and closes the port.
                       Assert.False(Main.SerialPort_ECM.IsOpen)
                       ' Closing the window while listening ends the listen too.
                       UI.After(1000, Sub() Sender.Close())
                       Sender.btnListenChatter.PerformClick()
                       Assert.False(Main.SerialPort_ECM.IsOpen)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ListeningReportsAFrameWithABadChecksum()
        Using Line As New StandIn(Nothing)
            UI.Run(Sub()
                       Dim Main = Line.Attach()
                       Settings.ECMCommRetries = 1
                       Main.SendALDLFrameToolStripMenuItem.PerformClick()
                       Dim Sender = WindowsApplication1.My.MyProject.Forms.frmSendALDLFrame
                       ' These bytes sum to 513, one modulo 256, so listening must report the
                       ' checksum failure.
                       UI.After(100, Sub() Line.Say(&HF4, &H56, &H8, &HAF))
                       Sender.btnListenChatter.PerformClick()
                       Assert.Contains("Rx'd frame checksum fail", Sender.rtbDetails.Text)
                   End Sub)
        End Using
    End Sub
End Class
