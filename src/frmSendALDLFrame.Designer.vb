<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendALDLFrame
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
        Me.components = New System.ComponentModel.Container()
        Me.btnSendCommand = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblExampleFrames = New System.Windows.Forms.Label()
        Me.rtbDetails = New System.Windows.Forms.RichTextBox()
        Me.txtFrame = New System.Windows.Forms.TextBox()
        Me.btnListenChatter = New System.Windows.Forms.Button()
        Me.chkAutoCalculateCS = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chbRecurringEnable = New System.Windows.Forms.CheckBox()
        Me.lblRecurringTime_ms = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tmrRecurringTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkSendBCM = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnSendCommand
        '
        Me.btnSendCommand.Location = New System.Drawing.Point(335, 92)
        Me.btnSendCommand.Name = "btnSendCommand"
        Me.btnSendCommand.Size = New System.Drawing.Size(75, 35)
        Me.btnSendCommand.TabIndex = 0
        Me.btnSendCommand.Text = "Send Command"
        Me.btnSendCommand.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(226, 179)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Uncheck to stop commands being sent"
        '
        'lblExampleFrames
        '
        Me.lblExampleFrames.AutoSize = True
        Me.lblExampleFrames.Location = New System.Drawing.Point(16, 45)
        Me.lblExampleFrames.Name = "lblExampleFrames"
        Me.lblExampleFrames.Size = New System.Drawing.Size(122, 13)
        Me.lblExampleFrames.TabIndex = 2
        Me.lblExampleFrames.Text = "Example Frame Formats:"
        '
        'rtbDetails
        '
        Me.rtbDetails.BackColor = System.Drawing.SystemColors.WindowText
        Me.rtbDetails.HideSelection = False
        Me.rtbDetails.Location = New System.Drawing.Point(11, 195)
        Me.rtbDetails.Name = "rtbDetails"
        Me.rtbDetails.Size = New System.Drawing.Size(480, 234)
        Me.rtbDetails.TabIndex = 4
        Me.rtbDetails.Text = ""
        Me.rtbDetails.WordWrap = False
        '
        'txtFrame
        '
        Me.txtFrame.Location = New System.Drawing.Point(12, 100)
        Me.txtFrame.Name = "txtFrame"
        Me.txtFrame.Size = New System.Drawing.Size(317, 20)
        Me.txtFrame.TabIndex = 5
        '
        'btnListenChatter
        '
        Me.btnListenChatter.Location = New System.Drawing.Point(416, 92)
        Me.btnListenChatter.Name = "btnListenChatter"
        Me.btnListenChatter.Size = New System.Drawing.Size(75, 34)
        Me.btnListenChatter.TabIndex = 6
        Me.btnListenChatter.Text = "Listen To Chatter"
        Me.btnListenChatter.UseVisualStyleBackColor = True
        '
        'chkAutoCalculateCS
        '
        Me.chkAutoCalculateCS.AutoSize = True
        Me.chkAutoCalculateCS.Location = New System.Drawing.Point(12, 135)
        Me.chkAutoCalculateCS.Name = "chkAutoCalculateCS"
        Me.chkAutoCalculateCS.Size = New System.Drawing.Size(175, 17)
        Me.chkAutoCalculateCS.TabIndex = 7
        Me.chkAutoCalculateCS.Text = "Auto calculate frame checksum"
        Me.chkAutoCalculateCS.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(144, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "F4, 56, 8, AE"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(144, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "0xF4,0x56,0x8,0xAE"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(144, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(185, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "F4,56,8 or with checksum F4,56,8,AE"
        '
        'chbRecurringEnable
        '
        Me.chbRecurringEnable.AutoSize = True
        Me.chbRecurringEnable.Location = New System.Drawing.Point(229, 135)
        Me.chbRecurringEnable.Name = "chbRecurringEnable"
        Me.chbRecurringEnable.Size = New System.Drawing.Size(100, 17)
        Me.chbRecurringEnable.TabIndex = 11
        Me.chbRecurringEnable.Text = "Recurring Send"
        Me.chbRecurringEnable.UseVisualStyleBackColor = True
        '
        'lblRecurringTime_ms
        '
        Me.lblRecurringTime_ms.Location = New System.Drawing.Point(335, 133)
        Me.lblRecurringTime_ms.Name = "lblRecurringTime_ms"
        Me.lblRecurringTime_ms.Size = New System.Drawing.Size(75, 20)
        Me.lblRecurringTime_ms.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(416, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "ms"
        '
        'tmrRecurringTimer
        '
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(122, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(241, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Create Custom Frames To Send to ALDL Devices"
        '
        'chkSendBCM
        '
        Me.chkSendBCM.AutoSize = True
        Me.chkSendBCM.Location = New System.Drawing.Point(229, 159)
        Me.chkSendBCM.Name = "chkSendBCM"
        Me.chkSendBCM.Size = New System.Drawing.Size(114, 17)
        Me.chkSendBCM.TabIndex = 15
        Me.chkSendBCM.Text = "Send BCM Chatter"
        Me.chkSendBCM.UseVisualStyleBackColor = True
        '
        'frmSendALDLFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 441)
        Me.Controls.Add(Me.chkSendBCM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblRecurringTime_ms)
        Me.Controls.Add(Me.chbRecurringEnable)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkAutoCalculateCS)
        Me.Controls.Add(Me.btnListenChatter)
        Me.Controls.Add(Me.txtFrame)
        Me.Controls.Add(Me.rtbDetails)
        Me.Controls.Add(Me.lblExampleFrames)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSendCommand)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "frmSendALDLFrame"
        Me.Text = "Listen To Chatter And Send Custom ALDL Frames"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSendCommand As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblExampleFrames As System.Windows.Forms.Label
    Friend WithEvents rtbDetails As System.Windows.Forms.RichTextBox
    Friend WithEvents txtFrame As System.Windows.Forms.TextBox
    Friend WithEvents btnListenChatter As System.Windows.Forms.Button
    Friend WithEvents chkAutoCalculateCS As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chbRecurringEnable As System.Windows.Forms.CheckBox
    Friend WithEvents lblRecurringTime_ms As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tmrRecurringTimer As System.Windows.Forms.Timer
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkSendBCM As System.Windows.Forms.CheckBox
End Class
