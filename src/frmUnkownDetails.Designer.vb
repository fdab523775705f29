<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnkownDetails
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtROMEnd = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtROMStart = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtRAMEnd = New System.Windows.Forms.TextBox
        Me.txtRAMStart = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtEEPROMEnd = New System.Windows.Forms.TextBox
        Me.txtEEPROMStart = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtCALEnd = New System.Windows.Forms.TextBox
        Me.txtCALStart = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button1 = New System.Windows.Forms.Button
        Me.Cancel_Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cbbWriteMode = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbbBytesToWrite = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cbbBytesToRead = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cbbReadMode = New System.Windows.Forms.ComboBox
        Me.chbWriteEnabled = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtROMEnd)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtROMStart)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 88)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROM Mapping"
        '
        'txtROMEnd
        '
        Me.txtROMEnd.Location = New System.Drawing.Point(84, 56)
        Me.txtROMEnd.Name = "txtROMEnd"
        Me.txtROMEnd.Size = New System.Drawing.Size(100, 20)
        Me.txtROMEnd.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "End:"
        '
        'txtROMStart
        '
        Me.txtROMStart.Location = New System.Drawing.Point(84, 28)
        Me.txtROMStart.Name = "txtROMStart"
        Me.txtROMStart.Size = New System.Drawing.Size(100, 20)
        Me.txtROMStart.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtRAMEnd)
        Me.GroupBox2.Controls.Add(Me.txtRAMStart)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(224, 58)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 88)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "RAM Mapping"
        '
        'txtRAMEnd
        '
        Me.txtRAMEnd.Location = New System.Drawing.Point(84, 48)
        Me.txtRAMEnd.Name = "txtRAMEnd"
        Me.txtRAMEnd.Size = New System.Drawing.Size(100, 20)
        Me.txtRAMEnd.TabIndex = 12
        '
        'txtRAMStart
        '
        Me.txtRAMStart.Location = New System.Drawing.Point(84, 20)
        Me.txtRAMStart.Name = "txtRAMStart"
        Me.txtRAMStart.Size = New System.Drawing.Size(100, 20)
        Me.txtRAMStart.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "End:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Start:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtEEPROMEnd)
        Me.GroupBox3.Controls.Add(Me.txtEEPROMStart)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Location = New System.Drawing.Point(224, 158)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 88)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "EEPROM Mapping"
        '
        'txtEEPROMEnd
        '
        Me.txtEEPROMEnd.Location = New System.Drawing.Point(80, 52)
        Me.txtEEPROMEnd.Name = "txtEEPROMEnd"
        Me.txtEEPROMEnd.Size = New System.Drawing.Size(100, 20)
        Me.txtEEPROMEnd.TabIndex = 16
        '
        'txtEEPROMStart
        '
        Me.txtEEPROMStart.Location = New System.Drawing.Point(80, 24)
        Me.txtEEPROMStart.Name = "txtEEPROMStart"
        Me.txtEEPROMStart.Size = New System.Drawing.Size(100, 20)
        Me.txtEEPROMStart.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "End:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Start:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtCALEnd)
        Me.GroupBox4.Controls.Add(Me.txtCALStart)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 158)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 88)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Calibration Mapping"
        '
        'txtCALEnd
        '
        Me.txtCALEnd.Location = New System.Drawing.Point(80, 52)
        Me.txtCALEnd.Name = "txtCALEnd"
        Me.txtCALEnd.Size = New System.Drawing.Size(100, 20)
        Me.txtCALEnd.TabIndex = 8
        '
        'txtCALStart
        '
        Me.txtCALStart.Location = New System.Drawing.Point(80, 24)
        Me.txtCALStart.Name = "txtCALStart"
        Me.txtCALStart.Size = New System.Drawing.Size(100, 20)
        Me.txtCALStart.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "End:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Start:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(16, 38)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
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
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button1, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(285, 375)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'OK_Button1
        '
        Me.OK_Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button1.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button1.Name = "OK_Button1"
        Me.OK_Button1.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button1.TabIndex = 0
        Me.OK_Button1.Text = "OK"
        '
        'Cancel_Button1
        '
        Me.Cancel_Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button1.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button1.Name = "Cancel_Button1"
        Me.Cancel_Button1.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button1.TabIndex = 1
        Me.Cancel_Button1.Text = "Cancel"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(327, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "** This Does Not Work For Locked Flash Based PCMs **"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chbWriteEnabled)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.cbbBytesToRead)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.cbbReadMode)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.cbbWriteMode)
        Me.GroupBox5.Controls.Add(Me.cbbBytesToWrite)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 252)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(412, 114)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Read/Write Mode Setup"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(56, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(311, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "** Enter Only Hex Values That Are Multiples Of 128 **"
        '
        'cbbWriteMode
        '
        Me.cbbWriteMode.FormattingEnabled = True
        Me.cbbWriteMode.Location = New System.Drawing.Point(310, 24)
        Me.cbbWriteMode.Name = "cbbWriteMode"
        Me.cbbWriteMode.Size = New System.Drawing.Size(69, 21)
        Me.cbbWriteMode.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(224, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Write Mode:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(224, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Bytes To Write:"
        '
        'cbbBytesToWrite
        '
        Me.cbbBytesToWrite.FormattingEnabled = True
        Me.cbbBytesToWrite.Location = New System.Drawing.Point(310, 51)
        Me.cbbBytesToWrite.Name = "cbbBytesToWrite"
        Me.cbbBytesToWrite.Size = New System.Drawing.Size(69, 21)
        Me.cbbBytesToWrite.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Bytes To Read:"
        '
        'cbbBytesToRead
        '
        Me.cbbBytesToRead.FormattingEnabled = True
        Me.cbbBytesToRead.Location = New System.Drawing.Point(98, 51)
        Me.cbbBytesToRead.Name = "cbbBytesToRead"
        Me.cbbBytesToRead.Size = New System.Drawing.Size(69, 21)
        Me.cbbBytesToRead.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 27)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Read Mode:"
        '
        'cbbReadMode
        '
        Me.cbbReadMode.FormattingEnabled = True
        Me.cbbReadMode.Location = New System.Drawing.Point(98, 24)
        Me.cbbReadMode.Name = "cbbReadMode"
        Me.cbbReadMode.Size = New System.Drawing.Size(69, 21)
        Me.cbbReadMode.TabIndex = 14
        '
        'chbWriteEnabled
        '
        Me.chbWriteEnabled.AutoSize = True
        Me.chbWriteEnabled.Location = New System.Drawing.Point(310, 78)
        Me.chbWriteEnabled.Name = "chbWriteEnabled"
        Me.chbWriteEnabled.Size = New System.Drawing.Size(93, 17)
        Me.chbWriteEnabled.TabIndex = 18
        Me.chbWriteEnabled.Text = "Write Enabled"
        Me.chbWriteEnabled.UseVisualStyleBackColor = True
        '
        'frmUnkownDetails
        '
        Me.AcceptButton = Me.OK_Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button1
        Me.ClientSize = New System.Drawing.Size(438, 410)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "frmUnkownDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Custom ECM/PCM Memory Mapping"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtROMEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtROMStart As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRAMEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtRAMStart As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEEPROMEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtEEPROMStart As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCALEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtCALStart As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button1 As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbbWriteMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbbBytesToWrite As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbbBytesToRead As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbbReadMode As System.Windows.Forms.ComboBox
    Friend WithEvents chbWriteEnabled As System.Windows.Forms.CheckBox
End Class
