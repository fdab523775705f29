<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowDetailedInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomMemoryMappingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ALDLEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ALDLLoggerConfigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendALDLFrameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FlexibleLookupEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MigrateOSECalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PatchNVRAMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IdentifyBinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnECMConnect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.DataControl = New System.Windows.Forms.GroupBox
        Me.btnGetBin = New System.Windows.Forms.Button
        Me.btnGetCal = New System.Windows.Forms.Button
        Me.btnGetRAM = New System.Windows.Forms.Button
        Me.btnWriteBin = New System.Windows.Forms.Button
        Me.btnWriteCal = New System.Windows.Forms.Button
        Me.btnGetEEPROM = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblTimeRemaining = New System.Windows.Forms.Label
        Me.lblECMRetries = New System.Windows.Forms.Label
        Me.lblDataRate = New System.Windows.Forms.Label
        Me.pbProgressBar = New System.Windows.Forms.ProgressBar
        Me.rtbDetails = New System.Windows.Forms.RichTextBox
        Me.SerialPort_ECM = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrSerialPoll = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.DataControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(594, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDetailedInformationToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'ShowDetailedInformationToolStripMenuItem
        '
        Me.ShowDetailedInformationToolStripMenuItem.Name = "ShowDetailedInformationToolStripMenuItem"
        Me.ShowDetailedInformationToolStripMenuItem.Text = "Show Detailed Information"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferencesToolStripMenuItem, Me.CustomMemoryMappingToolStripMenuItem, Me.ALDLEditorToolStripMenuItem, Me.ALDLLoggerConfigToolStripMenuItem, Me.SendALDLFrameToolStripMenuItem, Me.FlexibleLookupEditorToolStripMenuItem, Me.MigrateOSECalToolStripMenuItem, Me.PatchNVRAMToolStripMenuItem, Me.IdentifyBinToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Text = "Preferences"
        '
        'CustomMemoryMappingToolStripMenuItem
        '
        Me.CustomMemoryMappingToolStripMenuItem.Name = "CustomMemoryMappingToolStripMenuItem"
        Me.CustomMemoryMappingToolStripMenuItem.Text = "Custom Memory Mapping"
        '
        'ALDLEditorToolStripMenuItem
        '
        Me.ALDLEditorToolStripMenuItem.Name = "ALDLEditorToolStripMenuItem"
        Me.ALDLEditorToolStripMenuItem.Text = "ALDL Editor"
        '
        'ALDLLoggerConfigToolStripMenuItem
        '
        Me.ALDLLoggerConfigToolStripMenuItem.Name = "ALDLLoggerConfigToolStripMenuItem"
        Me.ALDLLoggerConfigToolStripMenuItem.Text = "ALDL Logger Config"
        '
        'SendALDLFrameToolStripMenuItem
        '
        Me.SendALDLFrameToolStripMenuItem.Name = "SendALDLFrameToolStripMenuItem"
        Me.SendALDLFrameToolStripMenuItem.Text = "Send ALDL Frame"
        '
        'FlexibleLookupEditorToolStripMenuItem
        '
        Me.FlexibleLookupEditorToolStripMenuItem.Name = "FlexibleLookupEditorToolStripMenuItem"
        Me.FlexibleLookupEditorToolStripMenuItem.Text = "Flexible Lookup Editor"
        '
        'MigrateOSECalToolStripMenuItem
        '
        Me.MigrateOSECalToolStripMenuItem.Name = "MigrateOSECalToolStripMenuItem"
        Me.MigrateOSECalToolStripMenuItem.Text = "Migrate OSE Cal"
        '
        'PatchNVRAMToolStripMenuItem
        '
        Me.PatchNVRAMToolStripMenuItem.Name = "PatchNVRAMToolStripMenuItem"
        Me.PatchNVRAMToolStripMenuItem.Text = "Patch NVRAM"
        '
        'IdentifyBinToolStripMenuItem
        '
        Me.IdentifyBinToolStripMenuItem.Name = "IdentifyBinToolStripMenuItem"
        Me.IdentifyBinToolStripMenuItem.Text = "Identify Bin"
        '
        'btnECMConnect
        '
        Me.btnECMConnect.Location = New System.Drawing.Point(12, 35)
        Me.btnECMConnect.Name = "btnECMConnect"
        Me.btnECMConnect.Size = New System.Drawing.Size(110, 40)
        Me.btnECMConnect.TabIndex = 1
        Me.btnECMConnect.Text = "Connect To ECM"
        Me.btnECMConnect.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(12, 85)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'DataControl
        '
        Me.DataControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnGetBin, Me.btnGetCal, Me.btnGetRAM, Me.btnWriteBin, Me.btnWriteCal, Me.btnGetEEPROM})
        Me.DataControl.Location = New System.Drawing.Point(140, 27)
        Me.DataControl.Name = "DataControl"
        Me.DataControl.Size = New System.Drawing.Size(350, 120)
        Me.DataControl.TabIndex = 3
        Me.DataControl.TabStop = False
        Me.DataControl.Text = "ECM Data"
        '
        'btnGetBin
        '
        Me.btnGetBin.Location = New System.Drawing.Point(10, 20)
        Me.btnGetBin.Name = "btnGetBin"
        Me.btnGetBin.Size = New System.Drawing.Size(110, 40)
        Me.btnGetBin.TabIndex = 0
        Me.btnGetBin.Text = "Get Bin"
        Me.btnGetBin.UseVisualStyleBackColor = True
        '
        'btnGetCal
        '
        Me.btnGetCal.Location = New System.Drawing.Point(120, 20)
        Me.btnGetCal.Name = "btnGetCal"
        Me.btnGetCal.Size = New System.Drawing.Size(110, 40)
        Me.btnGetCal.TabIndex = 1
        Me.btnGetCal.Text = "Get Cal"
        Me.btnGetCal.UseVisualStyleBackColor = True
        '
        'btnGetRAM
        '
        Me.btnGetRAM.Location = New System.Drawing.Point(230, 20)
        Me.btnGetRAM.Name = "btnGetRAM"
        Me.btnGetRAM.Size = New System.Drawing.Size(110, 40)
        Me.btnGetRAM.TabIndex = 2
        Me.btnGetRAM.Text = "Get RAM"
        Me.btnGetRAM.UseVisualStyleBackColor = True
        '
        'btnWriteBin
        '
        Me.btnWriteBin.Location = New System.Drawing.Point(10, 70)
        Me.btnWriteBin.Name = "btnWriteBin"
        Me.btnWriteBin.Size = New System.Drawing.Size(110, 40)
        Me.btnWriteBin.TabIndex = 3
        Me.btnWriteBin.Text = "Write Bin"
        Me.btnWriteBin.UseVisualStyleBackColor = True
        '
        'btnWriteCal
        '
        Me.btnWriteCal.Location = New System.Drawing.Point(120, 70)
        Me.btnWriteCal.Name = "btnWriteCal"
        Me.btnWriteCal.Size = New System.Drawing.Size(110, 40)
        Me.btnWriteCal.TabIndex = 4
        Me.btnWriteCal.Text = "Write Cal"
        Me.btnWriteCal.UseVisualStyleBackColor = True
        '
        'btnGetEEPROM
        '
        Me.btnGetEEPROM.Location = New System.Drawing.Point(230, 70)
        Me.btnGetEEPROM.Name = "btnGetEEPROM"
        Me.btnGetEEPROM.Size = New System.Drawing.Size(110, 40)
        Me.btnGetEEPROM.TabIndex = 5
        Me.btnGetEEPROM.Text = "Get EEPROM"
        Me.btnGetEEPROM.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 175)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.Text = "Status:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 225)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.Text = "Time Left:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(200, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.Text = "Retries:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(340, 225)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.Text = "Rate:"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(75, 175)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(500, 16)
        Me.lblStatus.Text = "Not Connected"
        '
        'lblTimeRemaining
        '
        Me.lblTimeRemaining.Location = New System.Drawing.Point(85, 225)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.Size = New System.Drawing.Size(90, 16)
        Me.lblTimeRemaining.Text = ""
        '
        'lblECMRetries
        '
        Me.lblECMRetries.Location = New System.Drawing.Point(258, 225)
        Me.lblECMRetries.Name = "lblECMRetries"
        Me.lblECMRetries.Size = New System.Drawing.Size(60, 16)
        Me.lblECMRetries.Text = ""
        '
        'lblDataRate
        '
        Me.lblDataRate.Location = New System.Drawing.Point(385, 225)
        Me.lblDataRate.Name = "lblDataRate"
        Me.lblDataRate.Size = New System.Drawing.Size(120, 16)
        Me.lblDataRate.Text = ""
        '
        'pbProgressBar
        '
        Me.pbProgressBar.Location = New System.Drawing.Point(12, 198)
        Me.pbProgressBar.Name = "pbProgressBar"
        Me.pbProgressBar.Size = New System.Drawing.Size(568, 20)
        '
        'rtbDetails
        '
        Me.rtbDetails.BackColor = System.Drawing.SystemColors.WindowText
        Me.rtbDetails.HideSelection = False
        Me.rtbDetails.Location = New System.Drawing.Point(12, 262)
        Me.rtbDetails.Name = "rtbDetails"
        Me.rtbDetails.ReadOnly = True
        Me.rtbDetails.Size = New System.Drawing.Size(568, 150)
        Me.rtbDetails.Text = ""
        '
        'tmrSerialPoll
        '
        Me.tmrSerialPoll.Interval = 10
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 421)
        Me.Controls.Add(Me.rtbDetails)
        Me.Controls.Add(Me.pbProgressBar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblTimeRemaining)
        Me.Controls.Add(Me.lblECMRetries)
        Me.Controls.Add(Me.lblDataRate)
        Me.Controls.Add(Me.DataControl)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnECMConnect)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ALDL ECM Tool"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.DataControl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowDetailedInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomMemoryMappingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALDLEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALDLLoggerConfigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendALDLFrameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlexibleLookupEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MigrateOSECalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PatchNVRAMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IdentifyBinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnECMConnect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents DataControl As System.Windows.Forms.GroupBox
    Friend WithEvents btnGetBin As System.Windows.Forms.Button
    Friend WithEvents btnGetCal As System.Windows.Forms.Button
    Friend WithEvents btnGetRAM As System.Windows.Forms.Button
    Friend WithEvents btnWriteBin As System.Windows.Forms.Button
    Friend WithEvents btnWriteCal As System.Windows.Forms.Button
    Friend WithEvents btnGetEEPROM As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents lblECMRetries As System.Windows.Forms.Label
    Friend WithEvents lblDataRate As System.Windows.Forms.Label
    Friend WithEvents pbProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents rtbDetails As System.Windows.Forms.RichTextBox
    Friend WithEvents SerialPort_ECM As System.IO.Ports.SerialPort
    Friend WithEvents tmrSerialPoll As System.Windows.Forms.Timer

End Class
