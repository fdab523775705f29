''' <summary>
''' The ALDL serial link on frmMain.SerialPort_ECM: frames out, frames in, and the requests that the
''' device searches, the transfers and the tool windows are built from. A frame is
''' ID LEN MODE DATA... CS, where LEN is &amp;H55 plus the count of MODE and DATA bytes and CS makes
''' the 8-bit sum of the whole frame zero.
''' </summary>
Module ALDLLink
    Private LastRxByte As New Stopwatch()   'Time since the last byte was seen on the line
    Private EchoFrame() As Byte = New Byte(200) {}
    Private TxLength As Integer
    Private EchoIndex As Integer

    ''' <summary>
    ''' Writes the checksum at index LEN - &amp;H55 + 2, so the frame sums to zero.
    ''' </summary>
    Sub ALDLCheckSumTx(ByVal Frame() As Byte)
        Dim Sum As Integer = 0
        Dim CSIndex As Integer = Frame(1) - ByteNumAdd + 2
        For i As Integer = 0 To CSIndex - 1
            Sum = Sum + Frame(i)
        Next
        Frame(CSIndex) = (&H100 - (Sum And &HFF)) And &HFF
    End Sub

    ''' <summary>
    ''' Sends one frame, opening the port first if it is closed, once the line allows it:
    ''' InterFrameDelay ms after the last byte received, WaitForSilence ms of quiet (only while
    ''' connecting when SilenceOnlyConnect is set), and with DetectHeartBeat only right after the
    ''' heartbeat frame. FrameSent tells whether it went out. Anything received before the send is
    ''' dropped, since it cannot be the answer.
    ''' </summary>
    Sub ALDLTxFrame(ByVal Frame() As Byte, ByRef FrameSent As Boolean)
        FrameSent = False
        If Not frmMain.OpenECMPort(False) Then Exit Sub
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        Dim Quiet As Integer = My.Settings.InterFrameDelay
        If (Not My.Settings.SilenceOnlyConnect Or Not DeviceConnected) And My.Settings.WaitForSilence > Quiet Then
            Quiet = My.Settings.WaitForSilence
        End If
        ReceiveALDL()
        Do While LastRxByte.IsRunning And LastRxByte.ElapsedMilliseconds < Quiet And Waited.ElapsedMilliseconds <= My.Settings.ECMCommTimeout * 5
            Threading.Thread.Sleep(1)
            ReceiveALDL()
        Loop
        If My.Settings.DetectHeartBeat Then
            HeartBeatDetected = False
            LookingForHeartBeat = True
            Waited.Reset()
            Waited.Start()
            Do Until HeartBeatDetected Or Waited.ElapsedMilliseconds > My.Settings.HeartBeatTimeOut * 5
                Threading.Thread.Sleep(1)
                ReceiveALDL()
            Loop
            LookingForHeartBeat = False
            If Not HeartBeatDetected Then
                DetailsBoxUpdate(ErrorMsg, "No HeartBeat Detected, Frame Not Sent")
                Exit Sub
            End If
        End If
        TxLength = Frame(1) - ByteNumAdd + 3
        Array.Copy(Frame, EchoFrame, TxLength)
        EchoIndex = 0
        EchoFinished = Not (My.Settings.IgnoreEcho Or My.Settings.AutoEcho)
        RxingFrame = False
        RxFrameReady = False
        CSError = False
        Try
            frmMain.SerialPort_ECM.Write(Frame, 0, TxLength)
            FrameSent = True
        Catch ex As Exception
            DetailsBoxUpdate(ErrorMsg, "Transmit Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The one receive routine: frmMain runs it from the port's DataReceived event and from its
    ''' polling timer. It drops the echo of the frame just sent (with IgnoreEcho as many bytes as
    ''' were sent, with AutoEcho only when they are the frame sent), assembles frames by their
    ''' length byte, and delivers each whole frame whose sum is zero into RxFrame with RxFrameReady
    ''' set; a bad sum sets CSError instead. A gap of more than 50 ms starts a new frame.
    ''' </summary>
    Sub ReceiveALDL()
        Dim RxIn As Byte
        Try
            Do While frmMain.SerialPort_ECM.IsOpen AndAlso frmMain.SerialPort_ECM.BytesToRead > 0
                RxIn = frmMain.SerialPort_ECM.ReadByte()
                If LastRxByte.ElapsedMilliseconds > 50 Then RxingFrame = False
                LastRxByte.Reset()
                LastRxByte.Start()
                SerialActivity = True
                If Not EchoFinished Then
                    If My.Settings.AutoEcho And RxIn <> EchoFrame(EchoIndex) Then
                        ' Not the echo after all: the bytes held back so far are the answer.
                        EchoFinished = True
                        For i As Integer = 0 To EchoIndex - 1
                            AssembleByte(EchoFrame(i))
                        Next
                    Else
                        EchoIndex = EchoIndex + 1
                        EchoFinished = EchoIndex >= TxLength
                        Continue Do
                    End If
                End If
                AssembleByte(RxIn)
            Loop
        Catch ex As Exception
            'The port was closed while reading
        End Try
    End Sub

    Private Sub AssembleByte(ByVal RxIn As Byte)
        If Not RxingFrame Then
            ByteCount = 0
            RxingFrame = True
        End If
        RxByte(ByteCount) = RxIn
        ByteCount = ByteCount + 1
        If ByteCount = 2 And RxIn < ByteNumAdd Then
            RxingFrame = False
        ElseIf ByteCount > 2 AndAlso ByteCount = RxByte(1) - ByteNumAdd + 3 Then
            RxingFrame = False
            FrameReceived(ByteCount)
        End If
    End Sub

    Private Sub FrameReceived(ByVal Length As Integer)
        Dim Sum As Integer = 0
        For i As Integer = 0 To Length - 1
            Sum = Sum + RxByte(i)
        Next
        If (Sum And &HFF) <> 0 Then
            CSError = True
            RxFrameCSOk = False
            Exit Sub
        End If
        If My.Settings.DetectHeartBeat And Length = ExpectedHeartBeatFrame.Length Then
            HeartBeatDetected = True
            For i As Integer = 0 To Length - 1
                If RxByte(i) <> ExpectedHeartBeatFrame(i) Then HeartBeatDetected = False
            Next
            If HeartBeatDetected Then Exit Sub
        End If
        Array.Copy(RxByte, RxFrame, Length)
        Array.Clear(RxFrame, Length, RxFrame.Length - Length)
        RxFrameCSOk = True
        DataRxd = True
        RxFrameReady = True
    End Sub

    ''' <summary>
    ''' Sends TxFrame once, checksum added, and waits ECMCommTimeout x 5 ms for a frame from the
    ''' same device carrying one of the given modes. Other frames, such as chatter, are passed over.
    ''' </summary>
    Function ALDLExchange(ByVal ParamArray Modes() As Byte) As Boolean
        ALDLCheckSumTx(TxFrame)
        ALDLTxFrame(TxFrame, FrameSent)
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        Do While FrameSent And Not CancelTask And Waited.ElapsedMilliseconds <= My.Settings.ECMCommTimeout * 5
            ReceiveALDL()
            If RxFrameReady Then
                RxFrameReady = False
                If RxFrame(0) = TxFrame(0) And Array.IndexOf(Modes, RxFrame(2)) >= 0 Then Return True
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
        Return False
    End Function

    ''' <summary>
    ''' ALDLExchange with up to ECMCommRetries resends, each counted in lblECMRetries.
    ''' </summary>
    Function ALDLRequest(ByVal ParamArray Modes() As Byte) As Boolean
        For Attempt As Integer = 0 To My.Settings.ECMCommRetries
            If ALDLExchange(Modes) Then Return True
            If CancelTask Then Exit For
            frmMain.lblECMRetries.Text += 1
        Next
        Return False
    End Function

    ''' <summary>
    ''' Puts the address into TxFrame from index 3, three bytes above &amp;HFFFF and two below,
    ''' with the length byte to match MODE, the address and DataBytes bytes after it.
    ''' </summary>
    Function SetTxAddress(ByVal Mode As Byte, ByVal Address As Integer, ByVal DataBytes As Integer) As Integer
        Dim Index As Integer = 3
        TxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16)
        TxFrame(2) = Mode
        If Address > &HFFFF Then
            TxFrame(Index) = (Address >> 16) And &HFF
            Index = Index + 1
        End If
        TxFrame(Index) = (Address >> 8) And &HFF
        TxFrame(Index + 1) = Address And &HFF
        TxFrame(1) = ByteNumAdd + Index + DataBytes
        Return Index + 2
    End Function

    ''' <summary>
    ''' Probes the device at DeviceID with a mode 2 read of the address ("Mode2") or a mode 1
    ''' message 8 request ("Mode1_M8"). A locked flash PCM answers the read with a mode 13
    ''' refusal, which counts as an answer. The answer stays in RxFrame.
    ''' </summary>
    Sub ALDLFindDevice(ByVal Address As Integer, ByVal Mode As String)
        ExpectedReturnDeviceID = Convert.ToInt32(My.Settings.DeviceID, 16)
        If Mode = "Mode1_M8" Then
            TxFrame(0) = ExpectedReturnDeviceID
            TxFrame(1) = ByteNumAdd + 2
            TxFrame(2) = Mode1
            TxFrame(3) = Message8
            DeviceConnected = ALDLRequest(Mode1)
        Else
            SetTxAddress(Mode2, Address, 0)
            DeviceConnected = ALDLRequest(Mode2, Mode13_sec)
        End If
    End Sub

    ''' <summary>
    ''' Reads from the address with the given read mode; True when the device answered.
    ''' </summary>
    Function GetModexData(ByVal Mode As Byte, ByVal Address As Integer) As Boolean
        SetTxAddress(Mode, Address, 0)
        Return ALDLRequest(Mode)
    End Function

    ''' <summary>
    ''' Asks the flash PCM for its seed and answers with the key (&amp;H934D - seed); sets
    ''' UnlockedFlashPCM when the PCM accepts it.
    ''' </summary>
    Sub UnlockFlashPCM()
        Dim Key As Integer
        UnlockedFlashPCM = False
        DetailsBoxUpdate(Comms, "Requesting Flash PCM Security Seed...")
        TxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16)
        TxFrame(1) = ByteNumAdd + 2
        TxFrame(2) = Mode13_sec
        TxFrame(3) = 1
        If ALDLRequest(Mode13_sec) AndAlso RxFrame(3) = 1 Then
            Key = (&H934D - (RxFrame(4) * 256 + RxFrame(5))) And &HFFFF
            TxFrame(1) = ByteNumAdd + 4
            TxFrame(3) = 2
            TxFrame(4) = Key >> 8
            TxFrame(5) = Key And &HFF
            If ALDLRequest(Mode13_sec) AndAlso RxFrame(3) = 2 Then UnlockedFlashPCM = (RxFrame(4) = &HAA)
        End If
        If UnlockedFlashPCM Then
            DetailsBoxUpdate(Comms, "Flash PCM Unlocked")
        Else
            DetailsBoxUpdate(ErrorMsg, "Flash PCM Security Unlock Failed")
        End If
    End Sub

    ''' <summary>
    ''' Stops chatter with mode 8 to DeviceID, and to BCMDeviceID when DisableBCMChatter is set.
    ''' OpenPort opens the port first; callers that have it open pass False. Returns True when
    ''' chatter is off, or when the DisableChatter setting says it needs no stopping.
    ''' </summary>
    Function DisableChatter(ByVal OpenPort As Boolean) As Boolean
        If OpenPort AndAlso Not frmMain.OpenECMPort(False) Then Return False
        If Not My.Settings.DisableChatter Then Return True
        DetailsBoxUpdate(Comms, "Disabling Chatter...")
        ChatterDisabled = ChatterMode(My.Settings.DeviceID, Mode8)
        If ChatterDisabled And My.Settings.DisableBCMChatter Then ChatterDisabled = ChatterMode(My.Settings.BCMDeviceID, Mode8)
        ChatterEnabled = Not ChatterDisabled
        If Not ChatterDisabled Then DetailsBoxUpdate(ErrorMsg, "Unable To Disable Chatter")
        Return ChatterDisabled
    End Function

    Sub EnableChatter()
        DetailsBoxUpdate(Comms, "Enabling Chatter...")
        ChatterMode(My.Settings.DeviceID, Mode9)
        If My.Settings.DisableBCMChatter Then ChatterMode(My.Settings.BCMDeviceID, Mode9)
        ChatterDisabled = False
        ChatterEnabled = True
    End Sub

    Private Function ChatterMode(ByVal Device As String, ByVal Mode As Byte) As Boolean
        TxFrame(0) = Convert.ToInt32(Device, 16)
        TxFrame(1) = ByteNumAdd + 1
        TxFrame(2) = Mode
        Return ALDLRequest(Mode)
    End Function

    ''' <summary>
    ''' Reads StartAddress..EndAddress inclusive from the device into Buffer at the same addresses,
    ''' block by block in the high-speed or normal read mode as UseHighSpeedRead says (Auto falls
    ''' back to normal after AutoRetries failed blocks), resending a block up to ECMCommRetries
    ''' times. Cancel stops it. BinaryRxd is set only when the whole range arrived.
    ''' </summary>
    Sub ALDLGetBinData(ByVal StartAddress As Long, ByVal EndAddress As Long, ByVal Buffer() As Byte)
        Dim Address As Long = StartAddress
        Dim HighSpeed As Boolean = My.Settings.UseHighSpeedRead <> "Disabled"
        Dim FailedBlocks As Integer = 0
        Dim Retries As Integer = 0
        Dim Mode, Bytes As Integer
        Dim Timer As Stopwatch = Stopwatch.StartNew()
        BinaryRxd = False
        CancelTask = False
        Do While Address <= EndAddress And Not CancelTask
            Mode = If(HighSpeed, HighSpeedReadMode, NormSpeedReadMode)
            Bytes = If(HighSpeed, HighSpeedReadBytes, NormSpeedReadBytes)
            SetTxAddress(Mode, Address, 0)
            If ALDLExchange(Mode) AndAlso RxFrame(1) = ByteNumAdd + 1 + Bytes Then
                Array.Copy(RxFrame, 3, Buffer, Address, Math.Min(Bytes, EndAddress - Address + 1))
                Address = Address + Bytes
                Retries = 0
                ShowProgress(Address - StartAddress, EndAddress - StartAddress + 1, Timer)
            ElseIf Not CancelTask AndAlso BlockFailed(HighSpeed, My.Settings.UseHighSpeedRead, FailedBlocks, Retries, Address, "Read") Then
                Exit Do
            End If
        Loop
        BinaryRxd = Address > EndAddress
    End Sub

    ''' <summary>
    ''' Writes WriteBin over StartAddress..EndAddress inclusive, block by block in the write modes
    ''' as UseHighSpeedWrite says, each block acknowledged with &amp;HAA, resent and falling back as
    ''' the reads do. A flash PCM writes with the modes of InitVXYKalReadWriteModes, gets a bin's
    ''' checksum fixed in WriteBin first with FlashAutoCSFix, and has the range erased first with
    ''' EraseBeforeWrite. Sets and returns BinaryWritten.
    ''' </summary>
    Function WriteCalibration(ByVal StartAddress As Long, ByVal EndAddress As Long, ByVal What As String) As Boolean
        Dim Address As Long = StartAddress
        Dim HighSpeed As Boolean = My.Settings.UseHighSpeedWrite <> "Disabled"
        Dim FailedBlocks As Integer = 0
        Dim Retries As Integer = 0
        Dim Mode, Bytes, Index As Integer
        Dim Timer As Stopwatch = Stopwatch.StartNew()
        BinaryWritten = False
        CancelTask = False
        If FlashBasedPCM Then
            InitVXYKalReadWriteModes()
            If My.Settings.FlashAutoCSFix And What = "Bin" Then FixCheckSum()
            If My.Settings.EraseBeforeWrite AndAlso Not EraseFlash(StartAddress, EndAddress) Then Return False
        End If
        Do While Address <= EndAddress And Not CancelTask
            Mode = If(HighSpeed, HighSpeedWriteMode, NormSpeedWriteMode)
            Bytes = Math.Min(If(HighSpeed, HighSpeedWriteBytes, NormSpeedWriteBytes), EndAddress - Address + 1)
            Index = SetTxAddress(Mode, Address, Bytes)
            Array.Copy(WriteBin, Address, TxFrame, Index, Bytes)
            If ALDLExchange(Mode) AndAlso RxFrame(3) = &HAA Then
                Address = Address + Bytes
                Retries = 0
                ShowProgress(Address - StartAddress, EndAddress - StartAddress + 1, Timer)
            ElseIf Not CancelTask AndAlso BlockFailed(HighSpeed, My.Settings.UseHighSpeedWrite, FailedBlocks, Retries, Address, What & " Write") Then
                Exit Do
            End If
        Loop
        BinaryWritten = Address > EndAddress
        Return BinaryWritten
    End Function

    ''' <summary>
    ''' Counts a block that failed in lblECMRetries; at Auto, after AutoRetries failed blocks the
    ''' transfer falls back to normal speed. True once the block has been resent ECMCommRetries
    ''' times and the transfer must stop.
    ''' </summary>
    Private Function BlockFailed(ByRef HighSpeed As Boolean, ByVal UseHighSpeed As String, ByRef FailedBlocks As Integer, ByRef Retries As Integer, ByVal Address As Long, ByVal Task As String) As Boolean
        Retries = Retries + 1
        frmMain.lblECMRetries.Text += 1
        If HighSpeed And UseHighSpeed = "Auto" Then
            FailedBlocks = FailedBlocks + 1
            If FailedBlocks >= My.Settings.AutoRetries Then
                DetailsBoxUpdate(Comms, "High Speed " & Task & " Failing, Using Normal Speed")
                HighSpeed = False
                Retries = 0
            End If
        End If
        If Retries > My.Settings.ECMCommRetries Then
            DetailsBoxUpdate(ErrorMsg, "Too Many Retries At " & Hex(Address) & ", " & Task & " Aborted")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Stores the 16-bit sum of WriteBin over CheckSumStart..CheckSumStop, high byte first, at
    ''' CheckSumAddress: the word CheckSumSelectedFile checks.
    ''' </summary>
    Sub FixCheckSum()
        Dim Sum As Integer = 0
        For i As Long = CheckSumStart To CheckSumStop
            Sum = (Sum + WriteBin(i)) And &HFFFF
        Next
        WriteBin(CheckSumAddress) = Sum >> 8
        WriteBin(CheckSumAddress + 1) = Sum And &HFF
        DetailsBoxUpdate(FileOp, "CheckSum Set To " & Hex(Sum))
    End Sub

    ''' <summary>Erases the range with mode 16; True once the PCM acknowledges.</summary>
    Function EraseFlash(ByVal StartAddress As Long, ByVal EndAddress As Long) As Boolean
        DetailsBoxUpdate(Comms, "Erasing " & Hex(StartAddress) & " To " & Hex(EndAddress))
        SetTxAddress(Mode16, 0, 0)
        TxFrame(1) = ByteNumAdd + 7
        For i As Integer = 0 To 2
            TxFrame(3 + i) = (StartAddress >> (16 - 8 * i)) And &HFF
            TxFrame(6 + i) = (EndAddress >> (16 - 8 * i)) And &HFF
        Next
        If ALDLRequest(Mode16) AndAlso RxFrame(3) = &HAA Then Return True
        DetailsBoxUpdate(ErrorMsg, "Erase Failed")
        Return False
    End Function

    ''' <summary>Shows how far a transfer is, the rate so far and the time it still needs.</summary>
    Private Sub ShowProgress(ByVal Done As Long, ByVal Total As Long, ByVal Timer As Stopwatch)
        Dim Rate As Double = Done / Math.Max(Timer.Elapsed.TotalSeconds, 0.001)
        frmMain.pbProgressBar.Maximum = Total
        frmMain.pbProgressBar.Value = Math.Min(Done, Total)
        frmMain.lblDataRate.Text = CInt(Rate) & " B/s"
        frmMain.lblTimeRemaining.Text = CInt(Math.Max(Total - Done, 0) / Math.Max(Rate, 1)) & " s"
    End Sub

End Module
