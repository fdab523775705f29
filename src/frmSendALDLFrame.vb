''' <summary>
''' Sends hand-typed or built-in frames over frmMain's ECM serial port and logs the frames it sends,
''' receives or overhears, with frmMain disabled while this form is open. The send button handler
''' parses the typed hex into the shared TxFrame buffer, or swaps in the next entry of a built-in
''' frame sequence, then transmits it and polls the shared RxFrameReady flag for a reply.
''' tmrRecurringTimer re-runs that handler for repeated single frames or for stepping through the
''' sequence. InitCommPort reopens and configures the port before the first send or listen.
''' ListenToChatter logs incoming frames until ListenForChatter is cleared or too many consecutive
''' failures occur.
''' </summary>
Public Class frmSendALDLFrame
    Dim FormInitComplete As Boolean = False
    ''' <summary>
    ''' Index of the next built-in frame to send; it advances after each send and is reset to 0 when
    ''' the sequence wraps or the checkbox changes.
    ''' </summary>
    Dim BCMChatterCounter As Byte = 0

    Private Sub frmSendALDLFrame_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Enabled = True
        Me.btnListenChatter.Text = "Stop Listening"
        ' Ends a listen still running, which then closes the port.
        ListenForChatter = False
        ProgramFunctions.DetailsBoxUpdate("Blue", "Ended Send ALDL and Listen For Chatter")
    End Sub

    Private Sub frmSendALDLFrame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disabling frmMain makes this form behave modally; FormClosed re-enables it.
        frmMain.Enabled = False
    End Sub

    Private Sub btnSendCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendCommand.Click
        Dim ct As Integer
        Dim FrameSize As Integer
        Dim ReturnString As String
        Dim RetryCount As Integer
        ' The sequence is rebuilt on every click, so its order and its 17 entries are fixed;
        ' BCMChatterCounter indexes into it across clicks.
        Dim BCMChatter As New List(Of Byte())

        'These settings are for VIN reading for 92-95 ALDL PCM
        BCMChatter.Add(New Byte() {&HB8, &H57, &H6A, &HA9, &HDE})
        BCMChatter.Add(New Byte() {&H40, &H58, &HE5, &H5E, &H6, &H1F})
        BCMChatter.Add(New Byte() {&H41, &H68, &H12, &H40, &H0, &H0, &H48, &H41, &H0, &H0, &H70, &HF8, &H22, &H0, &H0, &H10, &H0, &H0, &H0, &H0, &H0, &HE2})
        BCMChatter.Add(New Byte() {&HA8, &H55, &H3})
        BCMChatter.Add(New Byte() {&H20, &H55, &H8B})
        BCMChatter.Add(New Byte() {&H21, &H5F, &H9, &H3C, &H10, &H0, &H0, &H0, &H0, &H0, &H0, &H44, &HE7})
        BCMChatter.Add(New Byte() {&H90, &H55, &H1B})
        BCMChatter.Add(New Byte() {&H91, &H59, &H3, &H1D, &H0, &H0, &HF6})
        BCMChatter.Add(New Byte() {&HA0, &H55, &HB})
        BCMChatter.Add(New Byte() {&HA1, &H58, &H2, &H9, &H0, &HFC})
        BCMChatter.Add(New Byte() {&H11, &H5D, &H7, &HFF, &H10, &H40, &H6, &H0, &H0, &H0, &H36})

        'similer VIN approach for 95-96 vehicles
        BCMChatter.Add(New Byte() {&HB8, &H57, &H6A, &HA9, &HDE})
        BCMChatter.Add(New Byte() {&H40, &H58, &HE5, &H5E, &H6, &H1F})
        BCMChatter.Add(New Byte() {&H41, &H68, &H12, &H40, &H0, &H0, &H48, &H41, &H0, &H0, &H70, &HF8, &H22, &H0, &H0, &H10, &H0, &H0, &H0, &H0, &H0, &HE2})

        BCMChatter.Add(New Byte() {&H20, &H55, &H8B})
        BCMChatter.Add(New Byte() {&H21, &H5F, &H9, &H3C, &H10, &H0, &H0, &H0, &H0, &H0, &H0, &H44, &HE7})
        BCMChatter.Add(New Byte() {&H8, &H55, &HA3}) 'this command is used as the get VIN command for 95-96 vehicles

        ReturnString = txtFrame.Text


        Dim bResponseReceived As Boolean = False

        FrameSize = 0

        Try
            ' The timer is stopped first so a tick cannot fire another send while this one waits
            ' in the DoEvents loop below. It is only re-armed at the end. If an exception jumps to
            ' the Catch, its message is shown and recurring sending stays off.
            tmrRecurringTimer.Enabled = False

            If FormInitComplete = False Then
                ' Runs only until one initialisation succeeds; a failed InitCommPort leaves
                ' FormInitComplete False, so the next send tries again.
                Call InitCommPort()
            End If

            ' For example "0x41, 0x68, 0x12" becomes "41,68,12" and splits into three hex fields.
            Dim FrameToSend As String = Replace(Replace(Me.txtFrame.Text, " ", ""), "0x", "")
            Dim FrameArray() As String = Split(FrameToSend, ",")

            'If string is comma seperated bytes, then convert each byte and put into array
            'otherwise only one byte to send which in frame will be 0
            If FrameArray.Length >= 2 Then
                For ct = 0 To FrameArray.Length - 1
                    ' Each field is parsed as hex with "0x" and spaces already removed. A non-hex
                    ' field throws and ends the send with its message.
                    TxFrame(ct) = Convert.ToInt32(FrameArray(ct), 16)
                Next

            Else
                ' A single value gives a length byte of 0, so the frame is rejected by the length
                ' check below unless a built-in frame replaces it.
                TxFrame(1) = 0
            End If

            If chkSendBCM.Checked = True Then
                ' Only the built-in frame's own bytes are copied over; any TxFrame bytes past its
                ' length keep earlier values, but the length byte limits what is sent.
                For ct = 0 To BCMChatter(BCMChatterCounter).Length - 1
                    TxFrame(ct) = BCMChatter(BCMChatterCounter)(ct)
                Next
            End If


            'PCM tx frame info limit. ALDL framesize is increased by 3 to give true frame size
            If TxFrame(1) < ByteNumAdd Then
                ' ByteNumAdd (0x55) is the smallest length byte, which gives a 3-byte frame.
                MsgBox("Check number of bytes, it must be 0x55 or greater", MsgBoxStyle.OkCancel, "Error")
            Else
                'If Checked then automatically calculate the CheckSum otherwise take it as having been input with the frame already
                If chkAutoCalculateCS.Checked = True Then
                    ALDLCheckSumTx(TxFrame)
                End If

                'Transmit Frame

                Do Until RetryCount > My.Settings.ECMCommRetries Or CancelTask = True Or bResponseReceived

                    ALDLTxFrame(TxFrame, FrameSent)
                    ct = 0
                    ReturnString = "Tx'd Frame = "
                    ' The length byte minus ByteNumAdd plus 3 is the whole frame length, e.g. a
                    ' length byte of 0x58 gives 0x58 - 0x55 + 3 = 6 bytes logged.
                    FrameSize = TxFrame(1) - ByteNumAdd + 3
                    Do Until ct = FrameSize
                        ReturnString = ReturnString & Hex(TxFrame(ct)) & ", "
                        ct = ct + 1
                    Loop

                    Me.TextBoxUpdate("Green", ReturnString)
                    ProgramFunctions.DetailsBoxUpdate("Green", ReturnString)

                    ' In sequence mode no reply is awaited: the frame counts as answered so it is
                    ' sent only once, and any pending receive flag is dropped.
                    If chkSendBCM.Checked Then

                        bResponseReceived = True
                        RxFrameReady = False

                    Else

                        'This loop simply waits 
                        stopWatch.Reset()
                        stopWatch.Start()

                        'wait for an rx response
                        Do Until RxFrameReady Or stopWatch.ElapsedMilliseconds > My.Settings.ECMCommTimeout * 5
                            System.Windows.Forms.Application.DoEvents()
                            System.Threading.Thread.Sleep(0)
                        Loop
                        stopWatch.Stop()

                        'check if we got a response
                        If RxFrameReady Then
                            ct = 0
                            ReturnString = "Rx'd Frame = "
                            ' Logging stops at 130 bytes even if the received length byte implies
                            ' more.
                            Do Until ct = RxFrame(1) - ByteNumAdd + 3 Or ct = 130
                                ReturnString = ReturnString & Hex(RxFrame(ct)) & ", "
                                ct = ct + 1
                            Loop

                            Me.TextBoxUpdate("White", ReturnString)
                            ProgramFunctions.DetailsBoxUpdate("White", ReturnString)
                            bResponseReceived = True
                            RxFrameReady = False

                        Else
                            Me.TextBoxUpdate("Red", "No Response")
                            ProgramFunctions.DetailsBoxUpdate("Red", "No Response")
                            ' Only timeouts count toward the retry limit; a received reply ends
                            ' the loop at once.
                            RetryCount = RetryCount + 1

                        End If


                    End If



                Loop

                If CancelTask = True Then
                    Me.TextBoxUpdate("Red", "User Cancelled The Task")
                    ProgramFunctions.DetailsBoxUpdate("Red", "User Cancelled The Task")
                ElseIf RetryCount > My.Settings.ECMCommRetries Then
                    Me.TextBoxUpdate("Red", "Too Many ReSends, Aborted Task")
                    ProgramFunctions.DetailsBoxUpdate("Red", "Too Many ReSends, Aborted Task")
                End If
            End If


            'setup the timer depending on chatter or single frame mode
            If chkSendBCM.Checked Then
                ' After the last of the 17 frames the counter wraps to 0 and the next tick waits
                ' 128 ms instead of 20 ms, so the sequence repeats with a longer gap between
                ' cycles.
                BCMChatterCounter = BCMChatterCounter + 1

                If BCMChatterCounter = BCMChatter.Count Then
                    BCMChatterCounter = 0
                    Me.tmrRecurringTimer.Interval = 128
                Else
                    Me.tmrRecurringTimer.Interval = 20
                End If

                'restart the timer
                Me.tmrRecurringTimer.Enabled = True

            Else

                If chbRecurringEnable.Checked = True Then

                    ' The interval comes from the label text; a non-numeric value throws into the
                    ' Catch and leaves the timer off.
                    Me.tmrRecurringTimer.Interval = Convert.ToInt32(Me.lblRecurringTime_ms.Text)

                    Me.tmrRecurringTimer.Enabled = True

                Else
                    ' With no recurring sending the port is closed after one exchange and the main
                    ' Cancel button is disabled.
                    Me.tmrRecurringTimer.Enabled = False

                    frmMain.btnCancel.Enabled = False
                    frmMain.CloseECMPort()

                End If

            End If

        Catch ex As Exception
            Me.TextBoxUpdate("Red", ex.Message)
        End Try
    End Sub

    Private Sub tmrRecurringTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRecurringTimer.Tick
        ' PerformClick re-enters the send handler; that handler turns the timer off first, so
        ' ticks cannot overlap a send that is still waiting.
        btnSendCommand.PerformClick()
    End Sub

    Private Sub btnListenChatter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListenChatter.Click

        ' The button text doubles as the listen state: the same button starts and stops listening.
        If btnListenChatter.Text = "Listen To Chatter" Then
            btnListenChatter.Text = "Stop Listening"
            ListenForChatter = True
            ' This call does not return until listening ends, and its DoEvents loop lets a second
            ' click clear ListenForChatter to stop it.
            ListenToChatter()

        Else
            btnListenChatter.Text = "Listen To Chatter"
            ListenForChatter = False
            frmMain.CloseECMPort()

        End If
    End Sub

    Public Sub ListenToChatter()
        Dim RetryCount As Integer
        Dim ReturnString As String
        Dim FrameSize As Integer
        Dim ct As Integer 'for loop counter
        Dim TimeOutms As Integer

        RetryCount = 0
        FrameSize = 0

        Call InitCommPort()
        ' EchoFinished is set True before listening starts, since nothing is sent in this mode.
        EchoFinished = True

        stopWatch.Reset()
        stopWatch.Start()

        Do Until ListenForChatter = False Or RetryCount >= My.Settings.ECMCommRetries
            ' Each frame gets its own deadline of ECMCommTimeout * 5 ms measured from the running
            ' stopwatch.
            TimeOutms = stopWatch.ElapsedMilliseconds + My.Settings.ECMCommTimeout * 5
            Do Until RxFrameReady Or TimeOutms <= stopWatch.ElapsedMilliseconds Or CSError
                System.Windows.Forms.Application.DoEvents() 'give some processor time away
            Loop

            If RxFrameReady Then
                ct = 0
                FrameSize = RxFrame(1) - ByteNumAdd + 3
                ReturnString = "Rx'd Frame = "
                Do Until ct = FrameSize
                    ReturnString = ReturnString & Hex(RxFrame(ct)) & ", "
                    ct = ct + 1
                Loop

                Me.TextBoxUpdate("White", ReturnString)

                ' Resetting on each good frame means only consecutive timeouts or checksum
                ' failures, ECMCommRetries of them, end the listen.
                RetryCount = 0

                RxFrameReady = False

            ElseIf CSError Then
                Me.TextBoxUpdate("Red", "Rx'd frame checksum fail")
                ' CSError is cleared here so the next wait is not ended at once by the same
                ' failure.
                CSError = False
                RetryCount = RetryCount + 1
                RxFrameReady = False

            Else
                Me.TextBoxUpdate("Red", "Timeout waiting for frame")
                RetryCount = RetryCount + 1

            End If

        Loop
        ' Reached whether listening was stopped by the user or by the failure limit; either way
        ' the button is reset and the port is closed.
        Me.btnListenChatter.Text = "Listen To Chatter"
        ListenForChatter = False
        frmMain.CloseECMPort()
        stopWatch.Stop()

    End Sub

    ''' <summary>
    ''' Any colour name not matched, including "White", falls to white text.
    ''' </summary>
    Public Sub TextBoxUpdate(ByRef TextColour As String, ByVal Message As String)

        Select Case TextColour
            Case "Red"
                rtbDetails.SelectionColor = Color.Red
            Case "Blue"
                rtbDetails.SelectionColor = Color.Blue
            Case "Green"
                rtbDetails.SelectionColor = Color.Green
            Case "Yellow"
                rtbDetails.SelectionColor = Color.Yellow
            Case "Orange"
                rtbDetails.SelectionColor = Color.Orange
            Case Else
                rtbDetails.SelectionColor = Color.White

        End Select
        '---------------------------------------

        rtbDetails.AppendText(DateTime.Now.ToString("HH:mm:ss.fff") & "     " & Message & vbCrLf)

    End Sub

    Private Sub InitCommPort()

        Try
            Call InitialiseForm()

            ' An open port is closed first because its name and settings are set again below.
            If frmMain.SerialPort_ECM.IsOpen = True Then
                Call ProgramFunctions.DetailsBoxUpdate("Orange", frmMain.SerialPort_ECM.PortName & " Closed")
                frmMain.SerialPort_ECM.Close()
            End If

            ' Clears the receive-state flags so a partly received frame from an earlier session is
            ' not carried over.
            RxingFrame = False

            RxingHeartbeat = False

            frmMain.SerialPort_ECM.BaudRate = My.Settings.ECMBaudRate
            frmMain.SerialPort_ECM.DataBits = 8
            frmMain.SerialPort_ECM.Parity = IO.Ports.Parity.None
            frmMain.SerialPort_ECM.StopBits = IO.Ports.StopBits.One
            frmMain.SerialPort_ECM.Handshake = IO.Ports.Handshake.None
            frmMain.SerialPort_ECM.ReadBufferSize = 1000
            ' ReceivedBytesThreshold keeps its default of 1: Mono throws on setting it.
            frmMain.SerialPort_ECM.PortName = My.Settings.ECMComPort
            frmMain.SerialPort_ECM.Open()
            Call ProgramFunctions.DetailsBoxUpdate("Orange", frmMain.SerialPort_ECM.PortName & " Open")

            ' Resets the shared device identity fields to their not-connected values; this form
            ' does not read them back.
            DeviceCodeID_str = "Nothing Connected"
            DeviceVersion = "0-0-0"

            ExpectedReturnDeviceID = "0"
            DeviceVIN = ""
            DeviceBCC = ""

            FlashBasedPCM = False

            DeviceConnected = False
            frmMain.btnCancel.Enabled = True
            ' Marks the port as ready so later sends skip this setup.
            FormInitComplete = True

        Catch ex As Exception
            ' Any failure, such as a missing or busy port, shows only this generic message and
            ' leaves FormInitComplete False.
            MsgBox("Error Setting Comm Port")
        End Try
    End Sub


    Private Sub frmSendALDLFrame_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'resize the result textbox
        rtbDetails.Width = Me.Width - 38
        rtbDetails.Height = Me.Height - 234
    End Sub

    Private Sub chkSendBCM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendBCM.CheckedChanged
        ' Toggling sequence mode restarts the built-in sequence at its first frame.
        BCMChatterCounter = 0
    End Sub
End Class
