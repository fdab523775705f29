Imports System.IO
Imports System.Text.ASCIIEncoding

''' <summary>
''' Editor for the flexible lookup pages of a loaded cal. The whole file sits in CalBuffer, and
''' every edit writes straight into it. Only btnSaveCal puts it back on disk.
''' </summary>
Public Class frmFlexLookup
    'Start Public Variables
    Dim CalBuffer(131072) As Byte   'Hold the raw cal data
    Dim FileLength As Integer       'Hold the file length
    Dim OSEIndex As Integer         'Hold the index where the cal data starts
    Dim OSEType As String           'Hold the cal type
    Dim OSEVer As String            'Hold the cal version
    Dim AddressOffset As Integer    'Hold the address Offset of the Selected File
    ''' <summary>
    ''' Set only by the three flag checkbox handlers and cleared by a save. FormClosing asks before
    ''' discarding when it is True.
    ''' </summary>
    Dim BufferChanged As Boolean    'Let us know if a cal file has been modified
    ''' <summary>
    ''' 0-3 for Flex A-D; every page-relative read and write adds PageNumber*169.
    ''' </summary>
    Dim PageNumber As Integer       'Set Flex A,B,C,D with page 0,1,2,3
    Dim MAPType As Integer = 0      'Hold the MAP type so we only ask once
    ''' <summary>
    ''' Arrays of four indexed by page, filled only by GatherThePage for the XDF rewrite.
    ''' </summary>
    Dim XAxisName() As String = {"", "", "", ""}        'Hold The Value Of X Axis Combobox
    Dim YAxisName() As String = {"", "", "", ""}        'Hold The Value Of Y Axis Combobox
    Dim XUnits() As String = {"", "", "", ""}           'Hold The Value Of X Axis Units * Only Temp For Now
    Dim YUnits() As String = {"", "", "", ""}           'Hold The Value Of Y Axis Units * Only Temp For Now
    Dim XMin() As Double = {0, 0, 0, 0}                 'Hold The Value Of X Axis Minimum
    Dim YMin() As Double = {0, 0, 0, 0}                 'Hold The Value Of Y Axis Minimum
    Dim XMax() As Double = {0, 0, 0, 0}                 'Hold The Value Of X Axis Maximum
    Dim YMax() As Double = {0, 0, 0, 0}                 'Hold The Value Of Y Axis Maximum
    'End Public Variables

#Region "Form Settings"
#Region "Form Closing"
    Private Sub frmFlexLookup_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '* Any DeConstruction and cleanup needed
        frmMain.Enabled = True
    End Sub

    Private Sub frmFlexLookup_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '* Ask Before Throwing Away A Modified Cal
        DetailsBoxUpdate("Blue", "Exiting Flex Editor...")
        If BufferChanged Then
            If MsgBox("Exit Without Saving?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Discard Changes") = MsgBoxResult.Yes Then
                DetailsBoxUpdate("Blue", "Discarding Changes")
            Else
                ' Cancelling keeps this form open and frmMain disabled.
                e.Cancel = True
                DetailsBoxUpdate("Blue", "User Keeping Changes, Dont Exit")
            End If
        End If
    End Sub
#End Region
#Region "Form Load"
    Private Sub frmFlexLookup_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        '* Initialize Anything Special Before The Form Loads
        DetailsBoxUpdate("Blue", "Starting Flexible Lookup Editor...")
        ' The main form stays unusable while this editor is open; FormClosed re-enables it.
        frmMain.Enabled = False
        ' Editing controls stay disabled until a cal is identified.
        ResetForm()
    End Sub
#End Region
#End Region
#Region "Process The Caldata"
#Region "Button File Control"
    Private Sub btnLoadCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadCal.Click
        '* User Selects A Calibration File (bin), I Load Up The Fun Stuff
        DetailsBoxUpdate("Blue", "Open A Cal File")
        Dim fsCalFile As New OpenFileDialog
        With fsCalFile
            .Filter = "CAL Files|*.cal|BIN Files|*.bin"
            .FilterIndex = 1
            .Title = "Open OSE File"
            .CheckFileExists = False                                'Deprecated: None
        End With
        If fsCalFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim CurFile As New FileInfo(fsCalFile.FileName)
            DetailsBoxUpdate("Yellow", "Selected Filename: " & fsCalFile.FileName)
            Try
                ' A missing file throws here, into the Catch below.
                DetailsBoxUpdate("Yellow", "Selected File Size: " & CurFile.Length.ToString)
                lblCalName.Text = Path.GetFileName(fsCalFile.FileName)
                Using reader As New BinaryReader(File.Open(fsCalFile.FileName, FileMode.Open))
                    ' CalBuffer holds 131073 bytes, and a longer file makes this Read throw into
                    ' the Catch below. The read happens before the size check.
                    reader.Read(CalBuffer, 0, CurFile.Length)       'Fun Stuff :)
                End Using
                Dim tmpIndex As Integer
                OSEIndex = 0
                ' Only these four file sizes are scanned. Any other size leaves OSEIndex at 0 and
                ' ends in the "Unable To Identify" message.
                If CurFile.Length = 6912 Or CurFile.Length = 32768 _
                        Or CurFile.Length = 16384 Or CurFile.Length = 65536 Then
                    ' Tries every byte offset for the 12-character signature. OSEIndex stays 0
                    ' until a match, so the loop ends at the first match or at the last byte.
                    Do Until tmpIndex = CurFile.Length - 1 Or OSEIndex <> 0   'Keep looking until end of file or Index found
                        'Verify If This Is A Valid Calibration File
                        If New String(System.Text.Encoding.Default.GetChars(CalBuffer, tmpIndex, 12)) = "OSE11Pro Cal" Or _
                            New String(System.Text.Encoding.Default.GetChars(CalBuffer, tmpIndex, 12)) = "OSE12Pro Cal" Then
                            OSEIndex = tmpIndex
                            ' Takes 13 characters, one past the signature. The later comparisons
                            ' against "OSE12Pro Cal " with a trailing space match only when that
                            ' byte is a space.
                            OSEType = New String(System.Text.Encoding.Default.GetChars(CalBuffer, tmpIndex, 13))
                            ' BitConverter.ToString gives the three bytes after the type as
                            ' dash-separated hex: 01 00 02 becomes "01-00-02". FindAddressOffset
                            ' matches on that exact text.
                            OSEVer = System.BitConverter.ToString(CalBuffer, tmpIndex + 13, 3)
                        End If
                        tmpIndex += 1
                    Loop
                End If
                If OSEIndex = 0 Then
                    'Nothing Found In File
                    MsgBox("Unable To Identify The Cal File", MsgBoxStyle.Information, "OSE File")
                    ' The buffer now holds this file, so nothing of the last cal may be saved.
                    ResetForm()
                Else
                    ' Both signatures accepted above contain "Cal", so this branch runs whenever
                    ' OSEIndex was set.
                    If OSEType.Contains("Cal") Then
                        lblCalType.Text = OSEType
                        lblCalVersion.Text = OSEVer
                        DetailsBoxUpdate("Yellow", "Found A Valid Cal File")
                        DetailsBoxUpdate("Yellow", "File Type = " & OSEType)
                        DetailsBoxUpdate("Yellow", "File Version = " & OSEVer)
                        ' FileLength is set only for an identified cal. The save writes exactly
                        ' this many bytes, so the saved file keeps the loaded size.
                        FileLength = CurFile.Length                 'It worked so file length should be good
                        btnSaveCal.Enabled = True
                        btnModXDF.Enabled = True
                        'Enable The Correct Page To Display
                        If OSEType = "OSE12Pro Cal " Then
                            rdFlexA.Enabled = True                      'We Have 12P Cal
                            rdFlexB.Enabled = True
                            rdFlexC.Enabled = True
                            rdFlexD.Enabled = True
                        Else
                            rdFlexA.Enabled = True                      'We Have 11P Cal
                        End If
                        cbbXAxisVariable.Enabled = True
                        cbbYAxisVariable.Enabled = True
                        chbPinInvert.Enabled = True
                        chbActiveDuringRun.Enabled = True
                        chbDigitalOnOff.Enabled = True
                        txtXAxisMax.Enabled = True
                        txtXAxisMin.Enabled = True
                        txtYAxisMax.Enabled = True
                        txtYAxisMin.Enabled = True
                        'We Have Enabled All Pages We Possibly Can, Give Focus To Button Found Above
                        PageNumber = 0
                        If LoadCalDetails(0) = False Then
                            MsgBox("UnKnown Error", MsgBoxStyle.Information, "Flex Lookup")
                        Else
                            rdFlexA.Checked = True
                            PageNumber = 0
                        End If
                        'Populate The ComboBoxes
                        Call LoadCalDetails(PageNumber)
                    Else
                        MsgBox("Please Select A Valid Cal File, Binary Files Are Not Valid", MsgBoxStyle.Information, "Flex Lookup")
                        btnSaveCal.Enabled = False
                    End If
                End If
            Catch ex As Exception
                'Something Went Really Wrong
                MsgBox("Invalid File", MsgBoxStyle.Critical, "OSE Cal File")
                DetailsBoxUpdate("Yellow", "Invalid File")
                btnSaveCal.Enabled = False
                ' Any failure during read or parse returns the form to the no-cal state.
                ResetForm()
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub btnSaveCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCal.Click
        '* User Chooses Where To Save The Calibration On Their PC From The Modified Buffer 
        DetailsBoxUpdate("Yellow", "Displaying Cal Save Dialog...")
        Dim fsCalFile As New SaveFileDialog
        With fsCalFile
            .Filter = "CAL Files|*.cal|BIN Files|*.bin"
            .DefaultExt = "bin"
            .FilterIndex = 1
            .Title = "Save The OSE File"
            .CheckFileExists = False                                'Deprecated: None
        End With
        If fsCalFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' FileMode.Create replaces an existing file of that name.
            Using writer As New BinaryWriter(File.Open(fsCalFile.FileName, FileMode.Create))
                writer.Write(CalBuffer, 0, FileLength)              'Fun Stuff :)
            End Using
            DetailsBoxUpdate("Yellow", "Calibration Saved As " & fsCalFile.FileName)
            ' Clearing the flag stops the close prompt for what was just written.
            BufferChanged = False                                   'Just Saved The Cal, Let Us Know
        Else
            DetailsBoxUpdate("Yellow", "User Cancelled, Calibration Not Saved")
        End If
    End Sub
