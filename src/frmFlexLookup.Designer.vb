<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlexLookup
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
        Me.btnLoadCal = New System.Windows.Forms.Button()
        Me.btnSaveCal = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnModXDF = New System.Windows.Forms.Button()
        Me.lblCalName = New System.Windows.Forms.Label()
        Me.lblCalType = New System.Windows.Forms.Label()
        Me.lblCalVersion = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rdFlexA = New System.Windows.Forms.RadioButton()
        Me.rdFlexB = New System.Windows.Forms.RadioButton()
        Me.rdFlexC = New System.Windows.Forms.RadioButton()
        Me.rdFlexD = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cbbXAxisVariable = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtXAxisMin = New System.Windows.Forms.TextBox()
        Me.txtXAxisMax = New System.Windows.Forms.TextBox()
        Me.lblXAxisMinUnits = New System.Windows.Forms.Label()
        Me.lblXAxisMaxUnits = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtYAxisMin = New System.Windows.Forms.TextBox()
        Me.cbbYAxisVariable = New System.Windows.Forms.ComboBox()
        Me.txtYAxisMax = New System.Windows.Forms.TextBox()
        Me.lblYAxisMinUnits = New System.Windows.Forms.Label()
        Me.lblYAxisMaxUnits = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblFlexPinAssign = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblFlexFrequency = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chbDigitalOnOff = New System.Windows.Forms.CheckBox()
        Me.chbActiveDuringRun = New System.Windows.Forms.CheckBox()
        Me.chbPinInvert = New System.Windows.Forms.CheckBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLoadCal
        '
        Me.btnLoadCal.Location = New System.Drawing.Point(14, 22)
        Me.btnLoadCal.Name = "btnLoadCal"
        Me.btnLoadCal.Size = New System.Drawing.Size(98, 27)
        Me.btnLoadCal.TabIndex = 1
        Me.btnLoadCal.Text = "Load Cal/Bin File"
        Me.btnLoadCal.UseVisualStyleBackColor = True
        '
        'btnSaveCal
        '
        Me.btnSaveCal.Location = New System.Drawing.Point(14, 61)
        Me.btnSaveCal.Name = "btnSaveCal"
        Me.btnSaveCal.Size = New System.Drawing.Size(98, 27)
        Me.btnSaveCal.TabIndex = 2
        Me.btnSaveCal.Text = "Save Cal/Bin File"
        Me.btnSaveCal.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ProgressBar1)
        Me.GroupBox3.Controls.Add(Me.btnModXDF)
        Me.GroupBox3.Controls.Add(Me.lblCalName)
        Me.GroupBox3.Controls.Add(Me.lblCalType)
        Me.GroupBox3.Controls.Add(Me.lblCalVersion)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.btnLoadCal)
        Me.GroupBox3.Controls.Add(Me.btnSaveCal)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(462, 144)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "File Control"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(156, 113)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(176, 17)
        Me.ProgressBar1.TabIndex = 10
        '
        'btnModXDF
        '
        Me.btnModXDF.Location = New System.Drawing.Point(14, 103)
        Me.btnModXDF.Name = "btnModXDF"
        Me.btnModXDF.Size = New System.Drawing.Size(98, 27)
        Me.btnModXDF.TabIndex = 9
        Me.btnModXDF.Text = "Modify XDF"
        Me.btnModXDF.UseVisualStyleBackColor = True
        '
        'lblCalName
        '
        Me.lblCalName.AutoSize = True
        Me.lblCalName.Location = New System.Drawing.Point(231, 22)
        Me.lblCalName.Name = "lblCalName"
        Me.lblCalName.Size = New System.Drawing.Size(79, 13)
        Me.lblCalName.TabIndex = 8
        Me.lblCalName.Text = "No File Loaded"
        '
        'lblCalType
        '
        Me.lblCalType.AutoSize = True
        Me.lblCalType.Location = New System.Drawing.Point(231, 49)
        Me.lblCalType.Name = "lblCalType"
        Me.lblCalType.Size = New System.Drawing.Size(79, 13)
        Me.lblCalType.TabIndex = 7
        Me.lblCalType.Text = "No File Loaded"
        '
        'lblCalVersion
        '
        Me.lblCalVersion.AutoSize = True
        Me.lblCalVersion.Location = New System.Drawing.Point(231, 75)
        Me.lblCalVersion.Name = "lblCalVersion"
        Me.lblCalVersion.Size = New System.Drawing.Size(79, 13)
        Me.lblCalVersion.TabIndex = 6
        Me.lblCalVersion.Text = "No File Loaded"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(153, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Cal Version:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(153, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Cal Type:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(153, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Cal Name:"
        '
        'rdFlexA
        '
        Me.rdFlexA.AutoSize = True
        Me.rdFlexA.Location = New System.Drawing.Point(14, 19)
        Me.rdFlexA.Name = "rdFlexA"
        Me.rdFlexA.Size = New System.Drawing.Size(54, 17)
        Me.rdFlexA.TabIndex = 26
        Me.rdFlexA.TabStop = True
        Me.rdFlexA.Text = "Flex A"
        Me.rdFlexA.UseVisualStyleBackColor = True
        '
        'rdFlexB
        '
        Me.rdFlexB.AutoSize = True
        Me.rdFlexB.Location = New System.Drawing.Point(110, 19)
        Me.rdFlexB.Name = "rdFlexB"
        Me.rdFlexB.Size = New System.Drawing.Size(54, 17)
        Me.rdFlexB.TabIndex = 27
        Me.rdFlexB.TabStop = True
        Me.rdFlexB.Text = "Flex B"
        Me.rdFlexB.UseVisualStyleBackColor = True
        '
        'rdFlexC
        '
        Me.rdFlexC.AutoSize = True
        Me.rdFlexC.Location = New System.Drawing.Point(206, 19)
        Me.rdFlexC.Name = "rdFlexC"
        Me.rdFlexC.Size = New System.Drawing.Size(54, 17)
        Me.rdFlexC.TabIndex = 28
        Me.rdFlexC.TabStop = True
        Me.rdFlexC.Text = "Flex C"
        Me.rdFlexC.UseVisualStyleBackColor = True
        '
        'rdFlexD
        '
        Me.rdFlexD.AutoSize = True
        Me.rdFlexD.Location = New System.Drawing.Point(302, 19)
        Me.rdFlexD.Name = "rdFlexD"
        Me.rdFlexD.Size = New System.Drawing.Size(122, 17)
        Me.rdFlexD.TabIndex = 29
        Me.rdFlexD.TabStop = True
        Me.rdFlexD.Text = "Flex D (manual Only)"
        Me.rdFlexD.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rdFlexA)
        Me.GroupBox5.Controls.Add(Me.rdFlexD)
        Me.GroupBox5.Controls.Add(Me.rdFlexB)
        Me.GroupBox5.Controls.Add(Me.rdFlexC)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 162)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(462, 57)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Flexible Table Select"
        '
        'cbbXAxisVariable
        '
        Me.cbbXAxisVariable.FormattingEnabled = True
        Me.cbbXAxisVariable.Location = New System.Drawing.Point(90, 19)
        Me.cbbXAxisVariable.Name = "cbbXAxisVariable"
        Me.cbbXAxisVariable.Size = New System.Drawing.Size(132, 21)
        Me.cbbXAxisVariable.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Axis Variable:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Axis Minimum:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Axis Maximum:"
        '
        'txtXAxisMin
        '
        Me.txtXAxisMin.Location = New System.Drawing.Point(90, 46)
        Me.txtXAxisMin.Name = "txtXAxisMin"
        Me.txtXAxisMin.Size = New System.Drawing.Size(83, 20)
        Me.txtXAxisMin.TabIndex = 7
        '
        'txtXAxisMax
        '
        Me.txtXAxisMax.Location = New System.Drawing.Point(90, 72)
        Me.txtXAxisMax.Name = "txtXAxisMax"
        Me.txtXAxisMax.Size = New System.Drawing.Size(83, 20)
        Me.txtXAxisMax.TabIndex = 8
        '
        'lblXAxisMinUnits
        '
        Me.lblXAxisMinUnits.AutoSize = True
        Me.lblXAxisMinUnits.Location = New System.Drawing.Point(179, 49)
        Me.lblXAxisMinUnits.Name = "lblXAxisMinUnits"
        Me.lblXAxisMinUnits.Size = New System.Drawing.Size(13, 13)
        Me.lblXAxisMinUnits.TabIndex = 9
        Me.lblXAxisMinUnits.Text = ".."
        '
        'lblXAxisMaxUnits
        '
        Me.lblXAxisMaxUnits.AutoSize = True
        Me.lblXAxisMaxUnits.Location = New System.Drawing.Point(179, 75)
        Me.lblXAxisMaxUnits.Name = "lblXAxisMaxUnits"
        Me.lblXAxisMaxUnits.Size = New System.Drawing.Size(13, 13)
        Me.lblXAxisMaxUnits.TabIndex = 10
        Me.lblXAxisMaxUnits.Text = ".."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblXAxisMaxUnits)
        Me.GroupBox1.Controls.Add(Me.lblXAxisMinUnits)
        Me.GroupBox1.Controls.Add(Me.txtXAxisMax)
        Me.GroupBox1.Controls.Add(Me.txtXAxisMin)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbbXAxisVariable)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 225)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 105)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "X Axis Configuration"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Axis Minimum:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Axis Maximum:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Axis Variable:"
        '
        'txtYAxisMin
        '
        Me.txtYAxisMin.Location = New System.Drawing.Point(90, 46)
        Me.txtYAxisMin.Name = "txtYAxisMin"
        Me.txtYAxisMin.Size = New System.Drawing.Size(83, 20)
        Me.txtYAxisMin.TabIndex = 13
        '
        'cbbYAxisVariable
        '
        Me.cbbYAxisVariable.FormattingEnabled = True
        Me.cbbYAxisVariable.Location = New System.Drawing.Point(90, 19)
        Me.cbbYAxisVariable.Name = "cbbYAxisVariable"
        Me.cbbYAxisVariable.Size = New System.Drawing.Size(132, 21)
        Me.cbbYAxisVariable.TabIndex = 9
        '
        'txtYAxisMax
        '
        Me.txtYAxisMax.Location = New System.Drawing.Point(90, 72)
        Me.txtYAxisMax.Name = "txtYAxisMax"
        Me.txtYAxisMax.Size = New System.Drawing.Size(83, 20)
        Me.txtYAxisMax.TabIndex = 14
        '
        'lblYAxisMinUnits
        '
        Me.lblYAxisMinUnits.AutoSize = True
        Me.lblYAxisMinUnits.Location = New System.Drawing.Point(179, 49)
        Me.lblYAxisMinUnits.Name = "lblYAxisMinUnits"
        Me.lblYAxisMinUnits.Size = New System.Drawing.Size(13, 13)
        Me.lblYAxisMinUnits.TabIndex = 15
        Me.lblYAxisMinUnits.Text = ".."
        '
        'lblYAxisMaxUnits
        '
        Me.lblYAxisMaxUnits.AutoSize = True
        Me.lblYAxisMaxUnits.Location = New System.Drawing.Point(179, 75)
        Me.lblYAxisMaxUnits.Name = "lblYAxisMaxUnits"
        Me.lblYAxisMaxUnits.Size = New System.Drawing.Size(13, 13)
        Me.lblYAxisMaxUnits.TabIndex = 16
        Me.lblYAxisMaxUnits.Text = ".."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblYAxisMaxUnits)
        Me.GroupBox2.Controls.Add(Me.lblYAxisMinUnits)
        Me.GroupBox2.Controls.Add(Me.txtYAxisMax)
        Me.GroupBox2.Controls.Add(Me.cbbYAxisVariable)
        Me.GroupBox2.Controls.Add(Me.txtYAxisMin)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(246, 225)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(228, 105)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Y Axis Configuration"
        '
        'lblFlexPinAssign
        '
        Me.lblFlexPinAssign.AutoSize = True
        Me.lblFlexPinAssign.Location = New System.Drawing.Point(99, 25)
        Me.lblFlexPinAssign.Name = "lblFlexPinAssign"
        Me.lblFlexPinAssign.Size = New System.Drawing.Size(13, 13)
        Me.lblFlexPinAssign.TabIndex = 17
        Me.lblFlexPinAssign.Text = ".."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Pin Frequency:"
        '
        'lblFlexFrequency
        '
        Me.lblFlexFrequency.AutoSize = True
        Me.lblFlexFrequency.Location = New System.Drawing.Point(99, 50)
        Me.lblFlexFrequency.Name = "lblFlexFrequency"
        Me.lblFlexFrequency.Size = New System.Drawing.Size(13, 13)
        Me.lblFlexFrequency.TabIndex = 18
        Me.lblFlexFrequency.Text = ".."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Pin Assignment:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chbDigitalOnOff)
        Me.GroupBox4.Controls.Add(Me.chbActiveDuringRun)
        Me.GroupBox4.Controls.Add(Me.chbPinInvert)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.lblFlexFrequency)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblFlexPinAssign)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 336)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(462, 99)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Configuration Common To Both Axis"
        '
        'chbDigitalOnOff
        '
        Me.chbDigitalOnOff.AutoSize = True
        Me.chbDigitalOnOff.Location = New System.Drawing.Point(245, 72)
        Me.chbDigitalOnOff.Name = "chbDigitalOnOff"
        Me.chbDigitalOnOff.Size = New System.Drawing.Size(198, 17)
        Me.chbDigitalOnOff.TabIndex = 21
        Me.chbDigitalOnOff.Text = "Digital On/Off Output (Relay Control)"
        Me.chbDigitalOnOff.UseVisualStyleBackColor = True
        '
        'chbActiveDuringRun
        '
        Me.chbActiveDuringRun.AutoSize = True
        Me.chbActiveDuringRun.Location = New System.Drawing.Point(245, 49)
        Me.chbActiveDuringRun.Name = "chbActiveDuringRun"
        Me.chbActiveDuringRun.Size = New System.Drawing.Size(164, 17)
        Me.chbActiveDuringRun.TabIndex = 20
        Me.chbActiveDuringRun.Text = "Active Only With Engine Run"
        Me.chbActiveDuringRun.UseVisualStyleBackColor = True
        '
        'chbPinInvert
        '
        Me.chbPinInvert.AutoSize = True
        Me.chbPinInvert.Location = New System.Drawing.Point(245, 24)
        Me.chbPinInvert.Name = "chbPinInvert"
        Me.chbPinInvert.Size = New System.Drawing.Size(142, 17)
        Me.chbPinInvert.TabIndex = 19
        Me.chbPinInvert.Text = "Invert Output Duty Cycle"
        Me.chbPinInvert.UseVisualStyleBackColor = True
        '
        'frmFlexLookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 443)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmFlexLookup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Flexible Output Editor"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLoadCal As System.Windows.Forms.Button
    Friend WithEvents btnSaveCal As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCalName As System.Windows.Forms.Label
    Friend WithEvents lblCalType As System.Windows.Forms.Label
    Friend WithEvents lblCalVersion As System.Windows.Forms.Label
    Friend WithEvents btnModXDF As System.Windows.Forms.Button
    Friend WithEvents rdFlexA As System.Windows.Forms.RadioButton
    Friend WithEvents rdFlexB As System.Windows.Forms.RadioButton
    Friend WithEvents rdFlexC As System.Windows.Forms.RadioButton
    Friend WithEvents rdFlexD As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cbbXAxisVariable As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtXAxisMin As System.Windows.Forms.TextBox
    Friend WithEvents txtXAxisMax As System.Windows.Forms.TextBox
    Friend WithEvents lblXAxisMinUnits As System.Windows.Forms.Label
    Friend WithEvents lblXAxisMaxUnits As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtYAxisMin As System.Windows.Forms.TextBox
    Friend WithEvents cbbYAxisVariable As System.Windows.Forms.ComboBox
    Friend WithEvents txtYAxisMax As System.Windows.Forms.TextBox
    Friend WithEvents lblYAxisMinUnits As System.Windows.Forms.Label
    Friend WithEvents lblYAxisMaxUnits As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFlexPinAssign As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblFlexFrequency As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chbPinInvert As System.Windows.Forms.CheckBox
    Friend WithEvents chbActiveDuringRun As System.Windows.Forms.CheckBox
    Friend WithEvents chbDigitalOnOff As System.Windows.Forms.CheckBox
End Class
