Public Class frmALDLLogger

    Private Sub btnGetLoggerConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetLoggerConfig.Click
        Dim GoodResponse As Boolean
        Dim RetryCounter As Integer

        DetailsBoxUpdate("Blue", "Getting Current Config From Logger...")
        frmMain.OpenECMPort(True)
        RetryCounter = 0
        ' Runs at most ECMCommRetries + 1 attempts, since the count starts at 0 and the test is
        ' <=; 3 retries gives 4 sends.
        While RetryCounter <= My.Settings.ECMCommRetries And Not CancelTask And GoodResponse = False
            DetailsBoxUpdate("Green", "Requesting Config")
            ' Cleared before sending so an earlier frame is not taken as this answer.
            RxFrameReady = False

            TxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16)
            TxFrame(1) = &H56 'Scanner Command Mode (SCM)
            TxFrame(2) = &H20 'Read
            ALDLCheckSumTx(TxFrame)
            ALDLTxFrame(TxFrame, FrameSent)
            stopWatch.Reset()
            stopWatch.Start() 'Start A New Watch for the Delay Loop

            ' Waits up to five times ECMCommTimeout milliseconds, rechecking the flag; DoEvents
            ' keeps the form responsive meanwhile.
            While (Not RxFrameReady And stopWatch.ElapsedMilliseconds <= My.Settings.ECMCommTimeout * 5)
                Application.DoEvents() 'Loop until timer expires
                System.Threading.Thread.Sleep(0) 'Loop until timer expires
            End While

            stopWatch.Stop() 'kill the watch
            If RxFrameReady = True Then 'If we get an answer
                ' Only a frame from the configured device that echoes the read command counts as
                ' the reply.
                If (RxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16) And RxFrame(2) = &H20) Then 'Make Sure The Command Byte is right
                    UpdateLoggerForm()
                    GoodResponse = True
                Else
                    If DebugEnabled Then PrintDebug()
                    DetailsBoxUpdate("Red", "Unknown Frame Error, ReSending...")
                    RetryCounter += 1
                    frmMain.lblECMRetries.Text += 1
                End If
                RxFrameReady = False
            Else 'No Answer, try and try again
                RetryCounter += 1
                frmMain.lblECMRetries.Text += 1
                DetailsBoxUpdate("Red", "No Response, Re-Sending The Request")
            End If
        End While
        ' Reached whether the loop ended on success, used-up retries or cancel.
        frmMain.CloseECMPort()
    End Sub
    Private Sub frmALDLLogger_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DetailsBoxUpdate("Blue", "Closed Logger Config Editor")
        frmMain.Enabled = True
    End Sub

    Private Sub frmALDLLogger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        DetailsBoxUpdate("Blue", "Starting ALDL Editor...")

    End Sub
    Private Sub UpdateLoggerForm()
        ' Year arrives as two bytes, high first: 7 and 208 give 256*7+208 = 2000.
        txtYear.Text = ((256 * RxFrame(3)) + RxFrame(4))
        txtMonth.Text = RxFrame(5)
        txtDay.Text = RxFrame(6)
        txtHours.Text = RxFrame(7)
        txtMinutes.Text = RxFrame(8)
        txtSeconds.Text = RxFrame(9)
    End Sub
    Private Sub btnWriteLoggerConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteLoggerConfig.Click
        Dim GoodResponse As Boolean
        Dim RetryCounter As Integer

        DetailsBoxUpdate("Blue", "Writing New Config To Logger...")
        frmMain.OpenECMPort(True)
        Try
            RetryCounter = 0
            While RetryCounter <= My.Settings.ECMCommRetries And Not CancelTask And GoodResponse = False
                DetailsBoxUpdate("Green", "Writing Config")
                RxFrameReady = False

                TxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16)
                TxFrame(1) = &H5D 'Scanner Command Mode (SCM)
                TxFrame(2) = &H21 'Write
                Dim RTC As Integer = Val(txtYear.Text)
                ' On a little-endian machine YearBytes(1) is the high byte and YearBytes(0) the low,
                ' so the year goes out high first, as it is read; 2000 sends 7 then 208. Years above
                ' 65535 lose their upper bytes.
                Dim YearBytes As Byte() = BitConverter.GetBytes(RTC)
                TxFrame(3) = YearBytes(1)
                TxFrame(4) = YearBytes(0)
                ' Each field must convert to a whole number from 0 to 255 to fit one byte.
                TxFrame(5) = txtMonth.Text
                TxFrame(6) = txtDay.Text
                TxFrame(7) = txtHours.Text
                TxFrame(8) = txtMinutes.Text
                TxFrame(9) = txtSeconds.Text
                ALDLCheckSumTx(TxFrame)
                ALDLTxFrame(TxFrame, FrameSent)
                stopWatch.Reset()
                stopWatch.Start() 'Start A New Watch for the Delay Loop

                While (Not RxFrameReady And stopWatch.ElapsedMilliseconds <= My.Settings.ECMCommTimeout * 5)
                    Application.DoEvents() 'Loop until timer expires
                    System.Threading.Thread.Sleep(0) 'Loop until timer expires
                End While

                stopWatch.Stop() 'kill the watch
                If RxFrameReady = True Then 'If we get an answer
                    If (RxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16) And RxFrame(2) = &H21) Then 'Make Sure The Command Byte is right
                        DetailsBoxUpdate("Green", "Success!")
                        MsgBox("Success!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Write Config")
                        GoodResponse = True
                    Else
                        If DebugEnabled Then PrintDebug()
                        DetailsBoxUpdate("Red", "Unknown Frame Error, ReSending...")
                        RetryCounter += 1
                        frmMain.lblECMRetries.Text += 1
                    End If
                    RxFrameReady = False
                Else 'No Answer, try and try again
                    RetryCounter += 1
                    frmMain.lblECMRetries.Text += 1
                    DetailsBoxUpdate("Red", "No Response, Re-Sending The Request")
                End If
            End While
        Finally
            frmMain.CloseECMPort()
        End Try
    End Sub
End Class
