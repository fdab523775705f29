''' <summary>
''' The main window: connects to the ECM, starts the read and write tasks and opens the tools. The
''' details box below the buttons logs what happens.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitialiseForm()
        WriteOptionsToDetails()
        tmrSerialPoll.Enabled = True
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseECMPort()
    End Sub

    ''' <summary>
    ''' Opens SerialPort_ECM on the port and baud rate in the settings, unless it is open already.
    ''' Verbose reports the opening in the details box.
    ''' </summary>
    Public Function OpenECMPort(ByVal Verbose As Boolean) As Boolean
        Try
            If Not SerialPort_ECM.IsOpen Then
                SerialPort_ECM.PortName = My.Settings.ECMComPort
                SerialPort_ECM.BaudRate = My.Settings.ECMBaudRate
                SerialPort_ECM.Open()
                RxingFrame = False
                RxFrameReady = False
                EchoFinished = True
                If Verbose Then DetailsBoxUpdate(Comms, SerialPort_ECM.PortName & " Open At " & SerialPort_ECM.BaudRate & " Baud")
            End If
            Return True
        Catch ex As Exception
            DetailsBoxUpdate(ErrorMsg, "Unable To Open " & My.Settings.ECMComPort & ": " & ex.Message)
            Return False
        End Try
    End Function

    Public Sub CloseECMPort()
        Try
            If SerialPort_ECM.IsOpen Then
                SerialPort_ECM.Close()
                DetailsBoxUpdate(Comms, SerialPort_ECM.PortName & " Closed")
            End If
        Catch ex As Exception
            DetailsBoxUpdate(ErrorMsg, "Error Closing " & SerialPort_ECM.PortName)
        End Try
    End Sub

    Private Sub SerialPort_ECM_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort_ECM.DataReceived
        ' Raised on a pool thread; the bytes are taken on the form's own thread.
        Me.BeginInvoke(New mydelegate(AddressOf ReceiveALDL))
    End Sub

    Private Sub tmrSerialPoll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSerialPoll.Tick
        ReceiveALDL()
    End Sub

    Private Sub btnECMConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnECMConnect.Click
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
        If OpenECMPort(True) AndAlso DisableChatter(False) Then
            FindOSEDevice()
            If DeviceCodeID_str = "Unknown ECM/PCM" And My.Settings.DetectKalmaker Then FindKalmakerDevice()
            If DeviceCodeID_str = "Unknown ECM/PCM" And My.Settings.DetectRTFactoryDevices Then FindRTFactoryDevice()
            If DeviceCodeID_str = "Unknown ECM/PCM" And My.Settings.DetectFactory Then FindFactoryDevice()
            If ChatterDisabled Then EnableChatter()
        End If
        If DeviceCodeID_str = "Nothing Connected" Then
            CloseECMPort()
            InitialiseForm()
        Else
            SetUserTaskButtons()
        End If
        lblStatus.Text = DeviceCodeID_str & " " & DeviceVersion
        DetailsBoxUpdate(Program, "Device: " & lblStatus.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelTask = True
        DetailsBoxUpdate(ErrorMsg, "Cancelling...")
    End Sub

    Private Sub ShowDetailedInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDetailedInformationToolStripMenuItem.Click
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


    Private Sub PatchNVRAMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PatchNVRAMToolStripMenuItem.Click
        frmPatchNVRAM.Show()
    End Sub

End Class
