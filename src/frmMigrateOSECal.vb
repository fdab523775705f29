<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMigrateOSECal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound 131072 gives 131073 bytes. A larger file makes the Read below throw, which ends
    ''' in the Invalid File message.
    ''' </summary>
    Dim CalBuffer(131072) As Byte
    ''' <summary>
    ''' Holds the loaded file's byte count. InitialiseMigrateForm does not reset it, so it keeps its
    ''' value from the last recognised cal file.
    ''' </summary>
    Dim FileLength As Integer
    ''' <summary>
    ''' Offset in CalBuffer where the first "OSE" marker was found. The type and version are read at
    ''' fixed distances from this offset.
    ''' </summary>
    Dim OSEIndex As Integer
    ''' <summary>
    ''' The 13 characters starting at the marker. PopulateCombo selects the conversion targets by
    ''' comparing this value exactly.
    ''' </summary>
    Dim OSEType As String
    Dim OSEVer As String
    Dim OSEVerInteger As Integer
    ''' <summary>
    ''' Set from the chosen combo item just before MigrateOSEBin is called. It uses the same 100, 10
    ''' and 1 weighting as OSEVerInteger, so both values sit on one scale.
    ''' </summary>
    Dim ConvertToVersionInt As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class dispose run even if disposing the component list
        ' throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMigrateOSECal))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnLoadOSECal = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCalVer = New System.Windows.Forms.Label
        Me.lblCalType = New System.Windows.Forms.Label
        Me.lblCalName = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbbConvertTo = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnConvertSave = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cal File Name:"
        '
        'btnLoadOSECal
        '
        Me.btnLoadOSECal.Location = New System.Drawing.Point(12, 12)
        Me.btnLoadOSECal.Name = "btnLoadOSECal"
        Me.btnLoadOSECal.Size = New System.Drawing.Size(254, 23)
        Me.btnLoadOSECal.TabIndex = 1
        Me.btnLoadOSECal.Text = "Load OSE Cal File"
        Me.btnLoadOSECal.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCalVer)
        Me.GroupBox1.Controls.Add(Me.lblCalType)
        Me.GroupBox1.Controls.Add(Me.lblCalName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(254, 94)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File Details"
        '
        'lblCalVer
        '
        Me.lblCalVer.AutoSize = True
        Me.lblCalVer.Location = New System.Drawing.Point(104, 70)
        Me.lblCalVer.Name = "lblCalVer"
        Me.lblCalVer.Size = New System.Drawing.Size(13, 13)
        Me.lblCalVer.TabIndex = 5
        Me.lblCalVer.Tag = "--"
        Me.lblCalVer.Text = "--"
        '
        'lblCalType
        '
        Me.lblCalType.AutoSize = True
        Me.lblCalType.Location = New System.Drawing.Point(104, 48)
        Me.lblCalType.Name = "lblCalType"
        Me.lblCalType.Size = New System.Drawing.Size(13, 13)
        Me.lblCalType.TabIndex = 4
        Me.lblCalType.Tag = "--"
        Me.lblCalType.Text = "--"
        '
        'lblCalName
        '
        Me.lblCalName.AutoSize = True
        Me.lblCalName.Location = New System.Drawing.Point(104, 26)
        Me.lblCalName.Name = "lblCalName"
        Me.lblCalName.Size = New System.Drawing.Size(13, 13)
        Me.lblCalName.TabIndex = 3
        Me.lblCalName.Tag = "--"
        Me.lblCalName.Text = "--"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Cal File Type:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cal File Version:"
        '
        'cbbConvertTo
        '
        Me.cbbConvertTo.FormattingEnabled = True
        Me.cbbConvertTo.Location = New System.Drawing.Point(107, 29)
        Me.cbbConvertTo.Name = "cbbConvertTo"
        Me.cbbConvertTo.Size = New System.Drawing.Size(121, 21)
        Me.cbbConvertTo.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cbbConvertTo)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(254, 72)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "File Conversion"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Convert To:"
        '
        'btnConvertSave
        '
        Me.btnConvertSave.Location = New System.Drawing.Point(12, 239)
        Me.btnConvertSave.Name = "btnConvertSave"
        Me.btnConvertSave.Size = New System.Drawing.Size(254, 21)
        Me.btnConvertSave.TabIndex = 5
        Me.btnConvertSave.Text = "Convert And Save As.."
        Me.btnConvertSave.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 268)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(280, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(122, 17)
        Me.ToolStripStatusLabel1.Text = "    Migration Progress:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(150, 16)
        '
        'frmMigrateOSECal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 290)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnConvertSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnLoadOSECal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMigrateOSECal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Migrate OSE Cal File"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnLoadOSECal As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbbConvertTo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnConvertSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCalVer As System.Windows.Forms.Label
    Friend WithEvents lblCalType As System.Windows.Forms.Label
    Friend WithEvents lblCalName As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar

    ''' <summary>
    ''' Reverses the disable done in Load, so the main form becomes usable again however this form
    ''' is closed.
    ''' </summary>
    Private Sub frmMigrateOSECal_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.Enabled = True ' Enable the Main Form
        DetailsBoxUpdate("Blue", "Ended Migrate OSE Cal File") ' Ending Migrate form
    End Sub

    ''' <summary>
    ''' The conversion controls start disabled. Only PopulateCombo turns them on, and only for a
    ''' recognised type.
    ''' </summary>
    Private Sub frmMigrateOSECal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        DetailsBoxUpdate("Blue", "Starting Migrate OSE Cal File") ' Starting Migrate Form
        ' The main form stays disabled until FormClosed enables it again.
        frmMain.Enabled = False
        btnConvertSave.Enabled = False
        cbbConvertTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Resets the details, asks for a file, reads the whole file into CalBuffer and scans it for
    ''' the marker. From the marker it decodes the type and version, then fills the target list. Any
    ''' exception from opening, reading or scanning ends in the Invalid File message and leaves
    ''' FileLength unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadOSECal.Click
        DetailsBoxUpdate("Yellow", "Selecting Cal File...") ' Selecting Cal File

        ' Details are cleared before the dialog opens, so cancelling leaves them cleared.
        InitialiseMigrateForm()

        Dim FileOpener As New OpenFileDialog

        With FileOpener
            ' The dialog shows only .cal files. FilterIndex 1 selects that single filter.
            .Filter = "CAL Files (*.cal)|*.cal"
            .FilterIndex = 1
            .Title = "Open Cal File"
            ' With this off, a missing file name reaches FileInfo.Length, which throws and shows
            ' Invalid File.
            .CheckFileExists = False
        End With

        ' show the OpenFileDialog
        If FileOpener.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim FileInf As New System.IO.FileInfo(FileOpener.FileName)
            DetailsBoxUpdate("Yellow", "Selected Filename: " & FileOpener.FileName) ' Details Selected Filename
            Try
                DetailsBoxUpdate("Yellow", "Selected File Size: " & FileInf.Length)
                ' The name is set before the file is opened. If a later step throws, this label
                ' still shows the name, while the type and version labels stay at "--".
                lblCalName.Text = System.IO.Path.GetFileName(FileOpener.FileName)
                Using BinaryFileReader As New System.IO.BinaryReader(System.IO.File.Open(FileOpener.FileName, IO.FileMode.Open))
                    ' The file is read from offset 0 of the buffer. CalBuffer is a shared field,
                    ' so bytes after the end of a shorter file remain from earlier loads.
                    BinaryFileReader.Read(CalBuffer, 0, FileInf.Length)
                End Using
                ' i starts at 0 by default, so the scan begins with the first byte of the file.
                Dim i As Integer
                OSEIndex = 0
                ' The scan stops at the first "OSE" found or at the last byte. OSEIndex 0 means no
                ' marker was found.
                Do Until ((i = FileInf.Length - 1) Or (OSEIndex <> 0))
                    ' Encoding.Default is the system ANSI code page. The marker bytes are plain
                    ' ASCII letters, so the three characters match "OSE" only when those bytes are
                    ' the letters O, S and E.
                    If New String(System.Text.Encoding.Default.GetChars(CalBuffer, i, 3)) = "OSE" Then
                        OSEIndex = i
                        ' The type is the 13 characters from the marker, such as "OSE12Pro Cal ".
                        ' PopulateCombo matches this exactly, trailing space included.
                        OSEType = New String(System.Text.Encoding.Default.GetChars(CalBuffer, i, 3 + 10))
                        ' The three version bytes become hex text with dashes, so bytes 1,0,4 give
                        ' "01-00-04", the same format as the combo items.
                        OSEVer = BitConverter.ToString(CalBuffer, i + 13, 3)
                        ' The bytes are weighted 100, 10 and 1, so bytes 1,0,4 give 104 and bytes
                        ' 1,1,2 give 112.
                        OSEVerInteger = CalBuffer(i + 13) * 100 + CalBuffer(i + 14) * 10 + CalBuffer(i + 15)
                    End If
                    i += 1
                Loop
                ' There are three outcomes. No marker gives "Unable To Identify". A marker whose
                ' type lacks "Cal" is rejected as binary. Otherwise the details are shown and the
                ' combo is filled.
                If OSEIndex = 0 Then
                    MsgBox("Unable To Identify The Cal File", MsgBoxStyle.Information, "Migrate OSE Cal File")
                ElseIf OSEType.Contains("Cal") Then
                    lblCalType.Text = OSEType
                    lblCalVer.Text = OSEVer
                    DetailsBoxUpdate("Yellow", "Found A Valid Cal File") ' Valid Cal file Found
                    DetailsBoxUpdate("Yellow", "File Type = " & OSEType)
                    DetailsBoxUpdate("Yellow", "File Version = " & OSEVer)
                    ' Only a recognised cal file sets FileLength, which is the number of bytes
                    ' written back on save.
                    FileLength = FileInf.Length
                    PopulateCombo()

                Else
                    MsgBox("Please Select A Valid Cal File, Binary Files Are Not Valid", MsgBoxStyle.Information, "Migrate OSE Cal File")
                End If

            Catch ex As Exception
                ' Control reaches here for any exception in the block, including an oversized
                ' file, a file that cannot be opened, or a scan that runs past the end of the
                ' buffer.
                MsgBox("Invalid File", MsgBoxStyle.Critical, "Migrate OSE Cal File")
                DetailsBoxUpdate("Yellow", "Invalid File") ' Invalid File
                Exit Sub
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Resets the labels to their Tag values, which the designer sets to "--". It also clears the
    ''' decoded type and version. The combo, the buttons and FileLength are not touched here.
    ''' </summary>
    Sub InitialiseMigrateForm()


        lblCalName.Text = lblCalName.Tag
        OSEType = ""
        lblCalType.Text = lblCalType.Tag
        OSEVer = ""
        lblCalVer.Text = lblCalVer.Tag
        ' Zero is the not-found value the scan relies on.
        OSEIndex = 0

        ' Returns the status-bar progress bar to its minimum, 0, for the new file.
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = ProgressBar1.Minimum


    End Sub

    ''' <summary>
    ''' Each item uses the fixed "dd-dd-dd" form. Button2_Click relies on this, reading the digits
    ''' at character positions 0, 1, 3, 4, 6 and 7.
    ''' </summary>
    Sub PopulateCombo()
        cbbConvertTo.Items.Clear()

        ' Only these two types enable conversion. Any other Cal type leaves the list empty and the
        ' controls disabled.
        Select Case OSEType
            Case "OSE12Pro Cal "
                cbbConvertTo.Items.Add("00-00-00")
                cbbConvertTo.Items.Add("00-00-01")
                cbbConvertTo.Items.Add("00-00-02")
                cbbConvertTo.Items.Add("00-00-03")
                cbbConvertTo.Items.Add("00-00-04")
                cbbConvertTo.Items.Add("01-00-00")
                cbbConvertTo.Items.Add("01-00-01")
                cbbConvertTo.Items.Add("01-00-02")
                cbbConvertTo.Items.Add("01-00-03")
                cbbConvertTo.Items.Add("01-00-04")
                cbbConvertTo.Items.Add("01-00-05")
                cbbConvertTo.Items.Add("01-01-00")
                cbbConvertTo.Items.Add("01-01-01")
                cbbConvertTo.Items.Add("01-01-02")
                cbbConvertTo.Enabled = True
                btnConvertSave.Enabled = True

            ' For this type the single offered target is "01-00-04".
            Case "OSE11Pro Cal "
                cbbConvertTo.Items.Add("01-00-04")
                cbbConvertTo.Enabled = True
                btnConvertSave.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' Computes the target version number, runs MigrateOSEBin, and on success warns the user and
    ''' offers a save dialog for CalBuffer.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvertSave.Click

        ' SelectedIndex is -1 when no version has been chosen.
        If cbbConvertTo.SelectedIndex <> -1 Then
            ' SelectedItem is an Object holding the item string. Its ASCII bytes let each digit be
            ' recovered by subtracting 48, the code for "0".
            Dim ConvertToVersion() As Byte = System.Text.Encoding.ASCII.GetBytes(cbbConvertTo.SelectedItem)

            ' Each two-digit pair is weighted 100, 10 and 1, as OSEVerInteger is. So "01-00-04"
            ' gives 1*100 + 0*10 + 4 = 104, and "01-01-02" gives 112. Only characters 0 to 9 are
            ' handled.
            ConvertToVersionInt = (((ConvertToVersion(0) - 48) * 10 + (ConvertToVersion(1) - 48)) * 100) + (((ConvertToVersion(3) - 48) * 10) + (ConvertToVersion(4) - 48)) * 10 + (((ConvertToVersion(6) - 48) * 10) + (ConvertToVersion(7) - 48))

            ' The warning and save dialog appear only when migration reports success.
            If MigrateOSEBin() = True Then
                MsgBox("The Migration Process Cannot Be Undone." & _
                       vbCrLf & _
                       "Please Save As A New File To Ensure A Backup Is Retained", MsgBoxStyle.Information, "Warning")
                ' CheckFileExists is off, so the user can type a new file name to save to.
                Dim FileSaver As New SaveFileDialog

                With FileSaver
                    .Filter = "CAL Files (*.CAL)|*.cal"
                    .FilterIndex = 1
                    .Title = "Save The Calibration File"
                    .CheckFileExists = False
                End With

                If FileSaver.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' FileMode.Create overwrites an existing file of the chosen name.
                    Using BinaryFileWriter As New System.IO.BinaryWriter(System.IO.File.Open(FileSaver.FileName, IO.FileMode.Create))
                        ' Exactly FileLength bytes are written from the start of CalBuffer, so the
                        ' saved file is the same length as the file that was loaded.
                        BinaryFileWriter.Write(CalBuffer, 0, FileLength)
                    End Using
                    DetailsBoxUpdate("Yellow", "Migrated Calibration Saved As " & FileSaver.FileName)
                Else
                    ' Cancelling the dialog writes nothing to disk.
                    DetailsBoxUpdate("Yellow", "Migrated Calibration Discarded")
                End If

            End If

        Else
            ' Shown when the conversion button is pressed before any target version is picked in
            ' the combo.
            MsgBox("Please Select A Version To Convert To", MsgBoxStyle.Exclamation, "Migrate OSE Cal File")
        End If

    End Sub


End Class
