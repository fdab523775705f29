''' <summary>
''' The main window: connects to the ECM, starts the read and write tasks and opens the tools. The
''' details box below the buttons logs what happens.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' InitialiseForm and the options summary run before the poll timer is switched on, so the
    ''' first tick calls ReceiveALDL only after the form has been set up.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitialiseForm()
        WriteOptionsToDetails()
        tmrSerialPoll.Enabled = True
    End Sub

    ''' <summary>
    ''' Closing the main window also closes the ECM port if it is open. Any error is logged by
    ''' CloseECMPort, not raised.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseECMPort()
    End Sub

    ''' <summary>
    ''' Opens SerialPort_ECM on the port and baud rate in the settings, unless it is open already.
    ''' Verbose reports the opening in the details box. With LoggerPassThrough set, a Logger V2 on
    ''' the line is then told to pass the traffic through.
    ''' </summary>
    Public Function OpenECMPort(ByVal Verbose As Boolean) As Boolean
        Try
            ' When the port is already open, the call returns True and leaves the name, baud rate,
            ' frame flags and pass-through untouched. A changed port setting therefore takes
            ' effect only after the port has been closed and opened again.
            If Not SerialPort_ECM.IsOpen Then
                SerialPort_ECM.PortName = My.Settings.ECMComPort
                SerialPort_ECM.BaudRate = My.Settings.ECMBaudRate
                SerialPort_ECM.Open()
                ' The three frame flags are reset only on a fresh open, before anything is sent on
                ' the new port.
                RxingFrame = False
                RxFrameReady = False
                EchoFinished = True
                If Verbose Then DetailsBoxUpdate(Comms, SerialPort_ECM.PortName & " Open At " & SerialPort_ECM.BaudRate & " Baud")
                ' The pass-through request goes out once per fresh open and not on every call. If
                ' it gets no answer, that is only logged, and this function still returns True.
                If My.Settings.LoggerPassThrough Then LoggerPassThrough()
            End If
            Return True
        Catch ex As Exception
            DetailsBoxUpdate(ErrorMsg, "Unable To Open " & My.Settings.ECMComPort & ": " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the Logger V2 pass-through frame: pass-through on, to ALDL or '808 by LoggerMode.
    ''' </summary>
    Private Sub LoggerPassThrough()
        TxFrame(0) = LoggerV2_ID
        ' The 3 matches the three bytes that follow, at indexes 2 to 4.
        TxFrame(1) = ByteNumAdd + 3
        TxFrame(2) = Mode22
        TxFrame(3) = LoggerV2_EnablePartPass
        ' The mode text must equal "'808" exactly. Any other value, empty included, selects ALDL
        ' pass-through.
        TxFrame(4) = If(My.Settings.LoggerMode = "'808", LoggerV2_Enable808Pass, LoggerV2_EnableALDLPass)
        If ALDLRequest(Mode22) Then
            DetailsBoxUpdate(Comms, "Logger V2 Pass Through On (" & My.Settings.LoggerMode & ")")
        Else
            DetailsBoxUpdate(ErrorMsg, "Logger V2 Pass Through Not Answered")
        End If
    End Sub

    Public Sub CloseECMPort()
        ' Errors are logged and swallowed, so the disconnect and form-closing paths always carry
        ' on to their next step.
        Try
            If SerialPort_ECM.IsOpen Then
                SerialPort_ECM.Close()
                DetailsBoxUpdate(Comms, SerialPort_ECM.PortName & " Closed")
            End If
        Catch ex As Exception
            DetailsBoxUpdate(ErrorMsg, "Error Closing " & SerialPort_ECM.PortName)
        End Try
    End Sub

    ''' <summary>
    ''' tmrSerialPoll_Tick calls ReceiveALDL too, so received bytes reach the same routine by two
    ''' paths.
    ''' </summary>
    Private Sub SerialPort_ECM_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort_ECM.DataReceived
        ' Raised on a pool thread; the bytes are taken on the form's own thread.
        Me.BeginInvoke(New mydelegate(AddressOf ReceiveALDL))
    End Sub

    Private Sub tmrSerialPoll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSerialPoll.Tick
        ReceiveALDL()
    End Sub

    Private Sub btnECMConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnECMConnect.Click
        ' The button caption picks the action: any caption containing "Disconnect" closes and
        ' resets, and every other caption starts a search.
        If btnECMConnect.Text.Contains("Disconnect") Then
            CloseECMPort()
            InitialiseForm()
            lblStatus.Text = "Disconnected"
            DetailsBoxUpdate(Program, "Disconnected")
        Else
            ConnectToDevice()
        End If
    End Sub

    ''' <summary>
    ''' Opens the port, stops chatter and runs the device searches in turn while the device that
    ''' answered is still unknown, as the Detect settings allow; then sets the buttons and names the
    ''' device in lblStatus.
    ''' </summary>
    Sub ConnectToDevice()
        ' The device state from any earlier connection is cleared first. If the search finds
        ' nothing, it still reads "Nothing Connected" afterwards.
        btnECMConnect.Enabled = False
        btnCancel.Enabled = True
        CancelTask = False
        lblECMRetries.Text = 0
        lblStatus.Text = "Searching..."
        DeviceCodeID_str = "Nothing Connected"
        DeviceVersion = ""
        DeviceConnected = False
        FlashBasedPCM = False
        UnlockedFlashPCM = False
        BinWriteStart = 0
        BinWriteEnd = 0
        ' AndAlso means chatter is only disabled on an open port. If either step fails, no search
        ' runs, DeviceCodeID_str stays "Nothing Connected", and the port is closed and the form
        ' reset below.
        If OpenECMPort(True) AndAlso DisableChatter(False) Then
            FindOSEDevice()
            ' Each later search runs only while the result is still "Unknown ECM/PCM" and its
            ' Detect setting is on. For example, with Kalmaker detection off and an RT factory
            ' device found, the factory search is skipped. DeviceVersion is emptied before each
            ' search starts.
            If DeviceCodeID_str = "Unknown ECM/PCM" And My.Settings.DetectKalmaker Then DeviceVersion = "" : FindKalmakerDevice()
            If DeviceCodeID_str = "Unknown ECM/PCM" And My.Settings.DetectRTFactoryDevices Then DeviceVersion = "" : FindRTFactoryDevice()
            If DeviceCodeID_str = "Unknown ECM/PCM" And My.Settings.DetectFactory Then DeviceVersion = "" : FindFactoryDevice()
            ' Chatter is re-enabled whether or not a device was identified, but only if it had
            ' been disabled.
            If ChatterDisabled Then EnableChatter()
        End If
        If DeviceCodeID_str = "Nothing Connected" Then
            CloseECMPort()
            InitialiseForm()
        Else
            SetUserTaskButtons()
        End If
        ' The status always shows name plus version. With nothing found it reads "Nothing
        ' Connected" followed by a trailing space.
        lblStatus.Text = DeviceCodeID_str & " " & DeviceVersion
        DetailsBoxUpdate(Program, "Device: " & lblStatus.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only a flag is set here. RunTask checks it afterwards to report "Cancelled" rather than
        ' "Failed".
        CancelTask = True
        DetailsBoxUpdate(ErrorMsg, "Cancelling...")
    End Sub

    Private Sub ShowDetailedInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDetailedInformationToolStripMenuItem.Click
        ' The setting, the menu tick and the window height are switched together, so they stay in
        ' step.
        My.Settings.DisplayDetails = Not My.Settings.DisplayDetails
        ShowDetailedInformationToolStripMenuItem.Checked = My.Settings.DisplayDetails
        If My.Settings.DisplayDetails Then
            Me.Height = FormSize_With_Details
        Else
            Me.Height = FormSize_No_Details
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        frmPreferences.Show()
    End Sub

    Private Sub CustomMemoryMappingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomMemoryMappingToolStripMenuItem.Click
        CustomMemoryMapping()
    End Sub

    Private Sub ALDLEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALDLEditorToolStripMenuItem.Click
        ' The main window stays disabled while the editor is open. The ALDL editor's FormClosed
        ' handler enables it again.
        Me.Enabled = False
        frmALDLEditor.Show()
    End Sub

    Private Sub ALDLLoggerConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALDLLoggerConfigToolStripMenuItem.Click
        Me.Enabled = False
        frmALDLLogger.Show()
    End Sub

    Private Sub SendALDLFrameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendALDLFrameToolStripMenuItem.Click
        frmSendALDLFrame.Show()
    End Sub

    Private Sub FlexibleLookupEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlexibleLookupEditorToolStripMenuItem.Click
        frmFlexLookup.Show()
    End Sub

    Private Sub MigrateOSECalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MigrateOSECalToolStripMenuItem.Click
        frmMigrateOSECal.Show()
    End Sub

    ''' <summary>Asks for a bin, then shows what frmIdentifyBin finds in it.</summary>
    Private Sub IdentifyBinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IdentifyBinToolStripMenuItem.Click
        Dim OpenFileDialog As New OpenFileDialog With {.Filter = "BIN Files|*.bin", .Title = "Open Bin File"}
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            ' Using disposes the identify window once its modal dialog closes, so every menu click
            ' gets a new instance.
            Using Identify As New frmIdentifyBin
                Identify.IdentifyBin(OpenFileDialog.FileName)
                Identify.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub PatchNVRAMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PatchNVRAMToolStripMenuItem.Click
        frmPatchNVRAM.Show()
    End Sub

    Private Sub btnGetBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetBin.Click
        If RunTask("Read", "Bin", ROMStart, ROMEnd) Then
            ' The RAM window is cleared in the dump only when the ROM read spans it at both ends.
            If ROMStart <= RAMStart And ROMEnd >= RAMEnd Then ClearBinBuffer("Verbose", RAMStart, RAMEnd)
            SaveDump("BIN Files|*.bin", ROMStart, ROMEnd, False)
        End If
    End Sub

    Private Sub btnGetCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCal.Click
        ' PadOutCal decides whether the saved cal is padded out to the full ROM size.
        If RunTask("Read", "Cal", CALStart, CALEnd) Then SaveDump("CAL Files|*.cal", CALStart, CALEnd, My.Settings.PadOutCal)
    End Sub

    Private Sub btnGetRAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetRAM.Click
        If RunTask("Read", "RAM", RAMStart, RAMEnd) Then SaveDump("RAM Files|*.ram", RAMStart, RAMEnd, False)
    End Sub

    Private Sub btnGetEEPROM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetEEPROM.Click
        If RunTask("Read", "EEPROM", EEPROMStart, EEPROMEnd) Then SaveDump("EEPROM Files|*.eep", EEPROMStart, EEPROMEnd, False)
    End Sub

    Private Sub btnWriteBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteBin.Click
        If OpenFile("bin") AndAlso ValidateFileContents("BIN") Then
            ' ConnectToDevice zeroes both bounds. Unless they have been set to a range with an end
            ' above its start, the whole ROM range is written.
            If BinWriteEnd > BinWriteStart Then
                RunTask("Write", "Bin", BinWriteStart, BinWriteEnd)
            Else
                RunTask("Write", "Bin", ROMStart, ROMEnd)
            End If
        End If
    End Sub

    Private Sub btnWriteCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteCal.Click
        If OpenFile("cal") AndAlso ValidateFileContents("CAL") Then RunTask("Write", "Cal", CALStart, CALEnd)
    End Sub

    ''' <summary>
    ''' Reads the range into DumpBin (Task "Read") or writes WriteBin over it (Task "Write") with
    ''' chatter stopped; True when all of it went through. While it runs only Cancel is live, and
    ''' afterwards SetUserTaskButtons sets the buttons back.
    ''' </summary>
    Function RunTask(ByVal Task As String, ByVal What As String, ByVal StartAddress As Long, ByVal EndAddress As Long) As Boolean
        ' Done stays False when the port cannot be opened or chatter cannot be stopped, so those
        ' cases report "Failed", or "Cancelled" if CancelTask was set.
        Dim Done As Boolean = False
        CancelTask = False
        btnECMConnect.Enabled = False
        DataControl.Enabled = False
        btnCancel.Enabled = True
        lblECMRetries.Text = 0
        lblStatus.Text = Task & " " & What & "..."
        DetailsBoxUpdate(Program, Task & " " & What & " From " & Hex(StartAddress) & " To " & Hex(EndAddress))
        If OpenECMPort(False) AndAlso DisableChatter(False) Then
            If Task = "Read" Then
                ' A read succeeds when ALDLGetBinData leaves BinaryRxd set. The data lands in
                ' DumpBin, which SaveDump saves afterwards.
                ALDLGetBinData(StartAddress, EndAddress, DumpBin)
                Done = BinaryRxd
            Else
                Done = WriteCalibration(StartAddress, EndAddress, What)
            End If
            ' Chatter is restored before the buttons are set back, on success and on failure
            ' alike.
            If ChatterDisabled Then EnableChatter()
        End If
        SetUserTaskButtons()
        ' For example, a read cancelled part-way, with BinaryRxd False and CancelTask True, shows
        ' "Read Bin Cancelled". The log entry uses ErrorMsg for every result except Complete.
        lblStatus.Text = Task & " " & What & If(Done, " Complete", If(CancelTask, " Cancelled", " Failed"))
        DetailsBoxUpdate(If(Done, Program, ErrorMsg), lblStatus.Text)
        Return Done
    End Function

    ''' <summary>
    ''' Saves DumpBin's range to a file chosen in a save dialog. Padded makes the file the ROM size,
    ''' the range at its address and the rest &amp;HFF.
    ''' </summary>
    Sub SaveDump(ByVal Filter As String, ByVal StartAddress As Long, ByVal EndAddress As Long, ByVal Padded As Boolean)
        Dim Data() As Byte
        Dim SaveFileDialog As New SaveFileDialog With {.Filter = Filter, .Title = "Save " & Filter.Split("|"c)(0)}
        ' A dismissed dialog logs and returns before any buffer is built or file written.
        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then
            DetailsBoxUpdate(FileOp, "File Not Saved")
            Exit Sub
        End If
        If Padded Then
            ' The file is the full ROM size, and the range is copied to its own offset, so it must
            ' lie inside ROMStart to ROMEnd. For example, with ROM 0 to &HFFFF and a cal at &H8000
            ' to &H80FF, the file holds 65536 bytes with 256 copied at &H8000.
            Data = Enumerable.Repeat(CByte(&HFF), ROMEnd - ROMStart + 1).ToArray()
            Array.Copy(DumpBin, StartAddress, Data, StartAddress - ROMStart, EndAddress - StartAddress + 1)
        Else
            ' ReDim takes an upper bound, so the length includes both ends: 0 to &H1FF gives 512
            ' bytes.
            ReDim Data(EndAddress - StartAddress)
            Array.Copy(DumpBin, StartAddress, Data, 0, Data.Length)
        End If
        ' An existing file is overwritten. A write error is not caught here.
        System.IO.File.WriteAllBytes(SaveFileDialog.FileName, Data)
        DetailsBoxUpdate(FileOp, "Saved " & Data.Length & " Bytes To " & SaveFileDialog.FileName)
    End Sub

End Class
