Partial Class frmALDLEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnWriteALDL = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblECMVersion = New System.Windows.Forms.Label
        Me.lblECMDevice = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnGetALDL = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbbNumOfBytes = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.cbbByte23 = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cbbByte22 = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cbbByte21 = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cbbByte20 = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cbbByte19 = New System.Windows.Forms.ComboBox
        Me.cbbByte18 = New System.Windows.Forms.ComboBox
        Me.cbbByte17 = New System.Windows.Forms.ComboBox
        Me.cbbByte16 = New System.Windows.Forms.ComboBox
        Me.cbbByte15 = New System.Windows.Forms.ComboBox
        Me.cbbByte14 = New System.Windows.Forms.ComboBox
        Me.cbbByte13 = New System.Windows.Forms.ComboBox
        Me.cbbByte12 = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cbbByte0 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cbbByte11 = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cbbByte10 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbbByte9 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbbByte8 = New System.Windows.Forms.ComboBox
        Me.cbbByte7 = New System.Windows.Forms.ComboBox
        Me.cbbByte6 = New System.Windows.Forms.ComboBox
        Me.cbbByte5 = New System.Windows.Forms.ComboBox
        Me.cbbByte4 = New System.Windows.Forms.ComboBox
        Me.cbbByte3 = New System.Windows.Forms.ComboBox
        Me.cbbByte2 = New System.Windows.Forms.ComboBox
        Me.cbbByte1 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule15 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule14 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule13 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule12 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule11 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule10 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule9 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule8 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule7 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule6 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule5 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule4 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule3 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule2 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule1 = New System.Windows.Forms.ComboBox
        Me.cbbSchedule0 = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.MessageEditor = New System.Windows.Forms.TabPage
        Me.MessageScheduler = New System.Windows.Forms.TabPage
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.MessageEditor.SuspendLayout()
        Me.MessageScheduler.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnWriteALDL
        '
        Me.btnWriteALDL.Location = New System.Drawing.Point(271, 64)
        Me.btnWriteALDL.Name = "btnWriteALDL"
        Me.btnWriteALDL.Size = New System.Drawing.Size(147, 23)
        Me.btnWriteALDL.TabIndex = 0
        Me.btnWriteALDL.Text = "Write New ALDL Config"
        Me.btnWriteALDL.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblECMVersion)
        Me.GroupBox1.Controls.Add(Me.lblECMDevice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnWriteALDL)
        Me.GroupBox1.Controls.Add(Me.btnGetALDL)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 101)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Device Control"
        '
        'lblECMVersion
        '
        Me.lblECMVersion.AutoSize = True
        Me.lblECMVersion.Location = New System.Drawing.Point(57, 69)
        Me.lblECMVersion.Name = "lblECMVersion"
        Me.lblECMVersion.Size = New System.Drawing.Size(13, 13)
        Me.lblECMVersion.TabIndex = 7
        Me.lblECMVersion.Text = ".."
        '
        'lblECMDevice
        '
        Me.lblECMDevice.AutoSize = True
        Me.lblECMDevice.Location = New System.Drawing.Point(111, 35)
        Me.lblECMDevice.Name = "lblECMDevice"
        Me.lblECMDevice.Size = New System.Drawing.Size(85, 13)
        Me.lblECMDevice.TabIndex = 5
        Me.lblECMDevice.Text = "Not Connected.."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Version:"
        '
        'btnGetALDL
        '
        Me.btnGetALDL.Location = New System.Drawing.Point(271, 30)
        Me.btnGetALDL.Name = "btnGetALDL"
        Me.btnGetALDL.Size = New System.Drawing.Size(147, 23)
        Me.btnGetALDL.TabIndex = 1
        Me.btnGetALDL.Text = "Get Current ALDL Config"
        Me.btnGetALDL.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Connected Device:"
        '
        'cbbNumOfBytes
        '
        Me.cbbNumOfBytes.FormattingEnabled = True
        Me.cbbNumOfBytes.Location = New System.Drawing.Point(304, 34)
        Me.cbbNumOfBytes.Name = "cbbNumOfBytes"
        Me.cbbNumOfBytes.Size = New System.Drawing.Size(63, 21)
        Me.cbbNumOfBytes.TabIndex = 1
        Me.cbbNumOfBytes.Tag = "100"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(74, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(224, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Number Of Bytes To Include In The Message:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(220, 391)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "Byte 24:"
        '
        'cbbByte23
        '
        Me.cbbByte23.FormattingEnabled = True
        Me.cbbByte23.Location = New System.Drawing.Point(282, 388)
        Me.cbbByte23.Name = "cbbByte23"
        Me.cbbByte23.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte23.TabIndex = 52
        Me.cbbByte23.Tag = "23"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(220, 364)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 51
        Me.Label18.Text = "Byte 23:"
        '
        'cbbByte22
        '
        Me.cbbByte22.FormattingEnabled = True
        Me.cbbByte22.Location = New System.Drawing.Point(282, 361)
        Me.cbbByte22.Name = "cbbByte22"
        Me.cbbByte22.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte22.TabIndex = 50
        Me.cbbByte22.Tag = "22"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(220, 337)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 13)
        Me.Label19.TabIndex = 49
        Me.Label19.Text = "Byte 22:"
        '
        'cbbByte21
        '
        Me.cbbByte21.FormattingEnabled = True
        Me.cbbByte21.Location = New System.Drawing.Point(282, 334)
        Me.cbbByte21.Name = "cbbByte21"
        Me.cbbByte21.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte21.TabIndex = 48
        Me.cbbByte21.Tag = "21"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(220, 310)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "Byte 21:"
        '
        'cbbByte20
        '
        Me.cbbByte20.FormattingEnabled = True
        Me.cbbByte20.Location = New System.Drawing.Point(282, 307)
        Me.cbbByte20.Name = "cbbByte20"
        Me.cbbByte20.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte20.TabIndex = 46
        Me.cbbByte20.Tag = "20"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(220, 283)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(46, 13)
        Me.Label21.TabIndex = 45
        Me.Label21.Text = "Byte 20:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(220, 256)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(46, 13)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Byte 19:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(220, 229)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 43
        Me.Label23.Text = "Byte 18:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(220, 202)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 42
        Me.Label24.Text = "Byte 17:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(220, 175)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "Byte 16:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(220, 148)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 13)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "Byte 15:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(220, 121)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 13)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Byte 14:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(220, 94)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(46, 13)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Byte 13:"
        '
        'cbbByte19
        '
        Me.cbbByte19.FormattingEnabled = True
        Me.cbbByte19.Location = New System.Drawing.Point(282, 280)
        Me.cbbByte19.Name = "cbbByte19"
        Me.cbbByte19.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte19.TabIndex = 37
        Me.cbbByte19.Tag = "19"
        '
        'cbbByte18
        '
        Me.cbbByte18.FormattingEnabled = True
        Me.cbbByte18.Location = New System.Drawing.Point(282, 253)
        Me.cbbByte18.Name = "cbbByte18"
        Me.cbbByte18.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte18.TabIndex = 36
        Me.cbbByte18.Tag = "18"
        '
        'cbbByte17
        '
        Me.cbbByte17.FormattingEnabled = True
        Me.cbbByte17.Location = New System.Drawing.Point(282, 226)
        Me.cbbByte17.Name = "cbbByte17"
        Me.cbbByte17.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte17.TabIndex = 35
        Me.cbbByte17.Tag = "17"
        '
        'cbbByte16
        '
        Me.cbbByte16.FormattingEnabled = True
        Me.cbbByte16.Location = New System.Drawing.Point(282, 199)
        Me.cbbByte16.Name = "cbbByte16"
        Me.cbbByte16.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte16.TabIndex = 34
        Me.cbbByte16.Tag = "16"
        '
        'cbbByte15
        '
        Me.cbbByte15.FormattingEnabled = True
        Me.cbbByte15.Location = New System.Drawing.Point(282, 172)
        Me.cbbByte15.Name = "cbbByte15"
        Me.cbbByte15.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte15.TabIndex = 33
        Me.cbbByte15.Tag = "15"
        '
        'cbbByte14
        '
        Me.cbbByte14.FormattingEnabled = True
        Me.cbbByte14.Location = New System.Drawing.Point(282, 145)
        Me.cbbByte14.Name = "cbbByte14"
        Me.cbbByte14.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte14.TabIndex = 32
        Me.cbbByte14.Tag = "14"
        '
        'cbbByte13
        '
        Me.cbbByte13.FormattingEnabled = True
        Me.cbbByte13.Location = New System.Drawing.Point(282, 118)
        Me.cbbByte13.Name = "cbbByte13"
        Me.cbbByte13.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte13.TabIndex = 31
        Me.cbbByte13.Tag = "13"
        '
        'cbbByte12
        '
        Me.cbbByte12.FormattingEnabled = True
        Me.cbbByte12.Location = New System.Drawing.Point(282, 91)
        Me.cbbByte12.Name = "cbbByte12"
        Me.cbbByte12.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte12.TabIndex = 30
        Me.cbbByte12.Tag = "12"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 391)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 13)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Byte 12:"
        '
        'cbbByte0
        '
        Me.cbbByte0.FormattingEnabled = True
        Me.cbbByte0.Location = New System.Drawing.Point(80, 92)
        Me.cbbByte0.Name = "cbbByte0"
        Me.cbbByte0.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte0.TabIndex = 28
        Me.cbbByte0.Tag = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 364)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Byte 11:"
        '
        'cbbByte11
        '
        Me.cbbByte11.FormattingEnabled = True
        Me.cbbByte11.Location = New System.Drawing.Point(80, 388)
        Me.cbbByte11.Name = "cbbByte11"
        Me.cbbByte11.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte11.TabIndex = 26
        Me.cbbByte11.Tag = "11"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 337)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Byte 10:"
        '
        'cbbByte10
        '
        Me.cbbByte10.FormattingEnabled = True
        Me.cbbByte10.Location = New System.Drawing.Point(80, 361)
        Me.cbbByte10.Name = "cbbByte10"
        Me.cbbByte10.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte10.TabIndex = 24
        Me.cbbByte10.Tag = "10"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(18, 310)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Byte 9:"
        '
        'cbbByte9
        '
        Me.cbbByte9.FormattingEnabled = True
        Me.cbbByte9.Location = New System.Drawing.Point(80, 334)
        Me.cbbByte9.Name = "cbbByte9"
        Me.cbbByte9.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte9.TabIndex = 22
        Me.cbbByte9.Tag = "9"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 283)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Byte 8:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 256)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Byte 7:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 229)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Byte 6:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 202)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Byte 5:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Byte 4:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Byte 3:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Byte 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Byte 1:"
        '
        'cbbByte8
        '
        Me.cbbByte8.FormattingEnabled = True
        Me.cbbByte8.Location = New System.Drawing.Point(80, 307)
        Me.cbbByte8.Name = "cbbByte8"
        Me.cbbByte8.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte8.TabIndex = 13
        Me.cbbByte8.Tag = "8"
        '
        'cbbByte7
        '
        Me.cbbByte7.FormattingEnabled = True
        Me.cbbByte7.Location = New System.Drawing.Point(80, 280)
        Me.cbbByte7.Name = "cbbByte7"
        Me.cbbByte7.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte7.TabIndex = 12
        Me.cbbByte7.Tag = "7"
        '
        'cbbByte6
        '
        Me.cbbByte6.FormattingEnabled = True
        Me.cbbByte6.Location = New System.Drawing.Point(80, 253)
        Me.cbbByte6.Name = "cbbByte6"
        Me.cbbByte6.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte6.TabIndex = 11
        Me.cbbByte6.Tag = "6"
        '
        'cbbByte5
        '
        Me.cbbByte5.FormattingEnabled = True
        Me.cbbByte5.Location = New System.Drawing.Point(80, 226)
        Me.cbbByte5.Name = "cbbByte5"
        Me.cbbByte5.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte5.TabIndex = 10
        Me.cbbByte5.Tag = "5"
        '
        'cbbByte4
        '
        Me.cbbByte4.FormattingEnabled = True
        Me.cbbByte4.Location = New System.Drawing.Point(80, 199)
        Me.cbbByte4.Name = "cbbByte4"
        Me.cbbByte4.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte4.TabIndex = 9
        Me.cbbByte4.Tag = "4"
        '
        'cbbByte3
        '
        Me.cbbByte3.FormattingEnabled = True
        Me.cbbByte3.Location = New System.Drawing.Point(80, 172)
        Me.cbbByte3.Name = "cbbByte3"
        Me.cbbByte3.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte3.TabIndex = 8
        Me.cbbByte3.Tag = "3"
        '
        'cbbByte2
        '
        Me.cbbByte2.FormattingEnabled = True
        Me.cbbByte2.Location = New System.Drawing.Point(80, 145)
        Me.cbbByte2.Name = "cbbByte2"
        Me.cbbByte2.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte2.TabIndex = 7
        Me.cbbByte2.Tag = "2"
        '
        'cbbByte1
        '
        Me.cbbByte1.FormattingEnabled = True
        Me.cbbByte1.Location = New System.Drawing.Point(80, 118)
        Me.cbbByte1.Name = "cbbByte1"
        Me.cbbByte1.Size = New System.Drawing.Size(134, 21)
        Me.cbbByte1.TabIndex = 6
        Me.cbbByte1.Tag = "1"
        '
        'cbbSchedule15
        '
        Me.cbbSchedule15.FormattingEnabled = True
        Me.cbbSchedule15.Location = New System.Drawing.Point(267, 280)
        Me.cbbSchedule15.Name = "cbbSchedule15"
        Me.cbbSchedule15.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule15.TabIndex = 31
        Me.cbbSchedule15.Tag = "15"
        '
        'cbbSchedule14
        '
        Me.cbbSchedule14.FormattingEnabled = True
        Me.cbbSchedule14.Location = New System.Drawing.Point(267, 253)
        Me.cbbSchedule14.Name = "cbbSchedule14"
        Me.cbbSchedule14.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule14.TabIndex = 30
        Me.cbbSchedule14.Tag = "14"
        '
        'cbbSchedule13
        '
        Me.cbbSchedule13.FormattingEnabled = True
        Me.cbbSchedule13.Location = New System.Drawing.Point(267, 226)
        Me.cbbSchedule13.Name = "cbbSchedule13"
        Me.cbbSchedule13.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule13.TabIndex = 29
        Me.cbbSchedule13.Tag = "13"
        '
        'cbbSchedule12
        '
        Me.cbbSchedule12.FormattingEnabled = True
        Me.cbbSchedule12.Location = New System.Drawing.Point(267, 199)
        Me.cbbSchedule12.Name = "cbbSchedule12"
        Me.cbbSchedule12.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule12.TabIndex = 28
        Me.cbbSchedule12.Tag = "12"
        '
        'cbbSchedule11
        '
        Me.cbbSchedule11.FormattingEnabled = True
        Me.cbbSchedule11.Location = New System.Drawing.Point(267, 172)
        Me.cbbSchedule11.Name = "cbbSchedule11"
        Me.cbbSchedule11.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule11.TabIndex = 27
        Me.cbbSchedule11.Tag = "11"
        '
        'cbbSchedule10
        '
        Me.cbbSchedule10.FormattingEnabled = True
        Me.cbbSchedule10.Location = New System.Drawing.Point(267, 145)
        Me.cbbSchedule10.Name = "cbbSchedule10"
        Me.cbbSchedule10.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule10.TabIndex = 26
        Me.cbbSchedule10.Tag = "10"
        '
        'cbbSchedule9
        '
        Me.cbbSchedule9.FormattingEnabled = True
        Me.cbbSchedule9.Location = New System.Drawing.Point(267, 118)
        Me.cbbSchedule9.Name = "cbbSchedule9"
        Me.cbbSchedule9.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule9.TabIndex = 25
        Me.cbbSchedule9.Tag = "9"
        '
        'cbbSchedule8
        '
        Me.cbbSchedule8.FormattingEnabled = True
        Me.cbbSchedule8.Location = New System.Drawing.Point(267, 92)
        Me.cbbSchedule8.Name = "cbbSchedule8"
        Me.cbbSchedule8.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule8.TabIndex = 24
        Me.cbbSchedule8.Tag = "8"
        '
        'cbbSchedule7
        '
        Me.cbbSchedule7.FormattingEnabled = True
        Me.cbbSchedule7.Location = New System.Drawing.Point(67, 281)
        Me.cbbSchedule7.Name = "cbbSchedule7"
        Me.cbbSchedule7.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule7.TabIndex = 23
        Me.cbbSchedule7.Tag = "7"
        '
        'cbbSchedule6
        '
        Me.cbbSchedule6.FormattingEnabled = True
        Me.cbbSchedule6.Location = New System.Drawing.Point(67, 254)
        Me.cbbSchedule6.Name = "cbbSchedule6"
        Me.cbbSchedule6.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule6.TabIndex = 22
        Me.cbbSchedule6.Tag = "6"
        '
        'cbbSchedule5
        '
        Me.cbbSchedule5.FormattingEnabled = True
        Me.cbbSchedule5.Location = New System.Drawing.Point(67, 227)
        Me.cbbSchedule5.Name = "cbbSchedule5"
        Me.cbbSchedule5.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule5.TabIndex = 21
        Me.cbbSchedule5.Tag = "5"
        '
        'cbbSchedule4
        '
        Me.cbbSchedule4.FormattingEnabled = True
        Me.cbbSchedule4.Location = New System.Drawing.Point(67, 200)
        Me.cbbSchedule4.Name = "cbbSchedule4"
        Me.cbbSchedule4.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule4.TabIndex = 20
        Me.cbbSchedule4.Tag = "4"
        '
        'cbbSchedule3
        '
        Me.cbbSchedule3.FormattingEnabled = True
        Me.cbbSchedule3.Location = New System.Drawing.Point(67, 173)
        Me.cbbSchedule3.Name = "cbbSchedule3"
        Me.cbbSchedule3.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule3.TabIndex = 19
        Me.cbbSchedule3.Tag = "3"
        '
        'cbbSchedule2
        '
        Me.cbbSchedule2.FormattingEnabled = True
        Me.cbbSchedule2.Location = New System.Drawing.Point(67, 146)
        Me.cbbSchedule2.Name = "cbbSchedule2"
        Me.cbbSchedule2.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule2.TabIndex = 18
        Me.cbbSchedule2.Tag = "2"
        '
        'cbbSchedule1
        '
        Me.cbbSchedule1.FormattingEnabled = True
        Me.cbbSchedule1.Location = New System.Drawing.Point(67, 119)
        Me.cbbSchedule1.Name = "cbbSchedule1"
        Me.cbbSchedule1.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule1.TabIndex = 17
        Me.cbbSchedule1.Tag = "1"
        '
        'cbbSchedule0
        '
        Me.cbbSchedule0.FormattingEnabled = True
        Me.cbbSchedule0.Location = New System.Drawing.Point(67, 93)
        Me.cbbSchedule0.Name = "cbbSchedule0"
        Me.cbbSchedule0.Size = New System.Drawing.Size(125, 21)
        Me.cbbSchedule0.TabIndex = 16
        Me.cbbSchedule0.Tag = "0"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(236, 282)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(22, 13)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = "16:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(236, 255)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(22, 13)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "15:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(236, 228)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 13)
        Me.Label38.TabIndex = 13
        Me.Label38.Text = "14:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(236, 201)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(22, 13)
        Me.Label39.TabIndex = 12
        Me.Label39.Text = "13:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(236, 174)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(22, 13)
        Me.Label40.TabIndex = 11
        Me.Label40.Text = "12:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(236, 147)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(22, 13)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "11:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(236, 120)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(22, 13)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "10:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(236, 93)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(16, 13)
        Me.Label43.TabIndex = 8
        Me.Label43.Text = "9:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(38, 283)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(16, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "8:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(38, 256)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(16, 13)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "7:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(38, 229)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(16, 13)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "6:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(38, 202)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(16, 13)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "5:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(38, 175)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(16, 13)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "4:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(38, 148)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(16, 13)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "3:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(38, 121)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(16, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "2:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "1:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(31, 14)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(252, 13)
        Me.Label44.TabIndex = 32
        Me.Label44.Text = "The ECM is able to automatically send 16 messages"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(31, 27)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(396, 13)
        Me.Label45.TabIndex = 33
        Me.Label45.Text = "A message can be sent every 12.5ms (a reply will also be processed if there is on" & _
            "e)"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(31, 67)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(392, 13)
        Me.Label46.TabIndex = 34
        Me.Label46.Text = "Care must be taken to prevent long msgs overlapping, both sending and receiving"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.MessageEditor)
        Me.TabControl1.Controls.Add(Me.MessageScheduler)
        Me.TabControl1.Location = New System.Drawing.Point(12, 119)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(449, 484)
        Me.TabControl1.TabIndex = 5
        '
        'MessageEditor
        '
        Me.MessageEditor.Controls.Add(Me.cbbNumOfBytes)
        Me.MessageEditor.Controls.Add(Me.Label16)
        Me.MessageEditor.Controls.Add(Me.cbbByte1)
        Me.MessageEditor.Controls.Add(Me.Label17)
        Me.MessageEditor.Controls.Add(Me.cbbByte2)
        Me.MessageEditor.Controls.Add(Me.cbbByte23)
        Me.MessageEditor.Controls.Add(Me.cbbByte3)
        Me.MessageEditor.Controls.Add(Me.Label18)
        Me.MessageEditor.Controls.Add(Me.cbbByte4)
        Me.MessageEditor.Controls.Add(Me.cbbByte22)
        Me.MessageEditor.Controls.Add(Me.cbbByte5)
        Me.MessageEditor.Controls.Add(Me.Label19)
        Me.MessageEditor.Controls.Add(Me.cbbByte6)
        Me.MessageEditor.Controls.Add(Me.cbbByte21)
        Me.MessageEditor.Controls.Add(Me.cbbByte7)
        Me.MessageEditor.Controls.Add(Me.Label20)
        Me.MessageEditor.Controls.Add(Me.cbbByte8)
        Me.MessageEditor.Controls.Add(Me.cbbByte20)
        Me.MessageEditor.Controls.Add(Me.Label4)
        Me.MessageEditor.Controls.Add(Me.Label21)
        Me.MessageEditor.Controls.Add(Me.Label5)
        Me.MessageEditor.Controls.Add(Me.Label22)
        Me.MessageEditor.Controls.Add(Me.Label6)
        Me.MessageEditor.Controls.Add(Me.Label23)
        Me.MessageEditor.Controls.Add(Me.Label7)
        Me.MessageEditor.Controls.Add(Me.Label24)
        Me.MessageEditor.Controls.Add(Me.Label8)
        Me.MessageEditor.Controls.Add(Me.Label25)
        Me.MessageEditor.Controls.Add(Me.Label9)
        Me.MessageEditor.Controls.Add(Me.Label26)
        Me.MessageEditor.Controls.Add(Me.Label10)
        Me.MessageEditor.Controls.Add(Me.Label27)
        Me.MessageEditor.Controls.Add(Me.Label11)
        Me.MessageEditor.Controls.Add(Me.Label28)
        Me.MessageEditor.Controls.Add(Me.cbbByte9)
        Me.MessageEditor.Controls.Add(Me.cbbByte19)
        Me.MessageEditor.Controls.Add(Me.Label12)
        Me.MessageEditor.Controls.Add(Me.cbbByte18)
        Me.MessageEditor.Controls.Add(Me.cbbByte10)
        Me.MessageEditor.Controls.Add(Me.cbbByte17)
        Me.MessageEditor.Controls.Add(Me.Label13)
        Me.MessageEditor.Controls.Add(Me.cbbByte16)
        Me.MessageEditor.Controls.Add(Me.cbbByte11)
        Me.MessageEditor.Controls.Add(Me.cbbByte15)
        Me.MessageEditor.Controls.Add(Me.Label14)
        Me.MessageEditor.Controls.Add(Me.cbbByte14)
        Me.MessageEditor.Controls.Add(Me.cbbByte0)
        Me.MessageEditor.Controls.Add(Me.cbbByte13)
        Me.MessageEditor.Controls.Add(Me.Label15)
        Me.MessageEditor.Controls.Add(Me.cbbByte12)
        Me.MessageEditor.Location = New System.Drawing.Point(4, 22)
        Me.MessageEditor.Name = "MessageEditor"
        Me.MessageEditor.Padding = New System.Windows.Forms.Padding(3)
        Me.MessageEditor.Size = New System.Drawing.Size(441, 458)
        Me.MessageEditor.TabIndex = 0
        Me.MessageEditor.Text = "Custom Message Editor"
        Me.MessageEditor.UseVisualStyleBackColor = True
        '
        'MessageScheduler
        '
        Me.MessageScheduler.Controls.Add(Me.Label51)
        Me.MessageScheduler.Controls.Add(Me.Label55)
        Me.MessageScheduler.Controls.Add(Me.Label54)
        Me.MessageScheduler.Controls.Add(Me.Label53)
        Me.MessageScheduler.Controls.Add(Me.Label52)
        Me.MessageScheduler.Controls.Add(Me.Label50)
        Me.MessageScheduler.Controls.Add(Me.Label49)
        Me.MessageScheduler.Controls.Add(Me.Label48)
        Me.MessageScheduler.Controls.Add(Me.Label47)
        Me.MessageScheduler.Controls.Add(Me.Label44)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule15)
        Me.MessageScheduler.Controls.Add(Me.Label2)
        Me.MessageScheduler.Controls.Add(Me.Label45)
        Me.MessageScheduler.Controls.Add(Me.Label29)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule14)
        Me.MessageScheduler.Controls.Add(Me.Label30)
        Me.MessageScheduler.Controls.Add(Me.Label46)
        Me.MessageScheduler.Controls.Add(Me.Label31)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule13)
        Me.MessageScheduler.Controls.Add(Me.Label35)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule12)
        Me.MessageScheduler.Controls.Add(Me.Label34)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule11)
        Me.MessageScheduler.Controls.Add(Me.Label33)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule10)
        Me.MessageScheduler.Controls.Add(Me.Label32)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule9)
        Me.MessageScheduler.Controls.Add(Me.Label43)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule8)
        Me.MessageScheduler.Controls.Add(Me.Label42)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule7)
        Me.MessageScheduler.Controls.Add(Me.Label41)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule6)
        Me.MessageScheduler.Controls.Add(Me.Label40)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule5)
        Me.MessageScheduler.Controls.Add(Me.Label39)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule4)
        Me.MessageScheduler.Controls.Add(Me.Label38)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule3)
        Me.MessageScheduler.Controls.Add(Me.Label37)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule2)
        Me.MessageScheduler.Controls.Add(Me.Label36)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule1)
        Me.MessageScheduler.Controls.Add(Me.cbbSchedule0)
        Me.MessageScheduler.Location = New System.Drawing.Point(4, 22)
        Me.MessageScheduler.Name = "MessageScheduler"
        Me.MessageScheduler.Padding = New System.Windows.Forms.Padding(3)
        Me.MessageScheduler.Size = New System.Drawing.Size(441, 458)
        Me.MessageScheduler.TabIndex = 1
        Me.MessageScheduler.Text = "Message Scheduler"
        Me.MessageScheduler.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(49, 431)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(299, 13)
        Me.Label55.TabIndex = 43
        Me.Label55.Text = "To enable messages other than VATS in 12P, ground pin D11"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(31, 54)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(262, 13)
        Me.Label54.TabIndex = 42
        Me.Label54.Text = "Setting a message to none is equiv to a 12.5ms pause"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(31, 40)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(324, 13)
        Me.Label53.TabIndex = 41
        Me.Label53.Text = "With 16 msg positions, it takes 200ms before starting back at msg 1"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(49, 409)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(338, 13)
        Me.Label52.TabIndex = 40
        Me.Label52.Text = "Only two ALDL messages should be scheduled due to time constraints"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(49, 376)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(283, 13)
        Me.Label50.TabIndex = 38
        Me.Label50.Text = "Dash Status and Genral Status are normally used together."
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(49, 354)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(279, 13)
        Me.Label49.TabIndex = 37
        Me.Label49.Text = "VS BCM Fan is only sent when a fan state change occurs"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(49, 332)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(356, 13)
        Me.Label48.TabIndex = 36
        Me.Label48.Text = "VR and VS VATS are only sent until a valid reply from the BCM is received"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(31, 319)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(38, 13)
        Me.Label47.TabIndex = 35
        Me.Label47.Text = "Notes:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(49, 389)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(174, 13)
        Me.Label51.TabIndex = 44
        Me.Label51.Text = "There is no reply to either message."
        '
        'frmALDLEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 615)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmALDLEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ALDL Editor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.MessageEditor.ResumeLayout(False)
        Me.MessageEditor.PerformLayout()
        Me.MessageScheduler.ResumeLayout(False)
        Me.MessageScheduler.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
