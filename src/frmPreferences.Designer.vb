<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.cbbECMBaud = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbbECMComPort = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtAutoRetries = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbbHighSpeedWrite = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbbHighSpeedRead = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cbbLoggerMode = New System.Windows.Forms.ComboBox
        Me.chkLoggerV2PassThrough = New System.Windows.Forms.CheckBox
        Me.chkAutoEcho = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtHeartBeatComTimeout = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkDetectSilenceConnect = New System.Windows.Forms.CheckBox
        Me.chkDetectHeartbeat = New System.Windows.Forms.CheckBox
        Me.txtHeartBeatFrame = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkBCMChatter = New System.Windows.Forms.CheckBox
        Me.txtBCMId = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkIgnoreEcho = New System.Windows.Forms.CheckBox
        Me.txtDeviceID = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkDisableChatter = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtWaitForSilence = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtECMComTimeout = New System.Windows.Forms.TextBox
        Me.txtECMCommRetries = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkEraseBeforeWrite = New System.Windows.Forms.CheckBox
        Me.chkDetectKalmaker = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkPadOutCAL = New System.Windows.Forms.CheckBox
        Me.chkFlashAutoCSFix = New System.Windows.Forms.CheckBox
        Me.chkDetectFactory = New System.Windows.Forms.CheckBox
        Me.chkDetectRTFactDevices = New System.Windows.Forms.CheckBox
        Me.chkValidateBeforeWrite = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cbbIntPresets = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbbVehPresets = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtInterFrameDelay = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(356, 436)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'cbbECMBaud
        '
        Me.cbbECMBaud.FormattingEnabled = True
        Me.cbbECMBaud.Location = New System.Drawing.Point(108, 54)
        Me.cbbECMBaud.Name = "cbbECMBaud"
        Me.cbbECMBaud.Size = New System.Drawing.Size(84, 21)
        Me.cbbECMBaud.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Baud Rate:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ECM Com Port:"
        '
        'cbbECMComPort
        '
        Me.cbbECMComPort.FormattingEnabled = True
        Me.cbbECMComPort.Location = New System.Drawing.Point(108, 27)
        Me.cbbECMComPort.Name = "cbbECMComPort"
        Me.cbbECMComPort.Size = New System.Drawing.Size(84, 21)
        Me.cbbECMComPort.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtAutoRetries)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cbbHighSpeedWrite)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cbbHighSpeedRead)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(212, 108)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "High-Speed Communication Options"
        '
        'txtAutoRetries
        '
        Me.txtAutoRetries.Location = New System.Drawing.Point(108, 76)
        Me.txtAutoRetries.Name = "txtAutoRetries"
        Me.txtAutoRetries.Size = New System.Drawing.Size(60, 20)
        Me.txtAutoRetries.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Auto Retries:"
        '
        'cbbHighSpeedWrite
        '
        Me.cbbHighSpeedWrite.FormattingEnabled = True
        Me.cbbHighSpeedWrite.Location = New System.Drawing.Point(108, 48)
        Me.cbbHighSpeedWrite.Name = "cbbHighSpeedWrite"
        Me.cbbHighSpeedWrite.Size = New System.Drawing.Size(84, 21)
        Me.cbbHighSpeedWrite.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "High Speed Write"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "High Speed Read"
        '
        'cbbHighSpeedRead
        '
        Me.cbbHighSpeedRead.FormattingEnabled = True
        Me.cbbHighSpeedRead.Location = New System.Drawing.Point(108, 20)
        Me.cbbHighSpeedRead.Name = "cbbHighSpeedRead"
        Me.cbbHighSpeedRead.Size = New System.Drawing.Size(84, 21)
        Me.cbbHighSpeedRead.TabIndex = 11
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtInterFrameDelay)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cbbLoggerMode)
        Me.GroupBox3.Controls.Add(Me.chkLoggerV2PassThrough)
        Me.GroupBox3.Controls.Add(Me.chkAutoEcho)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtHeartBeatComTimeout)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.chkDetectSilenceConnect)
        Me.GroupBox3.Controls.Add(Me.chkDetectHeartbeat)
        Me.GroupBox3.Controls.Add(Me.txtHeartBeatFrame)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.chkBCMChatter)
        Me.GroupBox3.Controls.Add(Me.txtBCMId)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.chkIgnoreEcho)
        Me.GroupBox3.Controls.Add(Me.cbbECMBaud)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtDeviceID)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.cbbECMComPort)
        Me.GroupBox3.Controls.Add(Me.chkDisableChatter)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtWaitForSilence)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtECMComTimeout)
        Me.GroupBox3.Controls.Add(Me.txtECMCommRetries)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(243, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(258, 418)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Communication Options"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 394)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "Logger Mode:"
        '
        'cbbLoggerMode
        '
        Me.cbbLoggerMode.FormattingEnabled = True
        Me.cbbLoggerMode.Location = New System.Drawing.Point(82, 391)
        Me.cbbLoggerMode.Name = "cbbLoggerMode"
        Me.cbbLoggerMode.Size = New System.Drawing.Size(64, 21)
        Me.cbbLoggerMode.TabIndex = 35
        '
        'chkLoggerV2PassThrough
        '
        Me.chkLoggerV2PassThrough.AutoSize = True
        Me.chkLoggerV2PassThrough.Location = New System.Drawing.Point(6, 368)
        Me.chkLoggerV2PassThrough.Name = "chkLoggerV2PassThrough"
        Me.chkLoggerV2PassThrough.Size = New System.Drawing.Size(125, 17)
        Me.chkLoggerV2PassThrough.TabIndex = 34
        Me.chkLoggerV2PassThrough.Text = "Logger PassThrough"
        Me.chkLoggerV2PassThrough.UseVisualStyleBackColor = True
        '
        'chkAutoEcho
        '
        Me.chkAutoEcho.AutoSize = True
        Me.chkAutoEcho.Location = New System.Drawing.Point(6, 322)
        Me.chkAutoEcho.Name = "chkAutoEcho"
        Me.chkAutoEcho.Size = New System.Drawing.Size(111, 17)
        Me.chkAutoEcho.TabIndex = 33
        Me.chkAutoEcho.Text = "Auto Echo Detect"
        Me.chkAutoEcho.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(168, 251)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "ms"
        '
        'txtHeartBeatComTimeout
        '
        Me.txtHeartBeatComTimeout.Location = New System.Drawing.Point(108, 247)
        Me.txtHeartBeatComTimeout.Name = "txtHeartBeatComTimeout"
        Me.txtHeartBeatComTimeout.Size = New System.Drawing.Size(60, 20)
        Me.txtHeartBeatComTimeout.TabIndex = 31
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 250)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "HeartBeat Timeout"
        '
        'chkDetectSilenceConnect
        '
        Me.chkDetectSilenceConnect.AutoSize = True
        Me.chkDetectSilenceConnect.Location = New System.Drawing.Point(132, 345)
        Me.chkDetectSilenceConnect.Name = "chkDetectSilenceConnect"
        Me.chkDetectSilenceConnect.Size = New System.Drawing.Size(119, 17)
        Me.chkDetectSilenceConnect.TabIndex = 29
        Me.chkDetectSilenceConnect.Text = "Silence on Connect"
        Me.chkDetectSilenceConnect.UseVisualStyleBackColor = True
        '
        'chkDetectHeartbeat
        '
        Me.chkDetectHeartbeat.AutoSize = True
        Me.chkDetectHeartbeat.Location = New System.Drawing.Point(6, 345)
        Me.chkDetectHeartbeat.Name = "chkDetectHeartbeat"
        Me.chkDetectHeartbeat.Size = New System.Drawing.Size(109, 17)
        Me.chkDetectHeartbeat.TabIndex = 28
        Me.chkDetectHeartbeat.Text = "Detect HeartBeat"
        Me.chkDetectHeartbeat.UseVisualStyleBackColor = True
        '
        'txtHeartBeatFrame
        '
        Me.txtHeartBeatFrame.Location = New System.Drawing.Point(108, 221)
        Me.txtHeartBeatFrame.Name = "txtHeartBeatFrame"
        Me.txtHeartBeatFrame.Size = New System.Drawing.Size(133, 20)
        Me.txtHeartBeatFrame.TabIndex = 27
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 224)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "HeartBeat:"
        '
        'chkBCMChatter
        '
        Me.chkBCMChatter.AutoSize = True
        Me.chkBCMChatter.Location = New System.Drawing.Point(6, 299)
        Me.chkBCMChatter.Name = "chkBCMChatter"
        Me.chkBCMChatter.Size = New System.Drawing.Size(124, 17)
        Me.chkBCMChatter.TabIndex = 25
        Me.chkBCMChatter.Text = "Disable BCM Chatter"
        Me.chkBCMChatter.UseVisualStyleBackColor = True
        '
        'txtBCMId
        '
        Me.txtBCMId.Location = New System.Drawing.Point(108, 195)
        Me.txtBCMId.Name = "txtBCMId"
        Me.txtBCMId.Size = New System.Drawing.Size(60, 20)
        Me.txtBCMId.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 198)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "BCM Device ID:"
        '
        'chkIgnoreEcho
        '
        Me.chkIgnoreEcho.AutoSize = True
        Me.chkIgnoreEcho.Location = New System.Drawing.Point(132, 322)
        Me.chkIgnoreEcho.Name = "chkIgnoreEcho"
        Me.chkIgnoreEcho.Size = New System.Drawing.Size(84, 17)
        Me.chkIgnoreEcho.TabIndex = 14
        Me.chkIgnoreEcho.Text = "Ignore Echo"
        Me.chkIgnoreEcho.UseVisualStyleBackColor = True
        '
        'txtDeviceID
        '
        Me.txtDeviceID.Location = New System.Drawing.Point(108, 166)
        Me.txtDeviceID.Name = "txtDeviceID"
        Me.txtDeviceID.Size = New System.Drawing.Size(60, 20)
        Me.txtDeviceID.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 169)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Device ID:"
        '
        'chkDisableChatter
        '
        Me.chkDisableChatter.AutoSize = True
        Me.chkDisableChatter.Location = New System.Drawing.Point(132, 299)
        Me.chkDisableChatter.Name = "chkDisableChatter"
        Me.chkDisableChatter.Size = New System.Drawing.Size(124, 17)
        Me.chkDisableChatter.TabIndex = 18
        Me.chkDisableChatter.Text = "Disable ECM Chatter"
        Me.chkDisableChatter.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(172, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "ms"
        '
        'txtWaitForSilence
        '
        Me.txtWaitForSilence.Location = New System.Drawing.Point(108, 82)
        Me.txtWaitForSilence.Name = "txtWaitForSilence"
        Me.txtWaitForSilence.Size = New System.Drawing.Size(60, 20)
        Me.txtWaitForSilence.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Wait For Silence:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(168, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "ms"
        '
        'txtECMComTimeout
        '
        Me.txtECMComTimeout.Location = New System.Drawing.Point(108, 138)
        Me.txtECMComTimeout.Name = "txtECMComTimeout"
        Me.txtECMComTimeout.Size = New System.Drawing.Size(60, 20)
        Me.txtECMComTimeout.TabIndex = 12
        '
        'txtECMCommRetries
        '
        Me.txtECMCommRetries.Location = New System.Drawing.Point(108, 110)
        Me.txtECMCommRetries.Name = "txtECMCommRetries"
        Me.txtECMCommRetries.Size = New System.Drawing.Size(60, 20)
        Me.txtECMCommRetries.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Com Timeout"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Com Re-Tries"
        '
        'chkEraseBeforeWrite
        '
        Me.chkEraseBeforeWrite.AutoSize = True
        Me.chkEraseBeforeWrite.Location = New System.Drawing.Point(19, 117)
        Me.chkEraseBeforeWrite.Name = "chkEraseBeforeWrite"
        Me.chkEraseBeforeWrite.Size = New System.Drawing.Size(115, 17)
        Me.chkEraseBeforeWrite.TabIndex = 27
        Me.chkEraseBeforeWrite.Text = "Erase Before Write"
        Me.chkEraseBeforeWrite.UseVisualStyleBackColor = True
        '
        'chkDetectKalmaker
        '
        Me.chkDetectKalmaker.AutoSize = True
        Me.chkDetectKalmaker.Location = New System.Drawing.Point(20, 24)
        Me.chkDetectKalmaker.Name = "chkDetectKalmaker"
        Me.chkDetectKalmaker.Size = New System.Drawing.Size(147, 17)
        Me.chkDetectKalmaker.TabIndex = 21
        Me.chkDetectKalmaker.Text = "Detect Kalmaker Devices"
        Me.chkDetectKalmaker.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkPadOutCAL)
        Me.GroupBox4.Controls.Add(Me.chkFlashAutoCSFix)
        Me.GroupBox4.Controls.Add(Me.chkEraseBeforeWrite)
        Me.GroupBox4.Controls.Add(Me.chkDetectFactory)
        Me.GroupBox4.Controls.Add(Me.chkDetectRTFactDevices)
        Me.GroupBox4.Controls.Add(Me.chkValidateBeforeWrite)
        Me.GroupBox4.Controls.Add(Me.chkDetectKalmaker)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 236)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(212, 194)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "General Program Options"
        '
        'chkPadOutCAL
        '
        Me.chkPadOutCAL.AutoSize = True
        Me.chkPadOutCAL.Location = New System.Drawing.Point(19, 163)
        Me.chkPadOutCAL.Name = "chkPadOutCAL"
        Me.chkPadOutCAL.Size = New System.Drawing.Size(161, 17)
        Me.chkPadOutCAL.TabIndex = 29
        Me.chkPadOutCAL.Text = "Pad out CAL size to BIN size"
        Me.chkPadOutCAL.UseVisualStyleBackColor = True
        '
        'chkFlashAutoCSFix
        '
        Me.chkFlashAutoCSFix.AutoSize = True
        Me.chkFlashAutoCSFix.Location = New System.Drawing.Point(20, 140)
        Me.chkFlashAutoCSFix.Name = "chkFlashAutoCSFix"
        Me.chkFlashAutoCSFix.Size = New System.Drawing.Size(171, 17)
        Me.chkFlashAutoCSFix.TabIndex = 28
        Me.chkFlashAutoCSFix.Text = "Flash PCM Auto Fix Checksum"
        Me.chkFlashAutoCSFix.UseVisualStyleBackColor = True
        '
        'chkDetectFactory
        '
        Me.chkDetectFactory.AutoSize = True
        Me.chkDetectFactory.Location = New System.Drawing.Point(20, 71)
        Me.chkDetectFactory.Name = "chkDetectFactory"
        Me.chkDetectFactory.Size = New System.Drawing.Size(138, 17)
        Me.chkDetectFactory.TabIndex = 24
        Me.chkDetectFactory.Text = "Detect Factory Devices"
        Me.chkDetectFactory.UseVisualStyleBackColor = True
        '
        'chkDetectRTFactDevices
        '
        Me.chkDetectRTFactDevices.AutoSize = True
        Me.chkDetectRTFactDevices.Location = New System.Drawing.Point(20, 48)
        Me.chkDetectRTFactDevices.Name = "chkDetectRTFactDevices"
        Me.chkDetectRTFactDevices.Size = New System.Drawing.Size(156, 17)
        Me.chkDetectRTFactDevices.TabIndex = 23
        Me.chkDetectRTFactDevices.Text = "Detect RT Factory Devices"
        Me.chkDetectRTFactDevices.UseVisualStyleBackColor = True
        '
        'chkValidateBeforeWrite
        '
        Me.chkValidateBeforeWrite.AutoSize = True
        Me.chkValidateBeforeWrite.Location = New System.Drawing.Point(20, 94)
        Me.chkValidateBeforeWrite.Name = "chkValidateBeforeWrite"
        Me.chkValidateBeforeWrite.Size = New System.Drawing.Size(153, 17)
        Me.chkValidateBeforeWrite.TabIndex = 22
        Me.chkValidateBeforeWrite.Text = "Validate File Before Writing"
        Me.chkValidateBeforeWrite.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cbbIntPresets)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cbbVehPresets)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 102)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Quick Setup"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Vehicle:"
        '
        'cbbIntPresets
        '
        Me.cbbIntPresets.FormattingEnabled = True
        Me.cbbIntPresets.Location = New System.Drawing.Point(56, 65)
        Me.cbbIntPresets.Name = "cbbIntPresets"
        Me.cbbIntPresets.Size = New System.Drawing.Size(150, 21)
        Me.cbbIntPresets.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Interface:"
        '
        'cbbVehPresets
        '
        Me.cbbVehPresets.FormattingEnabled = True
        Me.cbbVehPresets.Location = New System.Drawing.Point(56, 27)
        Me.cbbVehPresets.Name = "cbbVehPresets"
        Me.cbbVehPresets.Size = New System.Drawing.Size(150, 21)
        Me.cbbVehPresets.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(168, 276)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(20, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "ms"
        '
        'txtInterFrameDelay
        '
        Me.txtInterFrameDelay.Location = New System.Drawing.Point(108, 273)
        Me.txtInterFrameDelay.Name = "txtInterFrameDelay"
        Me.txtInterFrameDelay.Size = New System.Drawing.Size(60, 20)
        Me.txtInterFrameDelay.TabIndex = 38
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 276)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 13)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "Interframe Delay"
        '
        'frmPreferences
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(514, 477)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Preferences"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbbECMComPort As System.Windows.Forms.ComboBox
    Friend WithEvents cbbECMBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbbHighSpeedWrite As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbbHighSpeedRead As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtECMComTimeout As System.Windows.Forms.TextBox
    Friend WithEvents txtECMCommRetries As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAutoRetries As System.Windows.Forms.TextBox
    Friend WithEvents chkIgnoreEcho As System.Windows.Forms.CheckBox
    Friend WithEvents txtWaitForSilence As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkDisableChatter As System.Windows.Forms.CheckBox
    Friend WithEvents txtDeviceID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkDetectKalmaker As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkValidateBeforeWrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkDetectRTFactDevices As System.Windows.Forms.CheckBox
    Friend WithEvents chkDetectFactory As System.Windows.Forms.CheckBox
    Friend WithEvents chkBCMChatter As System.Windows.Forms.CheckBox
    Friend WithEvents txtBCMId As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtHeartBeatFrame As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkDetectHeartbeat As System.Windows.Forms.CheckBox
    Friend WithEvents chkDetectSilenceConnect As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtHeartBeatComTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkEraseBeforeWrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoEcho As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbbVehPresets As System.Windows.Forms.ComboBox
    Friend WithEvents chkFlashAutoCSFix As System.Windows.Forms.CheckBox
    Friend WithEvents cbbIntPresets As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkLoggerV2PassThrough As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cbbLoggerMode As System.Windows.Forms.ComboBox
    Friend WithEvents chkPadOutCAL As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtInterFrameDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label

End Class
