<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmALDLLogger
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
    Me.btnWriteLoggerConfig = New System.Windows.Forms.Button
    Me.btnGetLoggerConfig = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.txtYear = New System.Windows.Forms.TextBox
    Me.txtMonth = New System.Windows.Forms.TextBox
    Me.txtDay = New System.Windows.Forms.TextBox
    Me.txtSeconds = New System.Windows.Forms.TextBox
    Me.txtMinutes = New System.Windows.Forms.TextBox
    Me.txtHours = New System.Windows.Forms.TextBox
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnWriteLoggerConfig
    '
    Me.btnWriteLoggerConfig.Location = New System.Drawing.Point(242, 130)
    Me.btnWriteLoggerConfig.Name = "btnWriteLoggerConfig"
    Me.btnWriteLoggerConfig.Size = New System.Drawing.Size(118, 23)
    Me.btnWriteLoggerConfig.TabIndex = 0
    Me.btnWriteLoggerConfig.Text = "Write New Config"
    Me.btnWriteLoggerConfig.UseVisualStyleBackColor = True
    '
    'btnGetLoggerConfig
    '
    Me.btnGetLoggerConfig.Location = New System.Drawing.Point(118, 130)
    Me.btnGetLoggerConfig.Name = "btnGetLoggerConfig"
    Me.btnGetLoggerConfig.Size = New System.Drawing.Size(118, 23)
    Me.btnGetLoggerConfig.TabIndex = 1
    Me.btnGetLoggerConfig.Text = "Get Current Config"
    Me.btnGetLoggerConfig.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(16, 22)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(29, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "Year"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(16, 66)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(37, 13)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Month"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(16, 44)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(26, 13)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = "Day"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(174, 22)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(35, 13)
    Me.Label4.TabIndex = 5
    Me.Label4.Text = "Hours"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(174, 44)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(44, 13)
    Me.Label5.TabIndex = 6
    Me.Label5.Text = "Minutes"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(174, 66)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(49, 13)
    Me.Label6.TabIndex = 7
    Me.Label6.Text = "Seconds"
    '
    'txtYear
    '
    Me.txtYear.Location = New System.Drawing.Point(61, 19)
    Me.txtYear.Name = "txtYear"
    Me.txtYear.Size = New System.Drawing.Size(100, 20)
    Me.txtYear.TabIndex = 8
    Me.txtYear.Text = "2000"
    '
    'txtMonth
    '
    Me.txtMonth.Location = New System.Drawing.Point(61, 63)
    Me.txtMonth.Name = "txtMonth"
    Me.txtMonth.Size = New System.Drawing.Size(100, 20)
    Me.txtMonth.TabIndex = 9
    Me.txtMonth.Text = "1"
    '
    'txtDay
    '
    Me.txtDay.Location = New System.Drawing.Point(61, 41)
    Me.txtDay.Name = "txtDay"
    Me.txtDay.Size = New System.Drawing.Size(100, 20)
    Me.txtDay.TabIndex = 10
    Me.txtDay.Text = "1"
    '
    'txtSeconds
    '
    Me.txtSeconds.Location = New System.Drawing.Point(229, 63)
    Me.txtSeconds.Name = "txtSeconds"
    Me.txtSeconds.Size = New System.Drawing.Size(100, 20)
    Me.txtSeconds.TabIndex = 13
    Me.txtSeconds.Text = "0"
    '
    'txtMinutes
    '
    Me.txtMinutes.Location = New System.Drawing.Point(229, 41)
    Me.txtMinutes.Name = "txtMinutes"
    Me.txtMinutes.Size = New System.Drawing.Size(100, 20)
    Me.txtMinutes.TabIndex = 12
    Me.txtMinutes.Text = "0"
    '
    'txtHours
    '
    Me.txtHours.Location = New System.Drawing.Point(229, 19)
    Me.txtHours.Name = "txtHours"
    Me.txtHours.Size = New System.Drawing.Size(100, 20)
    Me.txtHours.TabIndex = 11
    Me.txtHours.Text = "0"
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.txtHours)
    Me.GroupBox1.Controls.Add(Me.txtSeconds)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.txtDay)
    Me.GroupBox1.Controls.Add(Me.txtMinutes)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.txtMonth)
    Me.GroupBox1.Controls.Add(Me.Label5)
    Me.GroupBox1.Controls.Add(Me.txtYear)
    Me.GroupBox1.Controls.Add(Me.Label6)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 20)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(348, 93)
    Me.GroupBox1.TabIndex = 14
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Real-Time-Clock"
    '
    'frmALDLLogger
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(373, 165)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.btnGetLoggerConfig)
    Me.Controls.Add(Me.btnWriteLoggerConfig)
    Me.Name = "frmALDLLogger"
    Me.Text = "ALDL Logger Config"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents btnWriteLoggerConfig As System.Windows.Forms.Button
  Friend WithEvents btnGetLoggerConfig As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents txtYear As System.Windows.Forms.TextBox
  Friend WithEvents txtMonth As System.Windows.Forms.TextBox
  Friend WithEvents txtDay As System.Windows.Forms.TextBox
  Friend WithEvents txtSeconds As System.Windows.Forms.TextBox
  Friend WithEvents txtMinutes As System.Windows.Forms.TextBox
  Friend WithEvents txtHours As System.Windows.Forms.TextBox
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
