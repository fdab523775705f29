Imports System.IO.Ports

Public Class frmPreferences

    ''' <summary>
    ''' SaveOptions runs before SetupHeartBeat. If it throws, nothing after it in this handler runs
    ''' and the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveOptions()
        SetupHeartBeat()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DetailsBoxUpdate("Blue", "Option changes discarded")
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPreferences_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Enabled = True
    End Sub

    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The main form stays disabled while this dialog is open. FormClosed re-enables it on
        ' every close path, including the window's close box and Esc.
        frmMain.Enabled = False
        PopulateOptions()
    End Sub

    ''' <summary>
    ''' Fills every control from My.Settings and adds the fixed list entries. Load calls it once per
    ''' dialog instance.
    ''' </summary>
    Public Sub PopulateOptions()
        'Populate ECM Com Port (Take this from the System 
        '(NOT THE SOFTWARE Preferences...SINCE THE MAIN PORT IS NOT SOFTWARE DEPENDANT!)
        Dim stringArray As String() = SerialPort.GetPortNames   'Make a stringarray that lists the com ports available
        ' Items are appended without clearing, so calling PopulateOptions a second time lists
        ' every entry twice.
        Dim count As Integer = 0                                'Count = 0
        While count < stringArray.Length
            cbbECMComPort.Items.Add(stringArray(count)) 'Write the combobox with the various com port values
            count = count + 1
        End While
        ' If the saved port is not among the ports present now, FindStringExact returns -1 and
        ' nothing is selected. SaveOptions then stores Nothing for the port.
        cbbECMComPort.SelectedIndex = cbbECMComPort.FindStringExact(My.Settings.ECMComPort) 'Make the combo box select what it was last set on in software settings

        'Set the ECM Com Baud Rates (160/8192/38400) (These are from the software side)
        cbbECMBaud.Items.Add(160)                                                   'Add the 160 vehicle setting
        cbbECMBaud.Items.Add(8192)                                                  'Add the faster ALDL INT Setting
        cbbECMBaud.Items.Add(38400)                                                 'Add the multi-port setting
        ' The rates are added as integers, and FindStringExact matches on their display text, so a
        ' saved "8192" still selects the right item.
        cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact(My.Settings.ECMBaudRate)  'Make the combo box select what it was last set on in software settings

        'Set the ECM Comm Settings (Must be multiplied by 5 to represent the actual time retry count multiplied by the 200ms timer (ie 5 = 1000ms))
        txtECMCommRetries.Text = My.Settings.ECMCommRetries
        ' Example: a stored value of 60 is shown as 300.
        txtECMComTimeout.Text = (My.Settings.ECMCommTimeout * 5)
        txtWaitForSilence.Text = My.Settings.WaitForSilence
        chkIgnoreEcho.Checked = My.Settings.IgnoreEcho
        chkAutoEcho.Checked = My.Settings.AutoEcho
        chkDisableChatter.Checked = My.Settings.DisableChatter
        chkBCMChatter.Checked = My.Settings.DisableBCMChatter
        txtDeviceID.Text = My.Settings.DeviceID
        txtBCMId.Text = My.Settings.BCMDeviceID

        'New Heartbeat Settings
        chkDetectHeartbeat.Checked = My.Settings.DetectHeartBeat
        txtHeartBeatFrame.Text = My.Settings.HeartBeatFrame
        ' Same ×5 display scaling as the ECM timeout, and it is divided back by 5 on save.
        txtHeartBeatComTimeout.Text = (My.Settings.HeartBeatTimeOut * 5)

        'Inter-Frame Delay
        txtInterFrameDelay.Text = My.Settings.InterFrameDelay

        'Monitor Options
        chkDetectSilenceConnect.Checked = My.Settings.SilenceOnlyConnect

        'General Options
        chkDetectKalmaker.Checked = My.Settings.DetectKalmaker
        chkValidateBeforeWrite.Checked = My.Settings.ValidateBeforeWrite
        chkDetectRTFactDevices.Checked = My.Settings.DetectRTFactoryDevices
        chkDetectFactory.Checked = My.Settings.DetectFactory
        chkEraseBeforeWrite.Checked = My.Settings.EraseBeforeWrite
        chkFlashAutoCSFix.Checked = My.Settings.FlashAutoCSFix
        chkPadOutCAL.Checked = My.Settings.PadOutCal
        'Write and set the combobox with the various selection values, set to current value from settings.
        cbbHighSpeedRead.Items.Add("Auto")
        cbbHighSpeedRead.Items.Add("Enabled")
        cbbHighSpeedRead.Items.Add("Disabled")                                                          'Add the disabled option
        ' The saved text must be one of the three entries here (case is ignored), or no item is
        ' selected and SaveOptions stores Nothing.
        cbbHighSpeedRead.SelectedIndex = cbbHighSpeedRead.FindStringExact(My.Settings.UseHighSpeedRead) 'Make the combo box select what it was last set on in software settings

        cbbHighSpeedWrite.Items.Add("Auto")                                                             'Add the auto option
        cbbHighSpeedWrite.Items.Add("Enabled")                                                          'Add the enabled option
        cbbHighSpeedWrite.Items.Add("Disabled")                                                         'Add the disabled option
        cbbHighSpeedWrite.SelectedIndex = cbbHighSpeedWrite.FindStringExact(My.Settings.UseHighSpeedWrite)   'Make the combo box select what it was last set on in software settings

        txtAutoRetries.Text = My.Settings.AutoRetries                                                       'Set the retries from software settings

        'Populate Presets for quick setups
        cbbVehPresets.Items.Add("OSE 12P '808")
        cbbVehPresets.Items.Add("VR V6/V8")
        cbbVehPresets.Items.Add("VS V8 in Vehicle")
        cbbVehPresets.Items.Add("VS V8 on Bench")
        cbbVehPresets.Items.Add("VS Eco or S/C in Vehicle")
        cbbVehPresets.Items.Add("VS Eco or S/C on Bench")
        cbbVehPresets.Items.Add("VT Eco or S/C in Vehicle")
        cbbVehPresets.Items.Add("VT Eco or S/C on Bench")
        cbbVehPresets.Items.Add("Flash PCM in Vehicle")
        cbbVehPresets.Items.Add("Flash PCM on Bench")
        cbbVehPresets.Items.Add("ALDL Logger")
        cbbVehPresets.Items.Add("ALDL Logger V2")
        cbbVehPresets.Items.Add("MPR Ignition")

        'Populate Presets for quick setups
        cbbIntPresets.Items.Add("RS232 808 Comms")
        cbbIntPresets.Items.Add("USB ALDL")
        cbbIntPresets.Items.Add("Logger V2 '808")
        cbbIntPresets.Items.Add("Logger V2 ALDL")

        'Populate the Logger Mode Menus
        cbbLoggerMode.Items.Add("ALDL")
        cbbLoggerMode.Items.Add("'808")
        cbbLoggerMode.SelectedIndex = cbbLoggerMode.FindStringExact(My.Settings.LoggerMode)
        chkLoggerV2PassThrough.Checked = My.Settings.LoggerPassThrough
        DetailsBoxUpdate("Blue", "User Options Loaded From System")
    End Sub

    ''' <summary>
    ''' Each assignment changes My.Settings in memory at once, but nothing reaches disk until Save
    ''' at the end. If a CInt, CDbl or Convert call throws on blank or non-numeric text, the earlier
    ''' assignments stay in memory for this session, and the later ones and the Save are skipped.
    ''' </summary>
    Public Sub SaveOptions()
        'Save the new settings to a variable
        My.Settings.ECMBaudRate = cbbECMBaud.SelectedItem
        My.Settings.ECMComPort = cbbECMComPort.SelectedItem
        'Set the Com Timeouts (Must be divided by 5 to save as represented number of retries with the 200ms timer
        My.Settings.ECMCommRetries = CInt(txtECMCommRetries.Text)
        ' This reverses the ×5 applied when loading. CInt rounds half to even, so 302 stores 60
        ' and shows again as 300, and 12.5 stores 2 (shown as 10).
        My.Settings.ECMCommTimeout = CInt(CDbl(txtECMComTimeout.Text) / 5)
        My.Settings.InterFrameDelay = txtInterFrameDelay.Text
        My.Settings.UseHighSpeedRead = cbbHighSpeedRead.SelectedItem
        My.Settings.UseHighSpeedWrite = cbbHighSpeedWrite.SelectedItem
        My.Settings.AutoRetries = CInt(txtAutoRetries.Text)

        'Save settings from checkbox to variable
        My.Settings.SilenceOnlyConnect = chkDetectSilenceConnect.Checked
        My.Settings.WaitForSilence = CInt(txtWaitForSilence.Text)
        My.Settings.IgnoreEcho = chkIgnoreEcho.Checked
        My.Settings.AutoEcho = chkAutoEcho.Checked
        My.Settings.DisableChatter = chkDisableChatter.Checked
        My.Settings.DisableBCMChatter = chkBCMChatter.Checked
        My.Settings.DetectKalmaker = chkDetectKalmaker.Checked
        My.Settings.ValidateBeforeWrite = chkValidateBeforeWrite.Checked
        My.Settings.DetectRTFactoryDevices = chkDetectRTFactDevices.Checked
        My.Settings.DetectFactory = chkDetectFactory.Checked
        My.Settings.FlashAutoCSFix = chkFlashAutoCSFix.Checked
        My.Settings.PadOutCal = chkPadOutCAL.Checked

        'Save value of txtDeviceID to variable if within range
        If Convert.ToInt32(txtDeviceID.Text, 16) < 255 Then
            My.Settings.DeviceID = txtDeviceID.Text
        Else 'If not within range, set to default.
            DetailsBoxUpdate("Red", "Device ID Error, Using Default")
            My.Settings.DeviceID = "F4"
        End If

        'Save value of txtBCMId to variable if within range
        If Convert.ToInt32(txtBCMId.Text, 16) < 255 Then
            My.Settings.BCMDeviceID = txtBCMId.Text
        Else 'If not within range, set to default.
            DetailsBoxUpdate("Red", "BCM Device ID Error, Using Default")
            My.Settings.BCMDeviceID = "F1"
        End If

        'New HeartBeat Values
        My.Settings.DetectHeartBeat = chkDetectHeartbeat.Checked
        My.Settings.HeartBeatFrame = txtHeartBeatFrame.Text
        My.Settings.HeartBeatTimeOut = CInt(CDbl(txtHeartBeatComTimeout.Text) / 5)

        'Other general flash settings
        My.Settings.EraseBeforeWrite = chkEraseBeforeWrite.Checked

        'Save Vehicle Interface
        My.Settings.LoggerMode = cbbIntPresets.SelectedItem
        'Logger Mode Options
        My.Settings.LoggerMode = cbbLoggerMode.SelectedItem
        My.Settings.LoggerPassThrough = chkLoggerV2PassThrough.Checked

        'Save the new settings to the System
        My.Settings.Save()
        DetailsBoxUpdate("Blue", "User Options Saved To System")
    End Sub

    ''' <summary>
    ''' Only Enabled is changed. chkIgnoreEcho keeps its checked state, and SaveOptions still saves
    ''' it.
    ''' </summary>
    Private Sub chkAutoEcho_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoEcho.CheckedChanged
        'IF auto echo is checked, don't allow ignore echo
        If chkAutoEcho.Checked = True Then
            chkIgnoreEcho.Enabled = False
        Else
            chkIgnoreEcho.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The shared defaults are written first and the Select Case then overrides them per preset, so
    ''' this order must be kept. Fields a preset does not set keep the shared default, or the
    ''' current value if there is no default (txtBCMId for the logger presets, the baud rate for
    ''' most).
    ''' </summary>
    Private Sub cbbPresets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbVehPresets.SelectedIndexChanged
        'Vehicle Setup Options
        txtECMCommRetries.Text = 10
        txtECMComTimeout.Text = 300
        cbbHighSpeedRead.SelectedIndex = cbbHighSpeedRead.FindStringExact("Auto")
        cbbHighSpeedWrite.SelectedIndex = cbbHighSpeedWrite.FindStringExact("Auto")
        txtAutoRetries.Text = 5
        chkDetectSilenceConnect.Checked = True
        ' Changing this box raises chkAutoEcho_CheckedChanged, which re-enables chkIgnoreEcho.
        chkAutoEcho.Checked = False
        txtWaitForSilence.Text = 25
        chkDisableChatter.Checked = True
        chkValidateBeforeWrite.Checked = True
        chkDetectRTFactDevices.Checked = True
        chkDetectRTFactDevices.Checked = True
        chkDetectFactory.Checked = True
        chkDetectKalmaker.Checked = True

        'Flash Settings
        txtHeartBeatFrame.Text = "0x08,0x55,0xA3"
        ' This is in display units; on save it becomes 400.
        txtHeartBeatComTimeout.Text = 2000
        chkEraseBeforeWrite.Checked = True
        chkFlashAutoCSFix.Checked = False
        chkPadOutCAL.Checked = True

        'Apply Preset settings
        Select Case cbbVehPresets.SelectedItem
            Case "OSE 12P '808"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F4"
                txtBCMId.Text = "BD"
                txtInterFrameDelay.Text = 2

            Case "VR V6/V8"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F4"
                txtBCMId.Text = "BD"
                txtInterFrameDelay.Text = 2

            Case "VS V8 in Vehicle"
                'Set Specific Settings
                chkBCMChatter.Checked = True
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F4"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 2

            Case "VS V8 on Bench"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F4"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 2

            Case "VS Eco or S/C in Vehicle"
                'Set Specific Settings
                chkBCMChatter.Checked = True
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F5"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 4

            Case "VS Eco or S/C on Bench"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F5"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 4

            Case "VT Eco or S/C in Vehicle"
                'Set Specific Settings
                chkBCMChatter.Checked = True
                chkDetectHeartbeat.Checked = True
                txtDeviceID.Text = "F5"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 4

            Case "VT Eco or S/C on Bench"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F5"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 4

            Case "Flash PCM in Vehicle"
                'Set Specific Settings
                chkBCMChatter.Checked = True
                chkDetectHeartbeat.Checked = True
                txtDeviceID.Text = "F7"
                txtBCMId.Text = "F1"
                ' Only this preset overrides the shared wait-for-silence value of 25.
                txtWaitForSilence.Text = 15
                txtInterFrameDelay.Text = 4

            Case "Flash PCM on Bench"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F7"
                txtBCMId.Text = "F1"
                txtInterFrameDelay.Text = 4

            Case "ALDL Logger"
                'User option settings reqquired for reliable OSE logging with original software
                chkIgnoreEcho.Checked = False
                chkBCMChatter.Checked = False
                chkDisableChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                txtDeviceID.Text = "F2"
                txtInterFrameDelay.Text = 1

            Case "ALDL Logger V2"
                'User option settings reqquired for reliable OSE logging with original software
                chkIgnoreEcho.Checked = False
                chkBCMChatter.Checked = False
                chkDisableChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                chkLoggerV2PassThrough.Checked = False
                txtDeviceID.Text = "E2"
                ' The string matches the integer item's text, so this selects the 38400 entry
                ' added in PopulateOptions.
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("38400")
                txtInterFrameDelay.Text = 1

            Case "MPR Ignition"
                chkIgnoreEcho.Checked = False
                chkBCMChatter.Checked = False
                chkDisableChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                chkLoggerV2PassThrough.Checked = False
                chkValidateBeforeWrite.Checked = False
                txtECMComTimeout.Text = 500
                txtDeviceID.Text = "E3"
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("38400")
                txtInterFrameDelay.Text = 1

            Case "MAF2MAP"
                'Set Specific Settings
                chkBCMChatter.Checked = False
                chkDisableChatter.Checked = False
                chkDetectHeartbeat.Checked = False
                chkValidateBeforeWrite.Checked = False
                txtDeviceID.Text = "E1"
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("38400")
                txtInterFrameDelay.Text = 1
        End Select
        DetailsBoxUpdate("Blue", "Prest Options Loaded: " & cbbVehPresets.SelectedItem)
    End Sub

    ''' <summary>
    ''' Interface presets touch only echo, baud, pass-through and logger mode. Vehicle presets also
    ''' set some of these, so whichever box was changed last decides those fields.
    ''' </summary>
    Private Sub cbbIntPresets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbIntPresets.SelectedIndexChanged
        'Apply Preset settings
        Select Case cbbIntPresets.SelectedItem
            Case "USB ALDL"
                chkIgnoreEcho.Checked = True
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("8192")
                chkLoggerV2PassThrough.Checked = False
            Case "RS232 808 Comms"
                chkIgnoreEcho.Checked = False
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("8192")
                chkLoggerV2PassThrough.Checked = False
            Case "Logger V2 '808"
                chkIgnoreEcho.Checked = False
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("38400")
                chkLoggerV2PassThrough.Checked = True
                cbbLoggerMode.SelectedIndex = cbbLoggerMode.FindStringExact("'808")
            Case "Logger V2 ALDL"
                chkIgnoreEcho.Checked = False
                cbbECMBaud.SelectedIndex = cbbECMBaud.FindStringExact("38400")
                chkLoggerV2PassThrough.Checked = True
                cbbLoggerMode.SelectedIndex = cbbLoggerMode.FindStringExact("ALDL")
        End Select

    End Sub

    Private Sub cbbLoggerMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbLoggerMode.SelectedIndexChanged

    End Sub

End Class