#End Region
#Region "Form COMMON Functions"
#Region "Load Cal Details"
    ''' <summary>
    ''' Fills the form from one flex page. Each page is 169 bytes at PageNumber*169+AddressOffset.
    ''' Bytes 0-1 hold the X variable, 2-3 X min and max, 4-5 the Y variable, 6-7 Y min and max, 9
    ''' the pin, 10 the frequency and 12 the flag bits. The flag and pin reads use the parameter,
    ''' but the combo helpers and CalcMinMax read the form-level PageNumber, so callers set that
    ''' field first. Returns False with the form untouched when FindAddressOffset knows no offset.
    ''' </summary>
    Function LoadCalDetails(ByVal PageNumber As Integer)
        '* Load The Calibration Details Into The Form
        Dim boolReturn As Object = False
        If FindAddressOffset() = True Then                          'Get The Starting Location For The Cal
            'Call All Functions Needing Calibration Data Written To The Form
            '* Populate Comboboxes
            '* Set Pageselect 0,1,2,3 (Flex A,B,C,D)
            Call YAxisVariableComboPopulate()                       'Call The Sub To Populate The Search Data To The Form
            Call XAxisVariableComboPopulate()
            '* Fill Comboboxes With Data
            Call YAxisVariableComboIndexSelect()
            Call XAxisVariableComboIndexSelect()
            ' Byte 12 packs three independent flags in bits 0, 1 and 2. The checkbox handlers
            ' change one bit each and keep the others as loaded.
            If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 1) > 0 Then    'Pin Invert Checked
                chbPinInvert.Checked = True
            Else
                chbPinInvert.Checked = False
            End If
            If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 2) > 0 Then    'Active Only With Engine Run
                chbActiveDuringRun.Checked = True
            Else
                chbActiveDuringRun.Checked = False
            End If
            If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 4) > 0 Then    'Digital On/Off Output
                chbDigitalOnOff.Checked = True
            Else
                chbDigitalOnOff.Checked = False
            End If
            If OSEType = "OSE12Pro Cal " Then
                ' The pin and frequency bytes are only displayed. No control in this form writes
                ' offsets 9 or 10.
                If CalBuffer(PageNumber * 169 + AddressOffset + 9) = 210 Then       'Pin Assignment A4
                    lblFlexPinAssign.Text = "A4"                                    'Probably Wont Happen
                ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 9) = 216 Then   'Pin Assignment A3
                    lblFlexPinAssign.Text = "A3"
                ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 9) = 218 Then   'Pin Assignment D12
                    lblFlexPinAssign.Text = "D12"
                ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 9) = 214 Then   'Pin Assignment D7
                    lblFlexPinAssign.Text = "D7"
                Else
                    lblFlexPinAssign.Text = "Invalid Pin"
                End If
            Else
                ' 11P cals accept only this one pin value.
                If CalBuffer(PageNumber * 169 + AddressOffset + 9) = 216 Then       'Pin Assignment A4
                    lblFlexPinAssign.Text = "A4"                                    'Probably Wont Happen
                Else
                    lblFlexPinAssign.Text = "Invalid Pin"
                End If
            End If
            If CalBuffer(PageNumber * 169 + AddressOffset + 10) = 240 Then          'Flex Frequency 128Hz
                lblFlexFrequency.Text = "128Hz"
            ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 10) = 224 Then      'Flex Frequency 64Hz
                lblFlexFrequency.Text = "64Hz"
            ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 10) = 208 Then      'Flex Frequency 32Hz
                lblFlexFrequency.Text = "32Hz"
            ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 10) = 176 Then      'Flex Frequency 16Hz
                lblFlexFrequency.Text = "16Hz"
            ElseIf CalBuffer(PageNumber * 169 + AddressOffset + 10) = 112 Then      'Flex Frequency 8Hz
                lblFlexFrequency.Text = "8Hz"
            Else
                lblFlexFrequency.Text = "Invalid Frequency"
            End If
            boolReturn = True
        End If
        Return boolReturn
    End Function
#End Region
#Region "Find Address Offset"
    ''' <summary>
    ''' Sets AddressOffset, the start of the Flex A page in CalBuffer, from the exact OSEType and
    ''' OSEVer strings. Returns True only for a listed pair. An unlisted pair leaves AddressOffset
    ''' at 0, shows a message and returns False. Neighbouring versions may share an offset: 01-00-05
    ''' through 01-01-02 all use 5507. A 12P entry needs room for four 169-byte pages after its
    ''' offset.
    ''' </summary>
    Function FindAddressOffset()
        '* Find The Correct Start Location For The Flexible Lookup Cal
        'NOTE: The OSEType And OSEVer Values Must Be Set Correctly When The Cal Is Loaded.
        Dim BoolReturn As Object = False                            'True false variable
        If OSEType = "OSE12Pro Cal " Then
            'CheckAddressOffset = 4120, Starting Index For Flex A Info
            'Possible Issue, OSEVer Seems To Be Specific To OSE Revsion And Not The TunerPro Cal Revision
            If OSEVer = "00-00-00" Then
                BoolReturn = True
                AddressOffset = Flex12P000000                       'OSE Version 1.2.0
            ElseIf OSEVer = "00-00-01" Then
                BoolReturn = True
                AddressOffset = Flex12P000001                       '* 12P1015 7Y1 msq rev Aug23
            ElseIf OSEVer = "00-00-02" Then
                BoolReturn = True
                AddressOffset = Flex12P000002                       '* 12P1015 7Y bin rev Aug25
            ElseIf OSEVer = "00-00-03" Then                         'Out Of Left Field, Rev 3
                BoolReturn = True
                AddressOffset = Flex12P000003                       'OSE Version 1.8.? ' 'NO INFORMATION
            ElseIf OSEVer = "00-00-04" Then
                BoolReturn = True
                AddressOffset = Flex12P000004                       'OSE Version Nov3
            ElseIf OSEVer = "01-00-00" Then
                BoolReturn = True
                AddressOffset = Flex12P010000                       '* 12P1015 7Y bin dec01
            ElseIf OSEVer = "01-00-01" Then
                BoolReturn = True
                AddressOffset = Flex12P010001                       '* 12P1015 7Y bin dec02
            ElseIf OSEVer = "01-00-02" Then
                BoolReturn = True
                AddressOffset = Flex12P010002                       '* 12P1015 7Y bin dec03
            ElseIf OSEVer = "01-00-03" Then
                AddressOffset = Flex12P010003
                BoolReturn = True                                   '* 12P1015 7Y bin jan06
            ElseIf OSEVer = "01-00-04" Then
                AddressOffset = Flex12P010004
                BoolReturn = True                                   '* 12P1015 7Y bin feb18
            ElseIf OSEVer = "01-00-05" Then
                AddressOffset = Flex12P010005
                BoolReturn = True                                   '* 12P1015 7Y bin feb20
            ElseIf OSEVer = "01-01-00" Then
                AddressOffset = Flex12P010100
                BoolReturn = True                                   '* 12P1015 7Y bin feb20a
            ElseIf OSEVer = "01-01-01" Then
                AddressOffset = Flex12P010101
                BoolReturn = True                                   '* 12P1015 7Y bin feb20b
            ElseIf OSEVer = "01-01-02" Then
                AddressOffset = Flex12P010102
                BoolReturn = True                                   '* 12P1015 7Y bin feb20c
            Else
                AddressOffset = 0
                '* Dont Know This Version So No Flex Data Yet
                MsgBox("No Flexible Lookup Data For This Version", MsgBoxStyle.Information, "Error")
            End If
        ElseIf OSEType = "OSE11Pro Cal " Then
            '* Need To Verify If 11P Cals Have Flexible Lookup Function, Not In ScanMaster Version Before v1.8
            If OSEVer = "01-00-02" Then
                BoolReturn = True
                AddressOffset = Flex11P010002
            ElseIf OSEVer = "01-00-03" Then
                BoolReturn = True
                AddressOffset = Flex11P010003
            ElseIf OSEVer = "01-00-04" Then
                BoolReturn = True
                AddressOffset = Flex11P010004
            Else
                AddressOffset = 0
                'Don't Know Of Adding PVS Yet
                MsgBox("No Flexible Lookup Data For This Version", MsgBoxStyle.Information, "Error")
            End If
        Else
            '* Unknown Cal File Type
            AddressOffset = 0
            MsgBox("No Flexible Output Option For This CAL File", MsgBoxStyle.Information, "Error")
        End If
        Return BoolReturn                                           'if true we found the offset, false we did not
    End Function
#End Region
#Region "CalcMinMax - Math Sub"
    ''' <summary>
    ''' Converts the raw min and max bytes at Offset and Offset+1 of the current page into display
    ''' units for the chosen axis variable. Both unit labels always get the same text. An unknown
    ''' name shows the raw byte with "Raw" units.
    ''' </summary>
    Sub CalcMinMax(ByVal ComboName As String, _
                    ByVal Offset As Byte, _
                    ByRef AxisMin As String, _
                    ByRef AxisMax As String, _
                    ByRef AxisMaxUnits As String, _
                    ByRef AxisMinUnits As String)
        Select Case ComboName
            Case "RPM"
                ' 25 RPM per count: raw 40 shows as 1000 RPM and raw 255 as 6375.
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) * 25, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) * 25, 2)
                AxisMaxUnits = "RPM"
                AxisMinUnits = "RPM"
            Case "MAP"
                '1 Bar = 14.5038 PSI
                Dim MAPSensor As Object = MAP_Type()
                If MAPSensor = "1" Then
                    ' Raw 100 shows as 0.369*100+10.354 = 47.254, rounded to 47.3 kPa. Sensor 2
                    ' gives 86.1 and sensor 3 gives 124.2 for the same byte.
                    AxisMin = System.Math.Round((0.369 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) + 10.354, 1)
                    AxisMax = System.Math.Round((0.369 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) + 10.354, 1)
                    AxisMaxUnits = "kPa"
                    AxisMinUnits = "kPa"
                ElseIf MAPSensor = "2" Then
                    AxisMin = System.Math.Round((0.781 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) + 8, 1)
                    AxisMax = System.Math.Round((0.781 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) + 8, 1)
                    AxisMaxUnits = "kPa"
                    AxisMinUnits = "kPa"
                ElseIf MAPSensor = "3" Then
                    AxisMin = System.Math.Round((1.22 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) + 2.2, 1)
                    AxisMax = System.Math.Round((1.22 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) + 2.2, 1)
                    AxisMaxUnits = "kPa"
                    AxisMinUnits = "kPa"
                End If
            Case "CTS"
                ' 0.7490196078431373 is 191/255, so raw 0 to 255 spans -40 to 151 DegC; raw 128
                ' shows 55.87.
                AxisMin = System.Math.Round((0.7490196078431373 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) - 40, 2)
                AxisMax = System.Math.Round((0.7490196078431373 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) - 40, 2)
                AxisMaxUnits = "DegC"
                AxisMinUnits = "DegC"
            Case "MAT"
                AxisMin = System.Math.Round((0.7490196078431373 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) - 40, 2)
                AxisMax = System.Math.Round((0.7490196078431373 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) - 40, 2)
                AxisMaxUnits = "DegC"
                AxisMinUnits = "DegC"
            Case "TPS"
                ' 0.39215686274509803 is 100/255, so raw 255 shows 100% and raw 128 shows 50.2%.
                AxisMin = System.Math.Round(0.39215686274509803 * CalBuffer(PageNumber * 169 + AddressOffset + Offset), 2)
                AxisMax = System.Math.Round(0.39215686274509803 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)), 2)
                AxisMaxUnits = "%"
                AxisMinUnits = "%"
            Case "KPH"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset), 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)), 2)
                AxisMaxUnits = "KPH"
                AxisMinUnits = "KPH"
            Case "Baro"
                ' Same scale as MAP sensor 1 but rounded to three decimals: raw 100 shows 47.254
                ' kPa.
                AxisMin = System.Math.Round((0.369 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) + 10.354, 3)
                AxisMax = System.Math.Round((0.369 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) + 10.354, 3)
                AxisMaxUnits = "kPa"
                AxisMinUnits = "kPa"
            Case "Knock"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset), 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)), 2)
                AxisMaxUnits = "Counts"
                AxisMinUnits = "Counts"
            Case "Battery Voltage"
                ' Tenths: raw 125 shows 12.5 Volts.
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 10, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 10, 2)
                AxisMaxUnits = "Volts"
                AxisMinUnits = "Volts"
            Case "Boost Multiplier"
                AxisMin = System.Math.Round(0.39215686274509803 * CalBuffer(PageNumber * 169 + AddressOffset + Offset), 2)
                AxisMax = System.Math.Round(0.39215686274509803 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)), 2)
                AxisMaxUnits = "%"
                AxisMinUnits = "%"
            Case "Target AFR"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 10, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 10, 2)
                AxisMaxUnits = ":1 AFR"
                AxisMinUnits = ":1 AFR"
            Case "Wideband AFR"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 10, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 10, 2)
                AxisMaxUnits = ":1 AFR"
                AxisMinUnits = ":1 AFR"
            Case "Charge Temp"
                AxisMin = System.Math.Round((0.7490196078431373 * CalBuffer(PageNumber * 169 + AddressOffset + Offset)) - 40, 2)
                AxisMax = System.Math.Round((0.7490196078431373 * CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1))) - 40, 2)
                AxisMaxUnits = "DegC"
                AxisMinUnits = "DegC"
            Case "Flex A DC %"
                ' Raw 255 shows 100% and raw 51 shows 20%.
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 2.55, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 2.55, 2)
                AxisMaxUnits = "%"
                AxisMinUnits = "%"
            Case "Flex B DC %"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 2.55, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 2.55, 2)
                AxisMaxUnits = "%"
                AxisMinUnits = "%"
            Case "Flex C DC %"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 2.55, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 2.55, 2)
                AxisMaxUnits = "%"
                AxisMinUnits = "%"
            Case "Flex D DC %"
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset) / 2.55, 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)) / 2.55, 2)
                AxisMaxUnits = "%"
                AxisMinUnits = "%"
            Case Else
                ' The OK/Cancel choice is not read; the raw byte is shown either way.
                MsgBox("Unable To Determine Min/Max Units Conversion, Using Raw Value", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Conversion Error")
                DetailsBoxUpdate("Blue", "Unable To Determine Min/Max Units Conversion For " & ComboName)
                AxisMin = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + Offset), 2)
                AxisMax = System.Math.Round(CalBuffer(PageNumber * 169 + AddressOffset + (Offset + 1)), 2)
                AxisMaxUnits = "Raw"
                AxisMinUnits = "Raw"
        End Select
    End Sub
#End Region
#Region "DeCalcMinMax - Math Sub"
    ''' <summary>
    ''' Inverse of CalcMinMax: turns a display value back into the byte stored in the cal.
    ''' Math.Round defaults to round-half-to-even, so 50% duty gives 127.5 and is stored as 128. A
    ''' byte outside 0-255, e.g. 7000 RPM giving 280, throws OverflowException on the Byte
    ''' assignment. The Catch then shows the valid range from CalcValidRange, and ByteToSave keeps
    ''' the value it came in with.
    ''' </summary>
    Sub DeCalcMinMax(ByVal ComboName As String, _
                    ByRef DisplayFormattedInteger As Double, _
                    ByRef ByteToSave As Byte)
        '* DeCalculate The Min/Max Value Back to RAW. Min/Max Data Stored Digitally As An Unsigned 8 bit Integer
        Try

            Select Case ComboName
                Case "RPM"
                    ' 1000 RPM stores 40; anything past 6375 overflows the byte.
                    ByteToSave = Math.Round(DisplayFormattedInteger / 25, 0)
                Case "MAP"
                    '1 Bar = 14.5038 PSI, 1 PSI = 6.89475729 kPa, Sensors return Data in kPa
                    Dim MAPSensor As Object = MAP_Type()
                    If MAPSensor = "1" Then                                         'MAM0640KPAABS
                        ' 47.3 kPa goes back to (47.3-10.354)/0.369 = 100.12, stored as 100. A
                        ' displayed value returns to its byte despite the one-decimal rounding.
                        ByteToSave = Math.Round((DisplayFormattedInteger - 10.354) / 0.369, 0)
                    ElseIf MAPSensor = "2" Then                                     'MPX4115A
                        ByteToSave = Math.Round((DisplayFormattedInteger - 8) / 0.781, 0)
                    ElseIf MAPSensor = "3" Then                                     'MPX4250AP
                        ByteToSave = Math.Round((DisplayFormattedInteger - 2.2) / 1.22, 0)
                    End If
                Case "CTS"
                    ' 151 DegC stores 255 and -40 stores 0. Colder than -40 gives a negative
                    ' result and overflows.
                    ByteToSave = Math.Round((DisplayFormattedInteger + 40) / 0.7490196078431373, 0)
                Case "MAT"
                    ByteToSave = Math.Round((DisplayFormattedInteger + 40) / 0.7490196078431373, 0)
                Case "TPS"
                    ByteToSave = Math.Round((DisplayFormattedInteger / 0.39215686274509803), 0)
                Case "KPH"
                    ByteToSave = Math.Round(DisplayFormattedInteger, 0)
                Case "Baro"
                    ByteToSave = Math.Round((DisplayFormattedInteger - 10.354) / 0.369, 0)
                Case "Knock"
                    ByteToSave = Math.Round(DisplayFormattedInteger, 0)
                Case "Battery Voltage"
                    ByteToSave = Math.Round((DisplayFormattedInteger * 10), 0)
                Case "Boost Multiplier"
                    ByteToSave = Math.Round((DisplayFormattedInteger / 0.39215686274509803), 0)
                Case "Target AFR"
                    ByteToSave = Math.Round((DisplayFormattedInteger * 10), 0)
                Case "Wideband AFR"
                    ByteToSave = Math.Round((DisplayFormattedInteger * 10), 0)
                Case "Charge Temp"
                    ByteToSave = Math.Round((DisplayFormattedInteger + 40) / 0.7490196078431373, 0)
                Case "Flex A DC %"
                    ' 100% stores 255 and 20% stores 51.
                    ByteToSave = Math.Round((DisplayFormattedInteger * 2.55), 0)
                Case "Flex B DC %"
                    ByteToSave = Math.Round((DisplayFormattedInteger * 2.55), 0)
                Case "Flex C DC %"
                    ByteToSave = Math.Round((DisplayFormattedInteger * 2.55), 0)
                Case "Flex D DC %"
                    ByteToSave = Math.Round((DisplayFormattedInteger * 2.55), 0)
                Case Else
                    MsgBox("Unable To Determine Min/Max Units Conversion, Using Raw Value", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Conversion Error")
                    DetailsBoxUpdate("Blue", "Unable To Determine Min/Max Units Conversion For " & ComboName)
                    ByteToSave = Math.Round(DisplayFormattedInteger, 0)
            End Select
        Catch ex As Exception
            Dim tmpAxisMin As Double
            Dim tmpAxisMax As Double
            Dim tmpAxisUnits As String = ""
            CalcValidRange(ComboName, tmpAxisMin, tmpAxisMax, tmpAxisUnits)        'Short Break, Retrieve The Values And Print Them To User
            MsgBox("Please Select A Value Between " & tmpAxisMin & " and " & _
                   tmpAxisMax & tmpAxisUnits, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Invalid Data")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the full display range for raw bytes 0-255 of each variable, for the range message
    ''' in DeCalcMinMax. It reads no cal data. MAP sensor 1 gives 10.4 to 104.4 kPa, sensor 2 8 to
    ''' about 207.2, and sensor 3 2.2 to 313.3.
    ''' </summary>
    Sub CalcValidRange(ByVal ComboName As String, _
                    ByRef AxisMin As Double, _
                    ByRef AxisMax As Double, _
                    ByRef AxisUnits As String)
        Select Case ComboName
            Case "RPM"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(255 * 25, 2)
                AxisUnits = "RPM"
            Case "MAP"
                '1 Bar = 14.5038 PSI, 1 PSI = 6.89475729 kPa, Sensors return Data in kPa
                Dim MAPSensor As Object = MAP_Type()
                If MAPSensor = "1" Then                                         'MAM0640KPAABS
                    AxisMin = Math.Round(10.354, 1)
                    AxisMax = Math.Round(10.354 + (0.369 * 255), 1)
                    AxisUnits = "kPa"
                ElseIf MAPSensor = "2" Then                                     'MPX4115A
                    AxisMin = Math.Round(8, 1)
                    AxisMax = Math.Round(8 + (0.781 * 255), 1)
                    AxisUnits = "kPa"
                ElseIf MAPSensor = "3" Then                                     'MPX4250AP
                    AxisMin = Math.Round(2.2, 1)
                    AxisMax = Math.Round(2.2 + (1.22 * 255), 1)
                    AxisUnits = "kPa"
                End If
            Case "CTS"
                AxisMin = Math.Round(-40, 2)
                ' 0.7490196078431373*255 is 191, so the range is -40 to 151.
                AxisMax = Math.Round((0.7490196078431373 * 255) - 40, 2)
                AxisUnits = "DegC"
            Case "MAT"
                AxisMin = Math.Round(-40, 2)
                AxisMax = Math.Round((0.7490196078431373 * 255) - 40, 2)
                AxisUnits = "DegC"
            Case "TPS"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(0.39215686274509803 * 255, 2)
                AxisUnits = "%"
            Case "KPH"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(255, 2)
                AxisUnits = "KPH"
            Case "Baro"
                AxisMin = Math.Round(10.354, 3)
                AxisMax = Math.Round(10.354 + (0.369 * 255), 3)
                AxisUnits = "kPa"
            Case "Knock"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(255, 2)
                AxisUnits = "Counts"
            Case "Battery Voltage"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(25.5, 2)
                AxisUnits = "Volts"
            Case "Boost Multiplier"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(100, 2)
                AxisUnits = "%"
            Case "Target AFR"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(25.5, 2)
                AxisUnits = ":1 AFR"
            Case "Wideband AFR"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(25.5, 2)
                AxisUnits = ":1 AFR"
            Case "Charge Temp"
                AxisMin = Math.Round(-40, 2)
                AxisMax = Math.Round((0.7490196078431373 * 255) - 40, 2)
                AxisUnits = "DegC"
            Case "Flex A DC %"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(100, 2)
                AxisUnits = "%"
            Case "Flex B DC %"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(100, 2)
                AxisUnits = "%"
            Case "Flex C DC %"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(100, 2)
                AxisUnits = "%"
            Case "Flex D DC %"
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(100, 2)
                AxisUnits = "%"
            Case Else
                DetailsBoxUpdate("Blue", "Unable To Determine Min/Max Units Conversion For " & ComboName)
                AxisMin = Math.Round(0, 2)
                AxisMax = Math.Round(255, 2)
                AxisUnits = "Raw"
        End Select
    End Sub
#End Region
#Region "Populate Combo Variables"

    ''' <summary>
    ''' Fills a combo from the list for the loaded cal type. Item i pairs with Flex12P_RAM(i) or
    ''' Flex11P_RAM(i) in the select and SelectedIndexChanged code, so each list and its combo list
    ''' must keep the same order. Any type but "OSE12Pro Cal " uses the 11P lists.
    ''' </summary>
    Sub PopulateComboVariables(ByRef ComboBox As Object)
        '* Add Values To ComboBoxes
        ComboBox.items.clear()
        Dim iCount As Integer = 0
        If OSEType = "OSE12Pro Cal " Then
            Do Until iCount = Flex12P_Combo.Length
                ComboBox.items.add(Flex12P_Combo(iCount))
                iCount = iCount + 1
            Loop
        Else
            '* OSE11Pro Cal 
            Do Until iCount = Flex11P_Combo.Length
                ComboBox.items.add(Flex11P_Combo(iCount))
                iCount = iCount + 1
            Loop
        End If
    End Sub
#End Region
#Region "Form Reset"
    ''' <summary>
    ''' Only disables controls; the buffer, offsets and labels keep their last values.
    ''' </summary>
    Sub ResetForm()
        '* Help To Reset The Form
        btnSaveCal.Enabled = False
        btnLoadCal.Enabled = True
        btnModXDF.Enabled = False
        rdFlexA.Enabled = False
        rdFlexB.Enabled = False
        rdFlexC.Enabled = False
        rdFlexD.Enabled = False
        cbbXAxisVariable.Enabled = False
        cbbYAxisVariable.Enabled = False
        chbActiveDuringRun.Enabled = False
        chbPinInvert.Enabled = False
        chbDigitalOnOff.Enabled = False
        txtXAxisMax.Enabled = False
        txtXAxisMin.Enabled = False
        txtYAxisMax.Enabled = False
        txtYAxisMin.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the MAP sensor number used by the MAP conversions. A MAPType of 0 means not yet
    ''' known. Once set, it is never reset in this form, so a second cal loaded in the same session
    ''' reuses the answer.
    ''' </summary>
    Function MAP_Type()
        '* Ask Them What MAP Sensor They Have. As Long As They Pick The Correct One,
        '* It Will Adjust The Output To Represent The Correct Value.
        If MAPType = 0 Then
            Dim MAP1, MAP2 As Integer
            If OSEType.Contains("12P") Then
                ' Masks bits 6-7, shifts them down and adds one: a byte of 128 gives 2+1 = 3. The
                ' result runs 1-4, while the conversions handle 1, 2 and 3.
                MAP1 = ((CalBuffer(Flex12PMAPA) And 192) / 64) + 1
                MAP2 = ((CalBuffer(Flex12PMAPB) And 192) / 64) + 1
            Else
                '"OSE11Pro Cal "
                MAP1 = ((CalBuffer(Flex11PMAPA) And 192) / 64) + 1
                MAP2 = ((CalBuffer(Flex11PMAPB) And 192) / 64) + 1
            End If
            ' Two matching settings are taken as the answer; otherwise the user is asked.
            If MAP1 = MAP2 Then
                MAPType = MAP1
            Else
                Try
                    ' Cancel returns an empty string and non-numeric text fails conversion to
                    ' Integer; both land in the Catch and give 1. A numeric entry is stored as
                    ' typed, even outside 1-3.
                    MAPType = InputBox("Please enter 1,2 or 3 to indicate MAP sensor in use", "MAP Sensor", 1)
                Catch ex As Exception
                    '* Apply The Low Setting So High Output Does Not Hurt TP
                    MAPType = 1
                End Try
            End If
        End If
        Return MAPType
    End Function
#End Region
#End Region
#Region "Flex Page Select Control"
#Region "Flex A - Page One"
    ''' <summary>
    ''' GatherPageDetails calls these four handlers directly with Nothing as sender. PageNumber must
    ''' be set before LoadCalDetails because the helpers read the field.
    ''' </summary>
    Private Sub rdFlexA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdFlexA.Click
        rdFlexB.Checked = False
        rdFlexC.Checked = False
        rdFlexD.Checked = False
        PageNumber = 0
        LoadCalDetails(PageNumber)
    End Sub
#End Region
#Region "Flex B - Page Two"
    Private Sub rdFlexB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdFlexB.Click
        rdFlexA.Checked = False
        rdFlexC.Checked = False
        rdFlexD.Checked = False
        PageNumber = 1
        LoadCalDetails(PageNumber)
    End Sub
#End Region
#Region "Flex C - Page Three"
    Private Sub rdFlexC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdFlexC.Click
        rdFlexA.Checked = False
        rdFlexB.Checked = False
        rdFlexD.Checked = False
        PageNumber = 2
        LoadCalDetails(PageNumber)
    End Sub
#End Region
#Region "Flex D - Page Four"
    Private Sub rdFlexD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdFlexD.Click
        rdFlexA.Checked = False
        rdFlexB.Checked = False
        rdFlexC.Checked = False
        PageNumber = 3
        LoadCalDetails(PageNumber)
    End Sub
#End Region
#End Region
#Region "Flex X Axis Control"
#Region "X Axis Variable Combo Control"
    Sub XAxisVariableComboPopulate()
        PopulateComboVariables(Me.cbbXAxisVariable)
    End Sub

    Sub XAxisVariableComboIndexSelect()
        '* Take The File Loaded And Load The Correct Variables Into The XAxis Combobox.
        '* cbbXAxisVariable.Items (Start At Index 0) Tied With Flex12P_RAM.
        Dim cbbIndex As Integer = 0
        If OSEType = "OSE12Pro Cal " Then
            ' Bounded by both lengths so the loop never indexes past the shorter of the RAM list
            ' and the combo items.
            Do Until cbbIndex = Flex12P_RAM.Length Or cbbIndex = cbbXAxisVariable.Items.Count
                ' Bytes 0 and 1 of the page form a word with the high byte first. There is no Exit
                ' Do, so the last matching entry wins. When nothing matches, the previous
                ' selection stays.
                If Flex12P_RAM(cbbIndex) = (CalBuffer(PageNumber * 169 + AddressOffset + 0) * 256 + CalBuffer(PageNumber * 169 + AddressOffset + 1)) Then
                    cbbXAxisVariable.SelectedIndex = cbbIndex
                End If
                cbbIndex = cbbIndex + 1
            Loop
        Else
            '* OSE11Pro Cal 
            Do Until cbbIndex = Flex11P_RAM.Length Or cbbIndex = cbbXAxisVariable.Items.Count
                If Flex11P_RAM(cbbIndex) = (CalBuffer(PageNumber * 169 + AddressOffset + 0) * 256 + CalBuffer(PageNumber * 169 + AddressOffset + 1)) Then
                    cbbXAxisVariable.SelectedIndex = cbbIndex
                End If
                cbbIndex = cbbIndex + 1
            Loop
        End If
    End Sub

#Region "cbbXAxisVariable - Selected Index Changed" 
    ''' <summary>
    ''' Fires on a user choice and also whenever the index-select subs set the selection. A page
    ''' load therefore rewrites bytes 0-1 with the value just read. BufferChanged is set only when
    ''' the bytes change.
    ''' </summary>
    Private Sub cbbXAxisVariable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbXAxisVariable.SelectedIndexChanged
        '* Take Selected Combobox Variable And Write It To The Buffer
        If OSEType = "OSE12Pro Cal " Then
            Dim XaxisSource() As Byte = System.BitConverter.GetBytes(Flex12P_RAM(cbbXAxisVariable.SelectedIndex))
            ' BitConverter.GetBytes returns the low byte first on the little-endian machines .NET
            ' Framework runs on. Element 1 is therefore the high byte and goes to offset 0. This
            ' is the inverse of the *256 read in XAxisVariableComboIndexSelect: 0x1234 is stored
            ' as 0x12 then 0x34.
            If CalBuffer(PageNumber * 169 + AddressOffset + 0) <> XaxisSource(1) Or CalBuffer(PageNumber * 169 + AddressOffset + 1) <> XaxisSource(0) Then BufferChanged = True
            CalBuffer(PageNumber * 169 + AddressOffset + 0) = XaxisSource(1)
            CalBuffer(PageNumber * 169 + AddressOffset + 1) = XaxisSource(0)
        Else
            '* OSE11Pro Cal 
            Dim XaxisSource() As Byte = System.BitConverter.GetBytes(Flex11P_RAM(cbbXAxisVariable.SelectedIndex))
            If CalBuffer(PageNumber * 169 + AddressOffset + 0) <> XaxisSource(1) Or CalBuffer(PageNumber * 169 + AddressOffset + 1) <> XaxisSource(0) Then BufferChanged = True
            CalBuffer(PageNumber * 169 + AddressOffset + 0) = XaxisSource(1)
            CalBuffer(PageNumber * 169 + AddressOffset + 1) = XaxisSource(0)
        End If
        ' Passing the Text properties ByRef makes VB copy the results back into the boxes and
        ' labels when CalcMinMax returns. Offset 2 selects the X min and max bytes; the Y handler
        ' passes 6.
        CalcMinMax(cbbXAxisVariable.SelectedItem, 2, txtXAxisMin.Text, txtXAxisMax.Text, lblXAxisMaxUnits.Text, lblXAxisMinUnits.Text)
    End Sub
#End Region
#End Region
#Region "X Axis Maximum Value Control"
    ''' <summary>
    ''' Validated runs after focus leaves the box. Unless both boxes hold numbers, as with empty
    ''' text or a lone minus sign typed on the way to a negative value, nothing is parsed. The max
    ''' must exceed the current min text, and equal values are refused. VB converts the Text passed
    ''' ByRef to Double and writes the result back to the box after the call. BufferChanged is set
    ''' when the byte changes.
    ''' </summary>
    Private Sub txtXAxisMax_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtXAxisMax.Validated
        '* Take New XAxisMax Value And Write It To The Buffer 
        If IsNumeric(txtXAxisMax.Text) And IsNumeric(txtXAxisMin.Text) Then
            If Double.Parse(txtXAxisMax.Text) > Double.Parse(txtXAxisMin.Text) Then
                Dim XAxisMaxByte As Byte = CalBuffer(PageNumber * 169 + AddressOffset + 3)
                DeCalcMinMax(cbbXAxisVariable.SelectedItem, txtXAxisMax.Text, XAxisMaxByte)
                ' Byte 3 of the page holds the X maximum.
                If CalBuffer(PageNumber * 169 + AddressOffset + 3) <> XAxisMaxByte Then BufferChanged = True
                CalBuffer(PageNumber * 169 + AddressOffset + 3) = XAxisMaxByte
            Else
                MsgBox("The X axis max value must be greater than the X axis min value", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Error")
            End If
        End If
        System.Text.Encoding.Default.GetBytes(txtXAxisMax.Text)
    End Sub
#End Region
#Region "X Axis Minimum Value Control"
    ''' <summary>
    ''' Same rule as the max box, comparing against the current max text.
    ''' </summary>
    Private Sub txtXAxisMin_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtXAxisMin.Validated
        '* Take New XAxisMin Value And Write It To The Buffer
        If IsNumeric(txtXAxisMax.Text) And IsNumeric(txtXAxisMin.Text) Then
            If Double.Parse(txtXAxisMax.Text) > Double.Parse(txtXAxisMin.Text) Then
                Dim XAxisMinByte As Byte = CalBuffer(PageNumber * 169 + AddressOffset + 2)
                DeCalcMinMax(cbbXAxisVariable.SelectedItem, txtXAxisMin.Text, XAxisMinByte)
                ' Byte 2 of the page holds the X minimum.
                If CalBuffer(PageNumber * 169 + AddressOffset + 2) <> XAxisMinByte Then BufferChanged = True
                CalBuffer(PageNumber * 169 + AddressOffset + 2) = XAxisMinByte
            Else
                MsgBox("The X axis max value must be greater than the X axis min value", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Error")
            End If
        End If
    End Sub
#End Region
#End Region
#Region "Flex Y Axis Control"
#Region "Y Axis Variable Combo Control"
    Sub YAxisVariableComboPopulate()
        '* Add Values To Combobox
        PopulateComboVariables(cbbYAxisVariable)
    End Sub

    Sub YAxisVariableComboIndexSelect()
        '* Take The File Loaded And Load The Correct Variables Into The YAxis Combobox.
        '* cbbYAxisVariable.Items (Start At Index 0) Tied With Flex12P_RAM.
        Dim cbbIndex As Integer = 0
        If OSEType = "OSE12Pro Cal " Then
            Do Until cbbIndex = Flex12P_RAM.Length Or cbbIndex = cbbYAxisVariable.Items.Count
                If Flex12P_RAM(cbbIndex) = (CalBuffer(PageNumber * 169 + AddressOffset + 4) * 256 + CalBuffer(PageNumber * 169 + AddressOffset + 5)) Then
                    cbbYAxisVariable.SelectedIndex = cbbIndex
                End If
                cbbIndex = cbbIndex + 1
            Loop
        Else
            '* OSE11Pro Cal 
            Do Until cbbIndex = Flex11P_RAM.Length Or cbbIndex = cbbYAxisVariable.Items.Count
                If Flex11P_RAM(cbbIndex) = (CalBuffer(PageNumber * 169 + AddressOffset + 4) * 256 + CalBuffer(PageNumber * 169 + AddressOffset + 5)) Then
                    cbbYAxisVariable.SelectedIndex = cbbIndex
                End If
                cbbIndex = cbbIndex + 1
            Loop
        End If
    End Sub

#Region "cbbYAxisVariable - Selected Index Changed"
    ''' <summary>
    ''' Same rules as the X handler, using bytes 4-5 and the Y min/max at 6-7.
    ''' </summary>
    Private Sub cbbYAxisVariable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbYAxisVariable.SelectedIndexChanged
        If OSEType = "OSE12Pro Cal " Then
            Dim YaxisSource() As Byte = System.BitConverter.GetBytes(Flex12P_RAM(cbbYAxisVariable.SelectedIndex))
            ' Same byte order as the X variable, at bytes 4 and 5 of the page.
            If CalBuffer(PageNumber * 169 + AddressOffset + 4) <> YaxisSource(1) Or CalBuffer(PageNumber * 169 + AddressOffset + 5) <> YaxisSource(0) Then BufferChanged = True
            CalBuffer(PageNumber * 169 + AddressOffset + 4) = YaxisSource(1)
            CalBuffer(PageNumber * 169 + AddressOffset + 5) = YaxisSource(0)
        Else
            '* OSE11Pro Cal 
            Dim YaxisSource() As Byte = System.BitConverter.GetBytes(Flex11P_RAM(cbbYAxisVariable.SelectedIndex))
            If CalBuffer(PageNumber * 169 + AddressOffset + 4) <> YaxisSource(1) Or CalBuffer(PageNumber * 169 + AddressOffset + 5) <> YaxisSource(0) Then BufferChanged = True
            CalBuffer(PageNumber * 169 + AddressOffset + 4) = YaxisSource(1)
            CalBuffer(PageNumber * 169 + AddressOffset + 5) = YaxisSource(0)
        End If
        '* Run The Function To Set The Correct txtMin&Max And Labels
        CalcMinMax(cbbYAxisVariable.SelectedItem, 6, txtYAxisMin.Text, txtYAxisMax.Text, lblYAxisMaxUnits.Text, lblYAxisMinUnits.Text)
    End Sub
#End Region
#End Region
#Region "Y Axis Maximum Output Control"
    Private Sub txtYAxisMax_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtYAxisMax.Validated
        If IsNumeric(txtYAxisMax.Text) And IsNumeric(txtYAxisMin.Text) Then
            If Double.Parse(txtYAxisMax.Text) > Double.Parse(txtYAxisMin.Text) Then
                Dim YAxisMaxByte As Byte = CalBuffer(PageNumber * 169 + AddressOffset + 7)
                DeCalcMinMax(cbbYAxisVariable.SelectedItem, txtYAxisMax.Text, YAxisMaxByte)
                ' Byte 7 of the page holds the Y maximum.
                If CalBuffer(PageNumber * 169 + AddressOffset + 7) <> YAxisMaxByte Then BufferChanged = True
                CalBuffer(PageNumber * 169 + AddressOffset + 7) = YAxisMaxByte
            Else
                MsgBox("The Y axis max value must be greater than the Y axis min value", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Error")
            End If
        End If
    End Sub
#End Region
#Region "Y Axis Minimum Output Control"
    Private Sub txtYAxisMin_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtYAxisMin.Validated
        '* Write Y Axis Minimum Values Back To The Calibration Buffer
        If IsNumeric(txtYAxisMax.Text) And IsNumeric(txtYAxisMin.Text) Then
            If Double.Parse(txtYAxisMax.Text) > Double.Parse(txtYAxisMin.Text) Then
                Dim YAxisMinByte As Byte = CalBuffer(PageNumber * 169 + AddressOffset + 6)
                DeCalcMinMax(cbbYAxisVariable.SelectedItem, txtYAxisMin.Text, YAxisMinByte)
                ' Byte 6 of the page holds the Y minimum.
                If CalBuffer(PageNumber * 169 + AddressOffset + 6) <> YAxisMinByte Then BufferChanged = True
                CalBuffer(PageNumber * 169 + AddressOffset + 6) = YAxisMinByte
            Else
                MsgBox("The Y axis max value must be greater than the Y axis min value", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Error")
            End If
        End If
    End Sub
#End Region
#End Region
#Region "Misc Functions"
#Region "PinInvert - State Changed"
    Private Sub chbPinInvert_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chbPinInvert.CheckStateChanged
        Try
            If chbPinInvert.Checked Then
                ' Setting Checked in LoadCalDetails raises this event too. The bit is tested
                ' first, so a plain page load writes nothing and leaves BufferChanged False.
                If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 1) = 0 Then
                    CalBuffer(PageNumber * 169 + AddressOffset + 12) = CalBuffer(PageNumber * 169 + AddressOffset + 12) Or 1
                    BufferChanged = True
                End If
            Else
                If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 1) > 0 Then
                    ' 254 clears bit 0 only; 253 and 251 below clear bits 1 and 2.
                    CalBuffer(PageNumber * 169 + AddressOffset + 12) = CalBuffer(PageNumber * 169 + AddressOffset + 12) And 254
                    BufferChanged = True
                End If
            End If
        Catch ex As Exception
            DetailsBoxUpdate("Blue", "Error Catch: Pin Invert State Changed")
            Exit Sub
        End Try
    End Sub
#End Region
#Region "ActiveWithEngineRun - State Changed"
    Private Sub chbActiveDuringRun_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chbActiveDuringRun.CheckStateChanged
        Try
            If chbActiveDuringRun.Checked Then
                ' Tested first for the same reason as the pin-invert bit: page loads must not mark
                ' the buffer changed.
                If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 2) = 0 Then
                    CalBuffer(PageNumber * 169 + AddressOffset + 12) = CalBuffer(PageNumber * 169 + AddressOffset + 12) Or 2
                    BufferChanged = True
                End If
            Else
                If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 2) > 0 Then
                    CalBuffer(PageNumber * 169 + AddressOffset + 12) = CalBuffer(PageNumber * 169 + AddressOffset + 12) And 253
                    BufferChanged = True
                End If
            End If
        Catch ex As Exception
            DetailsBoxUpdate("Blue", "Error Catch: Active During Run State Changed")
            Exit Sub
        End Try
    End Sub
#End Region
#Region "DigitalWithEngineRun - State Changed"
    Private Sub chbDigitalOnOff_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chbDigitalOnOff.CheckStateChanged
        Try
            If chbDigitalOnOff.Checked Then
                ' Bit 2 of byte 12, tested first so a page load writes nothing.
                If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 4) = 0 Then
                    CalBuffer(PageNumber * 169 + AddressOffset + 12) = CalBuffer(PageNumber * 169 + AddressOffset + 12) Or 4
                    BufferChanged = True
                End If
            Else
                If (CalBuffer(PageNumber * 169 + AddressOffset + 12) And 4) > 0 Then
                    CalBuffer(PageNumber * 169 + AddressOffset + 12) = CalBuffer(PageNumber * 169 + AddressOffset + 12) And 251
                    BufferChanged = True
                End If
            End If
        Catch ex As Exception
            DetailsBoxUpdate("Blue", "Error Catch: Digital On/Off State Changed")
            Exit Sub
        End Try
    End Sub
#End Region
#Region "Modify XDF"
    ''' <summary>
    ''' Copies a chosen XDF line by line into XDFOutput. The title, units and axis labels of each
    ''' flexible lookup table are rewritten from the values GatherPageDetails collects, and the
    ''' result is offered for saving. Nothing is saved unless a TunerPro V4 marker or a V5 XDFFORMAT
    ''' line was seen. The whole output is held in memory until the save.
    ''' </summary>
    Private Sub btnModXDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModXDF.Click
        '* Open An Existing XDF With Flex Tables Defined. Take The Calibration And
        '* Populate The Values In The XDF.
        '* Version One: Read The Calibration File And Gather The Information From There.
        '* Version Two: Change It To Allow The User To Modify The XDF Inside The Calibration File.
        '* CHALLENGES: Does Tunerpro Rewrite The Cal? What To Do With An Uneven Grid From The Cal.
        Dim IsTunerProV4 As Boolean = False     'True When A TunerPro V4 XDF Is Being Modified
        Try
            DetailsBoxUpdate("Blue", "Open A XDF File")
            Dim fsCalFile As New OpenFileDialog
            With fsCalFile
                .Filter = "XDF Files (*.xdf)|*.XDF"
                .FilterIndex = 1
                .Title = "Open XDF File"
                .CheckFileExists = False                                'Deprecated: None
            End With
            If fsCalFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Loads every page into the form to read it. The form ends up showing Flex D for a
                ' 12P cal and Flex A otherwise, and the axis combos rewrite their variable bytes
                ' along the way.
                Call GatherPageDetails()                                'Get The Details Of The Pages Into Public Variables
                DetailsBoxUpdate("Yellow", "Selected Filename: " & fsCalFile.FileName)
                Using reader As New StreamReader(File.Open(fsCalFile.FileName, FileMode.Open))
                    Dim XDFOutput As String = ""                        'Holds The Modified XDF Data
                    Dim WriteToFile As Boolean = False                  'True False Value To Tell Us When To Write To File
                    Dim ParsedLine As String                            'Hold The Line Read From The XDF
                    Dim PageIndex As Integer = 0                        'To Identify The WhichPage And XY Output Info To Modify
                    'Progressbar Setup To Show That Work Is Being Done
                    ProgressBar1.Style = ProgressBarStyle.Continuous
                    ProgressBar1.Minimum = 0
                    ' LineIndex wraps after 500 and is divided by 10, so Value never exceeds
                    ' this maximum of 50. A larger Value would throw.
                    ProgressBar1.Maximum = (50)                         'Current Coded Pindump/MAPus File Will Have This Many Entries
                    Dim LineIndex As Integer = 0                        'Lines Read So Far
                    ProgressBar1.Value = LineIndex
                    While Not reader.EndOfStream                        'Start Reading Through The Lines
                        ParsedLine = reader.ReadLine()                  'Always Read A Line
                        If LineIndex Mod 10 <> 0 Then
                            'Update The Progress Bar With The Change In Lines
                            ProgressBar1.Value = LineIndex / 10
                        End If
                        LineIndex = LineIndex + 1                       'Add 1 To LineIndex Each Loop
                        If LineIndex > 500 Then                         'Change Back To A Managable Value
                            LineIndex = 0
                        End If
                        ' The V4 marker also sets IsTunerProV4, which selects the V4 line formats
                        ' below; a V5 file never sets it.
                        If ParsedLine = "DO NOT HAND EDIT!!!! (Trust me)" Then      'Find The Beginning Of The Commented Cal Area For TP4
                            DetailsBoxUpdate("Yellow", "TP4 XDF Selected")
                            WriteToFile = True                                      'Yep It Should Be Written
                            IsTunerProV4 = True                                     'This Is A TunerPro V4 XDF.
                        ElseIf ParsedLine.Contains("<XDFFORMAT version=") = True Then   'In TP5 Each Definition On Single Line
                            DetailsBoxUpdate("Yellow", "TP5 XDF Selected")
                            WriteToFile = True                                      'Yep It Should Be Written
                        End If
                        ' The first line naming a flexible lookup table is taken as the title line
                        ' and replaced whole. The table letter in it picks the page index
                        ' PageIndex. A line with no A-D letter keeps its text and the previous
                        ' PageIndex.
                        If ParsedLine.Contains("Flexible Lookup Table") = True Then     'Found Something We Need To Identify
                            '* DOES NOT ACCOUNT FOR MULTIPLE CALS OR MULTIPLE DEFINITIONS IN A SINGLE XDF YET
                            If ParsedLine.Contains("Flexible Lookup Table A") = True Then   'Flex Table A
                                PageIndex = 0
                                If IsTunerProV4 Then                                'Pre-TP5 XDF, Write Changes On Single Line
                                    ParsedLine = "    040005 Title            =" & ControlChars.Quote & "Flex - Flexible Lookup Table A - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & ControlChars.Quote
                                Else
                                    ParsedLine = "    <title>Flex - Flexible Lookup Table A - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & "</title>"
                                End If
                                DetailsBoxUpdate("Yellow", "Found Flex Table A Data")
                            ElseIf ParsedLine.Contains("Flexible Lookup Table B") = True Then
                                PageIndex = 1
                                If IsTunerProV4 Then
                                    ParsedLine = "    040005 Title            =" & ControlChars.Quote & "Flex - Flexible Lookup Table B - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & ControlChars.Quote
                                Else
                                    ParsedLine = "    <title>Flex - Flexible Lookup Table B - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & "</title>"
                                End If
                                DetailsBoxUpdate("Yellow", "Found Flex Table B Data")
                            ElseIf ParsedLine.Contains("Flexible Lookup Table C") = True Then
                                PageIndex = 2
                                If IsTunerProV4 Then
                                    ParsedLine = "    040005 Title            =" & ControlChars.Quote & "Flex - Flexible Lookup Table C - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & ControlChars.Quote
                                Else
                                    ParsedLine = "    <title>Flex - Flexible Lookup Table C - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & "</title>"
                                End If
                                DetailsBoxUpdate("Yellow", "Found Flex Table C Data")
                            ElseIf ParsedLine.Contains("Flexible Lookup Table D") = True Then
                                PageIndex = 3
                                If IsTunerProV4 Then
                                    ParsedLine = "    040005 Title            =" & ControlChars.Quote & "Flex - Flexible Lookup Table D - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & ControlChars.Quote
                                Else
                                    ParsedLine = "    <title>Flex - Flexible Lookup Table D - Duty Cycle vs " & YAxisName(PageIndex) & " and " & XAxisName(PageIndex) & "</title>"
                                End If
                                DetailsBoxUpdate("Yellow", "Found Flex Table D Data")
                            End If
                            XDFOutput += ParsedLine & vbNewLine
                            If IsTunerProV4 Then                                    'TP4 Version Of Same Function.
                                ' Copies lines up to and including %%END%%. If the stream ends
                                ' first, ReadLine returns Nothing, Contains throws, and the outer
                                ' Catch reports the error.
                                Do Until ParsedLine.Contains("%%END%%") = True
                                    ParsedLine = reader.ReadLine()                  'Always Read A Line
                                    If LineIndex Mod 10 <> 0 Then                   'Lines Read So Far
                                        ProgressBar1.Value = LineIndex / 10         'Update The Progress Bar With The Change In Lines
                                    End If
                                    LineIndex = LineIndex + 1                       'Add 1 To LineIndex Each Loop
                                    If LineIndex > 500 Then                         'Change Back To A Managable Value
                                        LineIndex = 0
                                    End If
                                    If ParsedLine.Contains("040320 XUnits") = True Then 'All Commented Area On Same Line. 
                                        ParsedLine = "    040320 XUnits           =" & ControlChars.Quote & XUnits(PageIndex) & ControlChars.Quote
                                    ElseIf ParsedLine.Contains("040325 YUnits") = True Then
                                        ParsedLine = "    040325 YUnits           =" & ControlChars.Quote & YUnits(PageIndex) & ControlChars.Quote
                                    ElseIf ParsedLine.Contains("040350 XLabels") = True Then    'Adjust For The Updated XAxis Config Data
                                        Dim XDigit As Double                        'Single Incrementation Value
                                        Dim XTick As Integer                        'Hold The Value Of The Written Tick
                                        ' Nine X labels: the min, seven evenly spaced steps
                                        ' rounded to one decimal, then the max unrounded. X 1000
                                        ' to 5000 gives a step of 500: 1000,1500,...,4500,5000.
                                        XDigit = (XMax(PageIndex) - XMin(PageIndex)) / 8 'In Theory = 16
                                        XTick = 1
                                        ParsedLine = "    040350 XLabels          ="
                                        ParsedLine += XMin(PageIndex) & ","             'From 16 To 32            
                                        Do Until XTick = 8                              'Write The Values Until Its Almost Max
                                            ParsedLine += Math.Round(XDigit * XTick + XMin(PageIndex), 1) & "," '32+(16*1)=48, 32+(16*2)=64
                                            XTick = XTick + 1
                                        Loop
                                        ParsedLine &= XMax(PageIndex)                   'Write The Max Value So It Dont Blank Out Any Cells
                                    ElseIf ParsedLine.Contains("040360 YLabels") = True Then    'Adjust For The Update Y Axis Config Data
                                        Dim YDigit As Double
                                        Dim YTick As Integer
                                        ' Seventeen Y labels with a step of one sixteenth of the
                                        ' span: Y 0 to 160 gives 0,10,20,...,150,160.
                                        YDigit = (YMax(PageIndex) - YMin(PageIndex)) / 16   'In Theory = 16
                                        YTick = 1
                                        ParsedLine = "    040360 YLabels          ="
                                        ParsedLine += YMin(PageIndex) & ","                 'From 16 To 32            
                                        Do Until YTick = 16                              'Write The Values Until Its Almost Max
                                            ParsedLine += Math.Round(YDigit * YTick + YMin(PageIndex), 1) & "," '32+(16*1)=48, 32+(16*2)=64
                                            YTick = YTick + 1
                                        Loop
                                        ParsedLine &= YMax(PageIndex)                   'Write The Max Value So It Dont Blank Out Any Cells
                                    End If
                                    XDFOutput += ParsedLine & vbNewLine
                                Loop
                            Else
                                Dim XDigit As Double                        'Single Incrementation Value
                                Dim YDigit As Double                        'Single Incrementation Value
                                ' Tracks which axis block the reader is in. An opening XDFAXIS tag
                                ' sets its flag, and any closing tag clears both.
                                Dim IsXAxisMinMaxEntry As Boolean = False   'Help Us To Load The Correct Min Max From The Cal
                                Dim IsYAxisMinMaxEntry As Boolean = False   'Help Us To Load The Correct Min Max From The Cal
                                XDigit = (XMax(PageIndex) - XMin(PageIndex)) / 8 'In Theory = 16
                                YDigit = (YMax(PageIndex) - YMin(PageIndex)) / 16   'In Theory = 16
                                ' Same end-of-stream rule as the V4 loop, ending at </XDFTABLE>.
                                Do Until ParsedLine.Contains("</XDFTABLE>") = True
                                    ParsedLine = reader.ReadLine()                  'Always Read A Line
                                    If LineIndex Mod 10 <> 0 Then                   'Lines Read So Far
                                        ProgressBar1.Value = LineIndex / 10         'Update The Progress Bar With The Change In Lines
                                    End If
                                    LineIndex = LineIndex + 1                       'Add 1 To LineIndex Each Loop
                                    If LineIndex > 500 Then                         'Change Back To A Managable Value
                                        LineIndex = 0
                                    End If
                                    If ParsedLine.Contains("<XDFAXIS id=" & ControlChars.Quote & "x" & ControlChars.Quote) = True Then  'Data In XAxis
                                        IsXAxisMinMaxEntry = True
                                    ElseIf ParsedLine.Contains("<XDFAXIS id=" & ControlChars.Quote & "y" & ControlChars.Quote) = True Then  'Data In YAxis
                                        IsYAxisMinMaxEntry = True
                                    ElseIf ParsedLine.Contains("</XDFAXIS>") = True Then
                                        IsXAxisMinMaxEntry = False              'No Longer In XAxis
                                        IsYAxisMinMaxEntry = False              'No Longer In YAxis
                                    ElseIf ParsedLine.Contains("<units>") = True Then   'Change The Units
                                        If IsXAxisMinMaxEntry = True Then                       'XAxis Units
                                            ParsedLine = "      <units>" & XUnits(PageIndex) & "</units>"
                                        ElseIf IsYAxisMinMaxEntry = True Then                   'YAxis Units
                                            ParsedLine = "      <units>" & YUnits(PageIndex) & "</units>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "0" & ControlChars.Quote) = True Then     'Enter The ZeroEntry
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "0" & ControlChars.Quote & " value=" & ControlChars.Quote & XMin(PageIndex) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "0" & ControlChars.Quote & " value=" & ControlChars.Quote & YMin(PageIndex) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "1" & ControlChars.Quote) = True Then     'Enter ValueEntry - 1
                                        If IsXAxisMinMaxEntry = True Then       'XAxis Section
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "1" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 1 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else                                    'YAxis Section
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "1" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 1 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "2" & ControlChars.Quote) = True Then     'Enter ValueEntry - 2
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "2" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 2 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "2" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 2 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "3" & ControlChars.Quote) = True Then     'Enter ValueEntry - 3 
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "3" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 3 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "3" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 3 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "4" & ControlChars.Quote) = True Then     'Enter ValueEntry - 4
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "4" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 4 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "4" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 4 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "5" & ControlChars.Quote) = True Then     'Enter ValueEntry - 5
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "5" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 5 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "5" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 5 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "6" & ControlChars.Quote) = True Then     'Enter ValueEntry - 6
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "6" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 6 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "6" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 6 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "7" & ControlChars.Quote) = True Then     'Enter ValueEntry - 7
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "7" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(XDigit * 7 + XMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "7" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 7 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "8" & ControlChars.Quote) = True Then     'Enter MaxEntry For  XAxis, ValueEntry - 8 For YAxis
                                        ' Index 8 is the last X label, so X gets its max here
                                        ' while Y continues with step 8.
                                        If IsXAxisMinMaxEntry = True Then
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "8" & ControlChars.Quote & " value=" & ControlChars.Quote & XMax(PageIndex) & ControlChars.Quote & "/>"
                                        Else
                                            ParsedLine = "      <LABEL index=" & ControlChars.Quote & "8" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 8 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                        End If
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "9" & ControlChars.Quote) = True Then     'Enter ValueEntry - 9
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "9" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 9 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "10" & ControlChars.Quote) = True Then     'Enter ValueEntry - 10
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "10" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 10 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "11" & ControlChars.Quote) = True Then     'Enter ValueEntry - 11
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "11" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 11 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "12" & ControlChars.Quote) = True Then     'Enter ValueEntry - 12
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "12" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 12 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "13" & ControlChars.Quote) = True Then     'Enter ValueEntry - 13
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "13" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 13 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "14" & ControlChars.Quote) = True Then     'Enter ValueEntry - 14
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "14" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 14 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "15" & ControlChars.Quote) = True Then     'Enter ValueEntry - 15
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "15" & ControlChars.Quote & " value=" & ControlChars.Quote & Math.Round(YDigit * 15 + YMin(PageIndex), 1) & ControlChars.Quote & "/>"
                                    ElseIf ParsedLine.Contains("<LABEL index=" & ControlChars.Quote & "16" & ControlChars.Quote) = True Then     'Enter ValueEntry - 16
                                        ' The last Y label takes the max unrounded so the top cell
                                        ' keeps the exact value.
                                        ParsedLine = "      <LABEL index=" & ControlChars.Quote & "16" & ControlChars.Quote & " value=" & ControlChars.Quote & YMax(PageIndex) & ControlChars.Quote & "/>"
                                    End If
                                    XDFOutput += ParsedLine & vbNewLine
                                Loop
                            End If
                        Else
                            XDFOutput += ParsedLine & vbNewLine
                        End If
                    End While
                    ' Closing the reader first releases the XDF, which File.Open opened without
                    ' sharing, so the same path can be chosen for the output.
                    reader.Close()                                              'Close The XDF As We Have Completed
                    If WriteToFile = True Then
                        Dim fsCalFile2 As New SaveFileDialog
                        With fsCalFile2
                            .Filter = "XDF Files (*.xdf)|*.XDF"
                            .FilterIndex = 1
                            .Title = "Save XDF File"
                            .CheckFileExists = False                                'Deprecated: None
                        End With
                        If fsCalFile2.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Using writer As New StreamWriter(File.Open(fsCalFile2.FileName, FileMode.Create))
                                writer.Write(XDFOutput)
                            End Using
                            DetailsBoxUpdate("Yellow", "Modified XDF Saved To: " & fsCalFile2.FileName)
                        End If
                    Else
                        DetailsBoxUpdate("Yellow", "User Has Selected An Unknown File")
                        MsgBox("Unknown file. Please select a TunerPro V4 or V5 XDF", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Error")
                    End If
                End Using
            End If
            ' Also reached when the open dialog was cancelled.
            ProgressBar1.Value = ProgressBar1.Maximum
        Catch ex As Exception
            MsgBox("Unknown Error When Writing XDF", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Error!")
        End Try
    End Sub
#End Region
#Region "Gather Page Details"
#Region "Gather Page Details - Main"
    ''' <summary>
    ''' Loads each enabled page through the form and copies its control values into the page-indexed
    ''' arrays. 12P cals have pages A-D and 11P only A, matching the radio buttons enabled on load.
    ''' </summary>
    Sub GatherPageDetails()
        '* Gather All Pages Of Data Into The Public Variables
        Dim iCount As Integer = 0
        rdFlexA_Click(Nothing, New EventArgs())                 'Flex A
        GatherThePage(iCount)
        'Gather Details On All Four Pages (OSE12Pro Cal), Only The FIRST Page (OSE11Pro Cal)
        If OSEType = "OSE12Pro Cal " Then
            iCount = iCount + 1
            rdFlexB_Click(Nothing, New EventArgs())             'Flex B
            GatherThePage(iCount)
            iCount = iCount + 1
            rdFlexC_Click(Nothing, New EventArgs())             'Flex C
            GatherThePage(iCount)
            iCount = iCount + 1
            rdFlexD_Click(Nothing, New EventArgs())             'Flex D
            GatherThePage(iCount)
        End If
    End Sub
#End Region
#Region "Gather Page Details - Data"
    ''' <summary>
    ''' Copies whatever the form shows, so the stored mins and maxes carry CalcMinMax's rounding.
    ''' Units come from the min labels, which CalcMinMax always sets the same as the max labels. The
    ''' Text to Double conversion throws on non-numeric text.
    ''' </summary>
    Sub GatherThePage(ByVal Page As Integer)
        '* This Isn't Repetive Code, Its Full Modified for Complie
        XAxisName(Page) = cbbXAxisVariable.SelectedItem
        YAxisName(Page) = cbbYAxisVariable.SelectedItem
        XUnits(Page) = lblXAxisMinUnits.Text
        YUnits(Page) = lblYAxisMinUnits.Text
        XMin(Page) = txtXAxisMin.Text
        XMax(Page) = txtXAxisMax.Text
        YMin(Page) = txtYAxisMin.Text
        YMax(Page) = txtYAxisMax.Text
    End Sub
#End Region
#End Region
#End Region
#End Region
End Class
