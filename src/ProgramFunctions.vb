' Identifies the ECM/PCM on the link, sets up its memory map and transfer modes, and loads and
' checks files before they are written to it. A Find routine probes an ID address through
' ALDLFindDevice. When DeviceConnected is set, an Identify routine decodes the reply in RxFrame
' into DeviceCodeID, DeviceType, DeviceVersion and the display name DeviceCodeID_str, then calls
' Init routines that set the shared CAL, ROM, RAM, EEPROM, checksum and mode values. OpenFile uses
' those bounds to size-check a chosen file and copy it into WriteBin, and ValidateFileContents
' reads ID fields back out of WriteBin to compare them with the Device values. SetUserTaskButtons
' and ValidateFileContents both branch on substrings of DeviceCodeID_str, so identification has to
' run before either of them.
Imports System.Text
Imports System.IO

Module ProgramFunctions
    Delegate Sub mydelegate()

    ''' <summary>
    ''' Returns the main form to its not-connected state and reloads display settings.
    ''' ButtonsNothing runs first because it sets the connect button text to "Connect", which the
    ''' next line replaces. The heartbeat frame is parsed again from settings at the end, so a
    ''' changed preference takes effect here.
    ''' </summary>
    Sub InitialiseForm()
        ButtonsNothing()
        frmMain.btnECMConnect.Text = "Connect To ECM"
        frmMain.btnECMConnect.Enabled = True
        frmMain.btnCancel.Enabled = False
        ' Both flags start False here, whatever an earlier task left in them.
        CancelTask = False
        ResetComm = False
        frmMain.pbProgressBar.Value = frmMain.pbProgressBar.Minimum
        frmMain.lblTimeRemaining.Text = ""
        frmMain.lblECMRetries.Text = ""
        frmMain.lblDataRate.Text = ""
        DeviceConnected = False
        ' This later assignment wins over the empty string set above, so after initialising the
        ' retries label shows "0".
        frmMain.lblECMRetries.Text = 0
        ' The DisplayDetails setting both ticks the menu item and picks one of the two form
        ' heights, so the details panel is shown or hidden by resizing the form.
        If My.Settings.DisplayDetails = True Then
            frmMain.ShowDetailedInformationToolStripMenuItem.Checked = True
            frmMain.Height = FormSize_With_Details
        Else
            frmMain.ShowDetailedInformationToolStripMenuItem.Checked = False
            frmMain.Height = FormSize_No_Details
        End If
        frmMain.DataControl.Enabled = False
        SetupHeartBeat()
    End Sub

    ''' <summary>
    ''' Appends one timestamped line to rtbDetails. The colour name is matched case-sensitively
    ''' against five names, and anything else, including "red" in lower case, falls to white. The
    ''' colour goes through SelectionColor before AppendText. TextColour is only read here, even
    ''' though it is passed ByRef.
    ''' </summary>
    Sub DetailsBoxUpdate(ByRef TextColour As String, ByVal [Message] As String)
        'Update text in the details control panel if present
        Select Case TextColour
            Case "Red"
                frmMain.rtbDetails.SelectionColor = Color.Red
            Case "Blue"
                frmMain.rtbDetails.SelectionColor = Color.Blue
            Case "Green"
                frmMain.rtbDetails.SelectionColor = Color.Green
            Case "Yellow"
                frmMain.rtbDetails.SelectionColor = Color.Yellow
            Case "Orange"
                frmMain.rtbDetails.SelectionColor = Color.Orange
            Case Else
                frmMain.rtbDetails.SelectionColor = Color.White
        End Select
        ' Each entry is the time of day, five spaces, the message and a new line, so successive
        ' calls build a running log in call order.
        frmMain.rtbDetails.AppendText(TimeOfDay & "     " & [Message] & vbNewLine)
    End Sub

    ''' <summary>
    ''' Writes the user settings to the details log in a fixed order, one blue line per setting, so
    ''' a saved log records the options that were in force.
    ''' </summary>
    Sub WriteOptionsToDetails()
        DetailsBoxUpdate("Blue", "Current User Options....")
        DetailsBoxUpdate("Blue", "Baud Rate: " & My.Settings.ECMBaudRate)
        DetailsBoxUpdate("Blue", "ECM Comm Port: " & My.Settings.ECMComPort)
        DetailsBoxUpdate("Blue", "Comm Retries: " & My.Settings.ECMCommRetries)
        ' The stored timeout is multiplied by 5 for display, so a setting of 100 is logged as
        ' 500mS. HeartBeatTimeOut below is scaled the same way, while WaitForSilence is logged
        ' unscaled.
        DetailsBoxUpdate("Blue", "Comm Timeout: " & My.Settings.ECMCommTimeout * 5 & "mS")
        DetailsBoxUpdate("Blue", "Inter Frame Delay Time: " & My.Settings.InterFrameDelay)
        DetailsBoxUpdate("Blue", "Device ID: " & My.Settings.DeviceID)
        DetailsBoxUpdate("Blue", "BCM Device ID: " & My.Settings.BCMDeviceID)
        DetailsBoxUpdate("Blue", "Use High Speed Read: " & My.Settings.UseHighSpeedRead)
        DetailsBoxUpdate("Blue", "Use High Speed Write: " & My.Settings.UseHighSpeedWrite)
        DetailsBoxUpdate("Blue", "Auto Retries: " & My.Settings.AutoRetries)
        DetailsBoxUpdate("Blue", "Ignore Echo: " & My.Settings.IgnoreEcho)
        DetailsBoxUpdate("Blue", "Auto Echo: " & My.Settings.AutoEcho)
        DetailsBoxUpdate("Blue", "Wait For Silence: " & My.Settings.WaitForSilence & "mS")
        DetailsBoxUpdate("Blue", "Detect Silence Only On Connect: " & My.Settings.SilenceOnlyConnect)
        DetailsBoxUpdate("Blue", "Disable ECM Chatter: " & My.Settings.DisableChatter)
        DetailsBoxUpdate("Blue", "Disable BCM Chatter: " & My.Settings.DisableBCMChatter)
        DetailsBoxUpdate("Blue", "HeartBeat Timeout: " & My.Settings.HeartBeatTimeOut * 5 & "mS")
        DetailsBoxUpdate("Blue", "HeartBeat Frame: " & My.Settings.HeartBeatFrame)
        DetailsBoxUpdate("Blue", "Detect Heartbeat: " & My.Settings.DetectHeartBeat)
        DetailsBoxUpdate("Blue", "Erase Before Write: " & My.Settings.EraseBeforeWrite)
        DetailsBoxUpdate("Blue", "Detect Kalmaker: " & My.Settings.DetectKalmaker)
        DetailsBoxUpdate("Blue", "Detect Open Project Devices: " & My.Settings.DetectRTFactoryDevices)
        DetailsBoxUpdate("Blue", "Detect Factory Devices: " & My.Settings.DetectFactory)
        DetailsBoxUpdate("Blue", "Validate Before Write: " & My.Settings.ValidateBeforeWrite)
        DetailsBoxUpdate("Blue", "Flash PCM Auto Checksum Fix: " & My.Settings.FlashAutoCSFix)
        DetailsBoxUpdate("Blue", "Pad out CAL to BIN Size: " & My.Settings.PadOutCal)
        ' The lines after this header log the address bounds and transfer sizes for the Unknown
        ' device settings, each area's end before its start.
        DetailsBoxUpdate("Blue", "*********Unknown PCM Details*********")
        DetailsBoxUpdate("Blue", "Unknown Read Bytes: " & My.Settings.UK_ReadBytes)
        DetailsBoxUpdate("Blue", "Unknown Read Mode: " & My.Settings.UK_ReadMode)
        DetailsBoxUpdate("Blue", "Unknown Write Bytes: " & My.Settings.UK_WriteBytes)
        DetailsBoxUpdate("Blue", "Unknown Write Mode: " & My.Settings.UK_WriteMode)
        DetailsBoxUpdate("Blue", "Unknown Cal End: " & My.Settings.UKCALEnd)
        DetailsBoxUpdate("Blue", "Unknown Cal Start: " & My.Settings.UKCALStart)
        DetailsBoxUpdate("Blue", "Unknown EEPROM End: " & My.Settings.UKEEPROMEnd)
        DetailsBoxUpdate("Blue", "Unknown EEPROM Start: " & My.Settings.UKEEPROMStart)
        DetailsBoxUpdate("Blue", "Unknown RAM End: " & My.Settings.UKRAMEnd)
        DetailsBoxUpdate("Blue", "Unknown RAM Start: " & My.Settings.UKRAMStart)
        DetailsBoxUpdate("Blue", "Unknown ROM End: " & My.Settings.UKROMEnd)
        DetailsBoxUpdate("Blue", "Unknown ROM Start: " & My.Settings.UKROMStart)
    End Sub

    ''' <summary>
    ''' Parses the HeartBeatFrame setting into ExpectedHeartBeatFrame. The text is split on commas
    ''' and each piece is read as base 16, which accepts an optional 0x prefix, so "0x08,0x55,0xA3"
    ''' gives {&amp;H08, &amp;H55, &amp;HA3}. An empty setting leaves the array as it was.
    ''' </summary>
    Sub SetupHeartBeat()
        Try
            Dim stringArray() As String
            If My.Settings.HeartBeatFrame <> "" Then
                stringArray = Split(My.Settings.HeartBeatFrame, ",")
                ' The array is resized without Preserve before any piece is parsed. If a later
                ' piece fails, the array keeps the entries already converted and zeros after them,
                ' and only the message box reports the problem.
                ReDim ExpectedHeartBeatFrame(UBound(stringArray))
                For x As Integer = 0 To UBound(stringArray)
                    ' Convert.ToUInt16 throws on text that is not hex or is above &HFFFF, and both
                    ' cases end in the Catch below.
                    ExpectedHeartBeatFrame(x) = Convert.ToUInt16(stringArray(x), 16)
                Next
            End If
        Catch ex As Exception
            MsgBox("Please Enter A Valid HeartBeat Frame In The Preferences" & vbNewLine & "The Correct Format Is 0x08,0x55,0xA3...", MsgBoxStyle.Information, "HeartBeat Error")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a file and copies it into WriteBin at the current device's addresses.
    ''' FileType "bin" demands a whole ROM image. Any other value accepts a CAL-sized or ROM-sized
    ''' file, and any other size only after two confirmations. Returns True only when bytes were
    ''' loaded, so CALStart/CALEnd and ROMStart/ROMEnd must already be set by an Identify or Init
    ''' routine.
    ''' </summary>
    Function OpenFile(ByVal FileType As String)
        'open the file selector dialog box and allow the user to select a file for the type selected
        Try
            Dim FileSize As Long
            ' SelectFileOnly picks the load offset later: True loads at CALStart over the CAL
            ' span, False at ROMStart over the ROM span.
            Dim SelectFileOnly As Boolean = False
            ' FileCheck gates the load step after the dialog. It stays False on cancel, on size
            ' errors and when the user aborts.
            Dim FileCheck As Boolean
            Dim BinaryButtons As Integer
            Dim OpenFileDialog As OpenFileDialog = New OpenFileDialog
            With OpenFileDialog
                If FileType = "bin" Then
                    .Filter = "BIN Files|*.bin"
                    .FilterIndex = 1
                    .Title = "Open Bin File"
                    ' CheckFileExists is off, so a typed name that does not exist gets past the
                    ' dialog, then throws at FileInfo.Length and lands in the Catch message.
                    .CheckFileExists = False
                Else
                    .Filter = "CAL and BIN Files|*.cal;*.bin"
                    .FilterIndex = 1
                    .Title = "Open Cal File"
                    .CheckFileExists = False
                End If
            End With
            If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                DetailsBoxUpdate("Yellow", "Selected Filename: " & OpenFileDialog.FileName)
                frmMain.lblStatus.Text = "Selected File: " & Path.GetFileName(OpenFileDialog.FileName)
                Dim SelectedFile As System.IO.FileInfo = New System.IO.FileInfo(OpenFileDialog.FileName)
                FileSize = SelectedFile.Length
                DetailsBoxUpdate("Yellow", "File Size Is " & FileSize & " Bytes")
                FileCheck = False
                If FileType = "bin" Then
                    SelectFileOnly = False
                    ' Sizes are inclusive ranges: ROMStart 0 and ROMEnd &HFFFF expect 65536 bytes.
                    ' After InitClearAddress both bounds are 0, so only a 1-byte file would match.
                    If FileSize = (ROMEnd - ROMStart) + 1 Then
                        DetailsBoxUpdate("Yellow", "File Size As Expected, Got Entire Bin")
                        FileCheck = True
                        FileSize = (ROMEnd - ROMStart) + 1
                    Else
                        DetailsBoxUpdate("Yellow", "File Size Is Not Correct, Aborting")
                        MsgBox("File Size Not Correct. Expecting " & (ROMEnd - ROMStart) + 1 & " Bytes But Got " & FileSize & " Bytes.", MsgBoxStyle.Critical, "File Size Error")
                        FileCheck = False
                    End If
                Else
                    ' A CAL-sized file is tested before a ROM-sized one, so a CAL span and ROM
                    ' span of equal length would make the file load as a CAL.
                    If FileSize = (CALEnd - CALStart) + 1 Then
                        DetailsBoxUpdate("Yellow", "File Size As Expected, Got Just Cal")
                        FileCheck = True
                        FileSize = (CALEnd - CALStart) + 1
                        SelectFileOnly = True
                    Else
                        If FileSize = (ROMEnd - ROMStart) + 1 Then
                            DetailsBoxUpdate("Yellow", "File Size As Expected, Got Entire Bin")
                            FileCheck = True
                            FileSize = (ROMEnd - ROMStart) + 1
                            SelectFileOnly = False
                        Else
                            ' A file of any other size is offered only if it fits in WriteBin. A
                            ' larger one is refused outright.
                            If FileSize <= WriteBin.Length Then
                                BinaryButtons = MsgBox("The selected file size does not match the expected file size for the connected device." & vbNewLine & vbNewLine & _
                                "It may not be possible to identify and validate the file. Continue anyway?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "File Size Mismatch")
                                ' The first box offers only Yes and No, so these two branches
                                ' cover every answer to it.
                                If BinaryButtons = vbYes Then
                                    ' This second answer only sets where the file lands. Yes loads
                                    ' it at CALStart over the CAL span, No at ROMStart over the
                                    ' ROM span, and Cancel loads nothing.
                                    BinaryButtons = MsgBox("Is the selected file only the calibration??" & vbNewLine & vbNewLine & "Note...This sets up how the file is loaded to the software file buffer." & vbNewLine & _
                                    "If this is set incorrectly the wrong data may be written to the connected device" & vbNewLine & "which will result in corrupt flash memory and an unusable PCM", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel, "Select File Type")
                                    If BinaryButtons = vbYes Then
                                        DetailsBoxUpdate("Yellow", "File Size Mismatch, User Selected To Continue")
                                        FileCheck = True
                                        SelectFileOnly = True
                                    ElseIf BinaryButtons = vbNo Then
                                        DetailsBoxUpdate("Yellow", "File Size Mismatch, User Selected To Continue")
                                        FileCheck = True
                                        SelectFileOnly = False
                                    Else
                                        DetailsBoxUpdate("Yellow", "User Canceled")
                                        FileCheck = False
                                        SelectFileOnly = False
                                    End If
                                ElseIf BinaryButtons = vbNo Then
                                    DetailsBoxUpdate("Yellow", "File Size Mismatch, User Aborting")
                                    FileCheck = False
                                    SelectFileOnly = False
                                End If
                            Else
                                DetailsBoxUpdate("Yellow", "File Size Is Too Large, Aborting")
                                MsgBox("File Size Is Too Large", MsgBoxStyle.Critical, "File Size Error")
                                FileCheck = False
                            End If
                        End If
                    End If
                End If
            Else
                DetailsBoxUpdate("Yellow", "No File Selected")
                frmMain.lblStatus.Text = "No File Selected"
            End If
            ' FileCheck is still False when the dialog was cancelled, so that path returns False
            ' without touching WriteBin.
            If FileCheck Then
                ' File.Open with only a FileMode asks for read/write access with no sharing, so a
                ' read-only file or one held open elsewhere throws into the Catch. The file is
                ' read from its first byte, and Read copies into WriteBin from the index given, so
                ' file offset 0 lands at CALStart or ROMStart.
                Using BRead = New BinaryReader(File.Open(OpenFileDialog.FileName, FileMode.Open))
                    If SelectFileOnly Then
                        'only selected a cal, load into the sofware buffer just the cal
                        BRead.Read(WriteBin, CALStart, (CALEnd - CALStart) + 1)
                    Else
                        'have selected a bin, or big enough file to get whole bin
                        BRead.Read(WriteBin, ROMStart, (ROMEnd - ROMStart) + 1)
                    End If
                End Using
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("Unable to open file, check the file is not in use or open with another program", MsgBoxStyle.Exclamation, "Unable to open file")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills DumpBin from AddressStart to AddressEnd inclusive with &amp;HFF, so 0 to &amp;HFF sets
    ''' 256 bytes. Only the exact string "Verbose" asks the user first. Any other value clears
    ''' without asking.
    ''' </summary>
    Sub ClearBinBuffer(ByVal Verbose As String, ByVal AddressStart As Integer, ByVal AddressEnd As Integer)
        'clear the contents of the dumped binary eg. CPU registers etc that are read from PCM as if it is in AVR
        Dim ClearRegisters As DialogResult
        If Verbose = "Verbose" Then
            ClearRegisters = MessageBox.Show("Do you want to clear the internal CPU registers and memory from the rx'd binary?", "Clear Bin Register Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            ClearRegisters = Windows.Forms.DialogResult.Yes
        End If
        If ClearRegisters = Windows.Forms.DialogResult.Yes Then
            'devices dont like 256byte strings of &H00, the bin is full of &Hff to clear registers
            For i As Integer = AddressStart To AddressEnd
                DumpBin(i) = &HFF
            Next
            DetailsBoxUpdate("Yellow", "Clear CPU register data from binary")
        End If
    End Sub

    ''' <summary>
    ''' Probes EcmPcmProgIDAddress and, if DeviceConnected is set afterwards, decodes the reply in
    ''' RxFrame. DeviceCodeID_str always ends up set: a decoded name, "Unknown ECM/PCM" from
    ''' IdentifyOSEDevice's fallback case, or "Nothing Connected".
    ''' </summary>
    Sub FindOSEDevice()
        DetailsBoxUpdate("Orange", "Searching For OSE Device...")
        ALDLFindDevice(EcmPcmProgIDAddress, "Mode2")
        If DeviceConnected Then
            IdentifyOSEDevice()
        Else
            DeviceCodeID_str = "Nothing Connected"
        End If
    End Sub

    ''' <summary>
    ''' Tries three ID addresses in turn, each only while DeviceCodeID_str is still empty.
    ''' IdentifyRTFactDevice has no fallback case, so a reply with an unknown code leaves the string
    ''' empty and the next address is tried. A probe that finds no device sets "Nothing Connected",
    ''' which skips every later probe. If all three replies go unrecognised, the result is "Unknown
    ''' ECM/PCM".
    ''' </summary>
    Sub FindRTFactoryDevice()
        ' Clearing the string first makes the first test pass and lets each empty-string test
        ' below mean "no match yet".
        DeviceCodeID_str = ""
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For RT Modified Factory Device...")
            ALDLFindDevice(RTFactProgIDAddress_1, "Mode2")
            If DeviceConnected Then
                IdentifyRTFactDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For RT Modified Factory Device...")
            ALDLFindDevice(RTFactProgIDAddress_2, "Mode2")
            If DeviceConnected Then
                IdentifyRTFactDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For RT Modified Factory Device...")
            ALDLFindDevice(RTFactProgIDAddress_3, "Mode2")
            If DeviceConnected Then
                IdentifyRTFactDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DeviceCodeID_str = "Unknown ECM/PCM"
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as FindRTFactoryDevice over eight ID addresses, with
    ''' IdentifyKalDevice as the decoder. The probe order is fixed here and does not follow the
    ''' numbering of the address names: the WDS6 address is tried before WDS5. The first probe that
    ''' finds no device ends the search with "Nothing Connected".
    ''' </summary>
    Sub FindKalmakerDevice()
        DeviceCodeID_str = ""
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker SP3")
            ALDLFindDevice(Kal_SP3_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker WDS00")
            ALDLFindDevice(Kal_WDS0_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker WDS20/WDS21/WDS30")
            ALDLFindDevice(Kal_WDS1_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker WDS40/WDS41/WDS60/WDS61/WDS70")
            ALDLFindDevice(Kal_WDS2_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker WDS65")
            ALDLFindDevice(Kal_WDS3_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker WDS50/WDS51")
            ALDLFindDevice(Kal_WDS4_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker WDSB3/WDSB4/WDSB5")
            ALDLFindDevice(Kal_WDS6_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DetailsBoxUpdate("Orange", "Searching For Kalmaker BDS60")
            ALDLFindDevice(Kal_WDS5_IDAddress, "Mode2")
            If DeviceConnected Then
                IdentifyKalDevice()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
        If DeviceCodeID_str = "" Then
            DeviceCodeID_str = "Unknown ECM/PCM"
        End If
    End Sub

    ''' <summary>
    ''' Probes FactoryIDAddress and decodes the reply with IdentifyFlashFactoryDevice. If
    ''' DeviceCodeID_str then holds "Unknown ECM/PCM", a second probe with address 0 in "Mode1_M8"
    ''' follows, and IdentifyUsingTech1Cal matches its reply. The string is not cleared at the
    ''' start, so when the first decode sets nothing the test below sees the value that was there
    ''' before.
    ''' </summary>
    Sub FindFactoryDevice()
        ALDLFindDevice(FactoryIDAddress, "Mode2")
        If DeviceConnected Then
            IdentifyFlashFactoryDevice()
        Else
            DeviceCodeID_str = "Nothing Connected"
        End If
        If DeviceCodeID_str = "Unknown ECM/PCM" Then
            ALDLFindDevice(0, "Mode1_M8")
            If DeviceConnected Then
                IdentifyUsingTech1Cal()
            Else
                DeviceCodeID_str = "Nothing Connected"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decodes an OSE-style ID reply in RxFrame. The code is five characters from offset 3, the
    ''' type four characters from offset 8, and the version the three bytes from offset 16 as hex
    ''' pairs such as 01-02-0A. Each known code sets the three ID addresses, the CAL/ROM map, the
    ''' RAM map and the transfer modes, and clears FlashBasedPCM.
    ''' </summary>
    Sub IdentifyOSEDevice()
        DeviceCodeID = Encoding.Default.GetChars(RxFrame, 3, 5)
        DeviceType = Encoding.Default.GetChars(RxFrame, 8, 4)
        DeviceVersion = BitConverter.ToString(RxFrame, 16, 3)
        ' Any type text containing "Stan" is widened to "Standard", so it reads in full inside the
        ' name strings built below.
        If DeviceType.Contains("Stan") Then
            DeviceType = "Standard"
        End If
        Select Case DeviceCodeID
            Case "OSE11"
                DeviceCodeID_str = "$11 OSE " & DeviceType & " PCM"
                CalIDAddress = PCMCalIDAddress
                ALDLIDAddress = PCMALDLIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                ' The address map and the RAM map come from separate calls, and the pair chosen
                ' must suit the code, because OpenFile sizes and places files from the CAL and ROM
                ' bounds set here.
                InitOSE64KAddress()
                Init424RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
            Case "OSE12"
                DeviceCodeID_str = "$12 OSE " & DeviceType & " ECM"
                CalIDAddress = ECMCalIDAddress
                ALDLIDAddress = ECMALDLIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                InitOSE32KAddress()
                Init808RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
            Case "OSE58"
                DeviceCodeID_str = "$58 OSE " & DeviceType & " PCM"
                CalIDAddress = PCMCalIDAddress
                ALDLIDAddress = PCMALDLIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                InitOSE64KAddress()
                Init424RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
            Case "OSE5A"
                DeviceCodeID_str = "$12 OSE " & DeviceType & " ECM"
                CalIDAddress = ECMCalIDAddress
                ALDLIDAddress = ECMALDLIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                InitOSE32KAddress()
                Init808RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
            Case "OSE51"
                DeviceCodeID_str = "$51 OSE " & DeviceType & " PCM"
                CalIDAddress = PCMCalIDAddress
                ALDLIDAddress = PCMALDLIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                InitOSE128kAddress()
                Init728RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
            ' These cases set their maps inline rather than through an Init routine. CAL and ROM
            ' are both 0 to &H3FF, so OpenFile expects a 1024-byte file either way. CalIDAddress
            ' is 0, so CAL validation reads the ID from the start of WriteBin.
            Case "OSELo"
                ' The name is "OSE Lo" followed directly by DeviceType and a space, so it contains
                ' "OSE" and gets the OSE buttons and OSE validation.
                DeviceCodeID_str = "OSE Lo" & DeviceType & " "
                CalIDAddress = 0
                ALDLIDAddress = EcmPcmProgIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                CALStart = 0
                CALEnd = &H3FF
                ROMStart = 0
                ROMEnd = &H3FF
                HighSpeedWriteMode = 12
                HighSpeedWriteBytes = 64
                NormSpeedWriteMode = 12
                NormSpeedWriteBytes = 64
                HighSpeedReadMode = 2
                HighSpeedReadBytes = 64
                NormSpeedReadMode = 2
                NormSpeedReadBytes = 64
                FlashBasedPCM = False
            Case "MPRIg"
                ' The name is "MPR Ig" followed directly by DeviceType, so SetUserTaskButtons'
                ' "MPR Ign" test matches only when DeviceType begins with "n". Otherwise none of
                ' its branches matches and the read-only baseline stays.
                DeviceCodeID_str = "MPR Ig" & DeviceType & " "
                CalIDAddress = 0
                ALDLIDAddress = EcmPcmProgIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                CALStart = 0
                CALEnd = &H3FF
                ROMStart = 0
                ROMEnd = &H3FF
                ' Unlike OSELo, this case also sets a 4096-byte RAM window from &H8000 to &H8FFF.
                RAMStart = &H8000
                RAMEnd = &H8FFF
                HighSpeedWriteMode = 12
                HighSpeedWriteBytes = 64
                NormSpeedWriteMode = 12
                NormSpeedWriteBytes = 64
                HighSpeedReadMode = 2
                HighSpeedReadBytes = 64
                NormSpeedReadMode = 2
                NormSpeedReadBytes = 64
                FlashBasedPCM = False
            Case "OSEMA"
                DeviceCodeID_str = "OSE MA" & DeviceType & " "
                CalIDAddress = 0
                ALDLIDAddress = EcmPcmProgIDAddress
                ProgIDAddress = EcmPcmProgIDAddress
                CALStart = 0
                CALEnd = &H3FF
                'No Defined ROM Start/Endaddress hence option to read whole MCM
                HighSpeedWriteMode = 11
                HighSpeedWriteBytes = 64
                NormSpeedWriteMode = 11
                NormSpeedWriteBytes = 64
                HighSpeedReadMode = 2
                HighSpeedReadBytes = 64
                NormSpeedReadMode = 2
                NormSpeedReadBytes = 64
                FlashBasedPCM = False
            ' An unknown code sets only the name and the log line. Every address and mode value
            ' keeps what a previous identification set.
            Case Else
                'unknown OSE device found
                DeviceCodeID_str = "Unknown ECM/PCM"
                DetailsBoxUpdate("Orange", "Found Something, But Not OSE Device...")
        End Select
    End Sub

    ''' <summary>
    ''' Decodes a reply whose code is five characters at offset 6 and whose version is the three
    ''' bytes at offset 3, shown as hex pairs. DeviceType is set to a fixed family name. The layout
    ''' is chosen from the code alone, not from which address FindKalmakerDevice probed, and codes
    ''' that share a layout repeat the same ID address and Init calls.
    ''' </summary>
    Sub IdentifyKalDevice()
        DeviceCodeID = Encoding.Default.GetChars(RxFrame, 6, 5)
        DeviceType = "Kalmaker"
        DeviceVersion = BitConverter.ToString(RxFrame, 3, 3)
        ' There is no Case Else. An unlisted code leaves DeviceCodeID_str untouched, which
        ' FindKalmakerDevice reads as no match before moving to the next address.
        Select Case DeviceCodeID
            Case "NDS03"
                DeviceCodeID_str = "Kalmaker Street Pro 3, N03"
                CalIDAddress = Kal_SP3_IDAddress
                ALDLIDAddress = Kal_SP3_IDAddress
                ProgIDAddress = Kal_SP3_IDAddress
                ' The early codes pair the smaller maps with InitEarlyKALReadWriteModes, which
                ' writes 8 bytes per block in mode 11 at either speed.
                InitSP3Address()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "NDS04"
                DeviceCodeID_str = "Kalmaker Street Pro 3, N04"
                CalIDAddress = Kal_SP3_IDAddress
                ALDLIDAddress = Kal_SP3_IDAddress
                ProgIDAddress = Kal_SP3_IDAddress
                InitSP3Address()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "NDS05"
                DeviceCodeID_str = "Kalmaker Street Pro 3, N05"
                CalIDAddress = Kal_SP3_IDAddress
                ALDLIDAddress = Kal_SP3_IDAddress
                ProgIDAddress = Kal_SP3_IDAddress
                InitSP3Address()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "NDS06"
                DeviceCodeID_str = "Kalmaker Street Pro 3, N06"
                CalIDAddress = Kal_SP3_IDAddress
                ALDLIDAddress = Kal_SP3_IDAddress
                ProgIDAddress = Kal_SP3_IDAddress
                InitSP3Address()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "WDS00"
                DeviceCodeID_str = "Kalmaker Workshop W00 ECM"
                CalIDAddress = Kal_WDS0_IDAddress
                ALDLIDAddress = Kal_WDS0_IDAddress
                ProgIDAddress = Kal_WDS0_IDAddress
                Init16KAddress()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            ' WDS10 and WDS11 reuse the SP3 ID address and map rather than a WDS address.
            Case "WDS10"
                DeviceCodeID_str = "Kalmaker Workshop W10 ECM"
                CalIDAddress = Kal_SP3_IDAddress
                ALDLIDAddress = Kal_SP3_IDAddress
                ProgIDAddress = Kal_SP3_IDAddress
                InitSP3Address()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "WDS11"
                DeviceCodeID_str = "Kalmaker Workshop W11 ECM"
                CalIDAddress = Kal_SP3_IDAddress
                ALDLIDAddress = Kal_SP3_IDAddress
                ProgIDAddress = Kal_SP3_IDAddress
                InitSP3Address()
                Init808RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "WDS20"
                DeviceCodeID_str = "Kalmaker Workshop W20 PCM"
                CalIDAddress = Kal_WDS1_IDAddress
                ALDLIDAddress = Kal_WDS1_IDAddress
                ProgIDAddress = Kal_WDS1_IDAddress
                InitWDS20Address()
                Init424RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "WDS21"
                DeviceCodeID_str = "Kalmaker Workshop W21 PCM"
                CalIDAddress = Kal_WDS1_IDAddress
                ALDLIDAddress = Kal_WDS1_IDAddress
                ProgIDAddress = Kal_WDS1_IDAddress
                InitWDS20Address()
                Init424RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "WDS30"
                DeviceCodeID_str = "Kalmaker Workshop W30 PCM"
                CalIDAddress = Kal_WDS1_IDAddress
                ALDLIDAddress = Kal_WDS1_IDAddress
                ProgIDAddress = Kal_WDS1_IDAddress
                InitWDS20Address()
                Init424RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            Case "WDS31"
                DeviceCodeID_str = "Kalmaker Workshop W31 PCM"
                CalIDAddress = Kal_WDS1_IDAddress
                ALDLIDAddress = Kal_WDS1_IDAddress
                ProgIDAddress = Kal_WDS1_IDAddress
                InitWDS20Address()
                Init424RAMAddress()
                InitEarlyKALReadWriteModes()
                FlashBasedPCM = False
            ' From here on the cases use InitLateKalReadWriteModes, whose high-speed writes go in
            ' 16-byte blocks.
            Case "WDS40"
                DeviceCodeID_str = "Kalmaker Workshop W40 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS41"
                DeviceCodeID_str = "Kalmaker Workshop W41 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS42"
                DeviceCodeID_str = "Kalmaker Workshop W42 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS43"
                DeviceCodeID_str = "Kalmaker Workshop W43 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS44"
                DeviceCodeID_str = "Kalmaker Workshop W44 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            ' WDS45 and WDS46 take the WDS50 map and the WDS4 ID address, unlike WDS40 to WDS44.
            Case "WDS45"
                DeviceCodeID_str = "Kalmaker Workshop W45 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS46"
                DeviceCodeID_str = "Kalmaker Workshop W46 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS50"
                DeviceCodeID_str = "Kalmaker Workshop W50 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS51"
                DeviceCodeID_str = "Kalmaker Workshop W51 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS52"
                DeviceCodeID_str = "Kalmaker Workshop W52 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS53"
                DeviceCodeID_str = "Kalmaker Workshop W53 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS54"
                DeviceCodeID_str = "Kalmaker Workshop W54 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS55"
                DeviceCodeID_str = "Kalmaker Workshop W55 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS56"
                DeviceCodeID_str = "Kalmaker Workshop W56 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS50Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS60"
                DeviceCodeID_str = "Kalmaker Workshop W60 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS61"
                DeviceCodeID_str = "Kalmaker Workshop W61 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS62"
                DeviceCodeID_str = "Kalmaker Workshop W62 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS63"
                DeviceCodeID_str = "Kalmaker Workshop W63 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS64"
                DeviceCodeID_str = "Kalmaker Workshop W64 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS65"
                DeviceCodeID_str = "Kalmaker Workshop W65 PCM"
                CalIDAddress = Kal_WDS3_IDAddress
                ALDLIDAddress = Kal_WDS3_IDAddress
                ProgIDAddress = Kal_WDS3_IDAddress
                InitWDS65Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS70"
                DeviceCodeID_str = "Kalmaker Workshop W70 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS71"
                DeviceCodeID_str = "Kalmaker Workshop W71 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS72"
                DeviceCodeID_str = "Kalmaker Workshop W72 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS73"
                DeviceCodeID_str = "Kalmaker Workshop W73 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS74"
                DeviceCodeID_str = "Kalmaker Workshop W74 PCM"
                CalIDAddress = Kal_WDS2_IDAddress
                ALDLIDAddress = Kal_WDS2_IDAddress
                ProgIDAddress = Kal_WDS2_IDAddress
                InitWDS40Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS75"
                DeviceCodeID_str = "Kalmaker Workshop W75 PCM"
                CalIDAddress = Kal_WDS3_IDAddress
                ALDLIDAddress = Kal_WDS3_IDAddress
                ProgIDAddress = Kal_WDS3_IDAddress
                InitWDS65Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS81"
                DeviceCodeID_str = "Kalmaker Workshop W81 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS83"
                DeviceCodeID_str = "Kalmaker Workshop W83 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS84"
                DeviceCodeID_str = "Kalmaker Workshop W84 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS85"
                DeviceCodeID_str = "Kalmaker Workshop W85 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS86"
                DeviceCodeID_str = "Kalmaker Workshop W86 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS91"
                DeviceCodeID_str = "Kalmaker Workshop W91 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS93"
                DeviceCodeID_str = "Kalmaker Workshop W93 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS95"
                DeviceCodeID_str = "Kalmaker Workshop W95 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            Case "WDS96"
                DeviceCodeID_str = "Kalmaker Workshop W96 PCM"
                CalIDAddress = Kal_WDS4_IDAddress
                ALDLIDAddress = Kal_WDS4_IDAddress
                ProgIDAddress = Kal_WDS4_IDAddress
                InitWDS80Address()
                Init728RAMAddress()
                InitLateKalReadWriteModes()
                FlashBasedPCM = False
            ' For these flash codes, FlashBasedPCM is set and the flash read mode and maps are
            ' loaded before UnlockFlashPCM and IdentifyFlashPCM run, so the reads IdentifyFlashPCM
            ' makes go out under the flash settings. IdentifyFlashPCM may replace the name set
            ' here with a more specific one.
            Case "WDSA0", "WDSA1", "WDSA3", "WDSA4", "WDSA5", "WDSA6", _
                "WDSB0", "WDSB1", "WDSB3", "WDSB4"
                DeviceCodeID_str = "Kalmaker Workshop WAx/WBx PCM"
                CalIDAddress = Kal_WDS6_IDAddress
                ALDLIDAddress = Kal_WDS6_IDAddress
                ProgIDAddress = Kal_WDS6_IDAddress
                FlashBasedPCM = True
                InitFlashReadMode()
                Init9238RAMAddress()
                InitFlashAddress()
                UnlockFlashPCM()
                IdentifyFlashPCM()
        End Select
    End Sub

    ''' <summary>
    ''' Decodes a reply whose four-character code is at offset 19 and whose ten-character type is at
    ''' offset 24. Each case sets the CAL and ROM bounds directly, a RAM map and one of the two RT
    ''' transfer-mode sets. There is no Case Else, so an unknown code leaves DeviceCodeID_str empty
    ''' and FindRTFactoryDevice tries its next address.
    ''' </summary>
    Sub IdentifyRTFactDevice()
        DeviceCodeID = Encoding.Default.GetChars(RxFrame, 19, 4)
        DeviceType = Encoding.Default.GetChars(RxFrame, 24, 10)
        DeviceVersion = "delcohacking.net"
        Select Case DeviceCodeID
            Case "$11C", "$83B", "$58A" 'Standard
                DeviceCodeID_str = "Factory RT " & DeviceCodeID & " " & DeviceType & " PCM"
                ' These codes map a 12288-byte CAL at &H6000 to &H8FFF inside a 65536-byte ROM,
                ' with 8-byte write blocks at either speed.
                CALStart = &H6000
                CALEnd = &H8FFF
                ROMStart = 0
                ROMEnd = &HFFFF
                Init424RAMAddress()
                InitRTFactReadWriteModes_Norm()
                FlashBasedPCM = False
            ' Enhanced codes start the CAL at &H2000 inside a 131072-byte ROM, and use 16-byte
            ' high-speed write blocks. The CAL end varies by code, as chosen below.
            Case "$51E", "$51C", "$51H", "$51F", "$A5G", "$A5F", "$A5K", "$A6C", "$A6E", "$A6F", "$07A", "$07B" 'Enhanced
                DeviceCodeID_str = "Factory RT " & DeviceCodeID & " " & DeviceType & " PCM"
                CALStart = &H2000
                Select Case DeviceCodeID
                    Case "$51E", "$51C", "$51H", "$51F"
                        CALEnd = &H5FFF
                    Case "$A5G", "$A5F", "$A5K"
                        CALEnd = &H5FFF
                    Case "$A6C", "$A6E", "$A6F"
                        ' &H5CFF gives a 15616-byte CAL, against 16384 bytes for &H5FFF and 15872
                        ' for &H5DFF. OpenFile uses this length to recognise a CAL-only file.
                        CALEnd = &H5CFF
                    Case "$07A", "$07B"
                        CALEnd = &H5DFF
                End Select
                ROMStart = 0
                ROMEnd = &H1FFFF
                Init728RAMAddress()
                InitRTFactReadWriteModes_Fast()
                FlashBasedPCM = False
            Case "11CR", "83BR", "84AR", "58AR" 'Standard
                DeviceCodeID_str = "Factory RT " & DeviceCodeID & " " & DeviceType & " PCM"
                CALStart = &H6000
                CALEnd = &H8FFF
                ROMStart = 0
                ROMEnd = &HFFFF
                Init424RAMAddress()
                InitRTFactReadWriteModes_Norm()
                FlashBasedPCM = False
            Case "11CX", "83BX", "84AX", "58AX" 'Wideband
                DeviceCodeID_str = "Factory Wideband RT " & DeviceCodeID & " " & DeviceType & " PCM"
                CALStart = &H6000
                CALEnd = &H8FFF
                ROMStart = 0
                ROMEnd = &HFFFF
                Init424RAMAddress()
                InitRTFactReadWriteModes_Norm()
                FlashBasedPCM = False
            ' Unlike the $-prefixed enhanced codes, these fix the CAL end at &H5FFF for every
            ' code, so a 16384-byte CAL file is expected.
            Case "51ER", "51CR", "51HR", "51FR", "A5FR", "A5GR", "A5KR", "A6CR", "A6ER", "A6FR", "07AR", "07BR" 'Enhanced
                DeviceCodeID_str = "Factory RT " & DeviceCodeID & " " & DeviceType & " PCM"
                CALStart = &H2000
                CALEnd = &H5FFF
                ROMStart = 0
                ROMEnd = &H1FFFF
                Init728RAMAddress()
                InitRTFactReadWriteModes_Fast()
                FlashBasedPCM = False
            Case "51EE", "51CE", "51HE", "51FE", "A5FE", "A5GE", "A5KE", "A6CE", "A6EE", "A6FE", "07AE", "07BE" 'Enhanced Fast Flo and Hi Flo PCM
                ' The name still contains "Factory RT", so SetUserTaskButtons and
                ' ValidateFileContents treat it like the other RT names.
                DeviceCodeID_str = "Enhanced Factory RT " & DeviceCodeID & " " & DeviceType & " PCM"
                CALStart = &H2000
                CALEnd = &H5FFF
                ROMStart = 0
                ROMEnd = &H1FFFF
                Init728RAMAddress()
                InitRTFactReadWriteModes_Fast()
                FlashBasedPCM = False
        End Select
    End Sub

    ''' <summary>
    ''' Accepts the reply in RxFrame either by a fixed five-byte header, whose first byte must equal
    ''' the DeviceID setting read as hex, or by the MD5 of its body. On a match it unlocks the PCM.
    ''' Only if UnlockedFlashPCM is then True does it set the flash flags and maps, identify the PCM
    ''' and return True. A failed unlock returns False without setting DeviceCodeID_str. An
    ''' unmatched hash sets "Unknown ECM/PCM", which makes FindFactoryDevice try its fallback.
    ''' </summary>
    Function IdentifyFlashFactoryDevice()
        Dim MD5 As String
        ' VB's And evaluates all five comparisons. A DeviceID setting that is not valid hex makes
        ' Convert.ToInt32 throw out of this function.
        If (RxFrame(0) = Convert.ToInt32(My.Settings.DeviceID, 16) And RxFrame(1) = &H58 And RxFrame(2) = &HD And RxFrame(3) = &H2 And RxFrame(4) = &H33) Then
            UnlockFlashPCM()
            If UnlockedFlashPCM = True Then
                FlashBasedPCM = True
                InitFlashReadMode()
                Init9238RAMAddress()
                InitFlashAddress()
                IdentifyFlashPCM()
                Return True
            End If
        Else
            ' MD5CalcBuffer's third argument is a byte count, so this hashes the 64 bytes from
            ' RxFrame(3) to RxFrame(66). The lower-case hex text is then compared with the listed
            ' values.
            MD5 = MD5CalcBuffer(RxFrame, 3, 64)
            Select Case MD5
                Case "3db856c54e832275f56896f833196a0d", "316dd65fa2f04d177d7bb0aa49780e82", "c36a4724780e9170165ef758620eae7a"
                    'vr, vs, vu
                    UnlockFlashPCM()
                    If UnlockedFlashPCM = True Then
                        FlashBasedPCM = True
                        InitFlashReadMode()
                        Init9238RAMAddress()
                        InitFlashAddress()
                        IdentifyFlashPCM()
                        Return True
                    End If
                Case Else
                    ' The raw frame and the hash are logged only when DebugEnabled is True. The
                    ' user-facing message below is logged either way.
                    If DebugEnabled = True Then
                        PrintDebug()
                        DetailsBoxUpdate("Orange", "MD5 Of Vector: " & MD5)
                    End If
                    DeviceCodeID_str = "Unknown ECM/PCM"
                    DetailsBoxUpdate("Orange", "Unknown ECM/PCM Found, Trying A Different Mode")
                    Return False
            End Select
        End If
        ' Reached after a header or hash match whose unlock left UnlockedFlashPCM False.
        Return False
    End Function

    ''' <summary>
    ''' Reads three blocks with GetModexData in mode 2, decoding each from RxFrame before the next
    ''' read replaces it. The first gives the 17-character VIN at offset 35 and a four-character
    ''' code at offset 7. The second gives the six-character code base at offset 3, later compared
    ''' by ValidateFileContents. The third gives a ten-character part number for FlashPCMName.
    ''' Returns True once the third read succeeds; a failed earlier read returns False with the name
    ''' unchanged.
    ''' </summary>
    Function IdentifyFlashPCM()
        If GetModexData(2, PCMVINAddress) Then
            DeviceVIN = Encoding.Default.GetChars(RxFrame, 35, 17)
            DeviceBCC = Encoding.Default.GetChars(RxFrame, 7, 4)
            If GetModexData(2, PCMCalValidate) Then
                DeviceCodeBase = Encoding.Default.GetChars(RxFrame, 3, 6)
                If GetModexData(2, PCMTypeAddress) Then
                    ' An empty result from FlashPCMName means the part number is not known. That
                    ' triggers a fourth read at &H7FF9, checked against the same flash codes
                    ' IdentifyKalDevice lists.
                    If FlashPCMName(Encoding.Default.GetChars(RxFrame, 3, 10)) <> "" Then
                        DeviceCodeID_str = FlashPCMName(Encoding.Default.GetChars(RxFrame, 3, 10))
                    Else
                        ' If this fourth read fails, DeviceCodeID_str keeps its previous value,
                        ' yet the function still returns True below.
                        If GetModexData(2, &H7FF9) Then
                            Select Case Encoding.Default.GetChars(RxFrame, 3, 5)
                                Case "WDSA0", "WDSA1", "WDSA3", "WDSA4", "WDSA5", "WDSA6", _
                                    "WDSB0", "WDSB1", "WDSB3", "WDSB4"
                                    DeviceCodeID_str = "Kalmaker Flash PCM"
                                Case Else
                                    If DebugEnabled = True Then
                                        PrintDebug()
                                        DetailsBoxUpdate("Orange", "Unknown Flash PCM Found - " & Encoding.Default.GetChars(RxFrame, 3, 10))
                                    End If
                                    DeviceCodeID_str = "Unknown Flash PCM"
                            End Select
                        End If
                    End If
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The flash PCM that a 10 character part number (at &amp;H2080) belongs to, or "" for one
    ''' not known.
    ''' </summary>
    Function FlashPCMName(ByVal PartNumber As String) As String
        ' Matching is exact and case-sensitive, so any padding or different letters in the ten
        ' decoded characters give no match.
        Select Case PartNumber
            Case "P0500DXZ02"
                Return "VX Flash PCM"
            Case "P1202BXZ01"
                Return "VY Flash PCM"
            Case "P1202DXZ01"
                Return "VY II Flash PCM"
            Case "WK01CAXZ01"
                Return "VY LPG Flash PCM"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Matches the MD5 of the Mode1_M8 reply body against known values to pick a factory layout.
    ''' The first two hashes each cover two layouts, so the user picks one. Yes gives the 64K
    ''' CAL/ROM map with the 424 RAM map, and No gives the 32K map with the 808 RAM map. Every match
    ''' uses the OSE transfer modes and returns True. No match logs the hash and returns False.
    ''' </summary>
    Function IdentifyUsingTech1Cal()
        Dim MD5 As String
        ' The byte count comes from the frame itself: RxFrame(1) minus ByteNumAdd (&H55), less
        ' one. For example, RxFrame(1) = &H95 gives &H40 - 1 = 63 bytes hashed from offset 3. If
        ' RxFrame(1) is below ByteNumAdd the Byte subtraction throws OverflowException.
        MD5 = MD5CalcBuffer(RxFrame, 3, RxFrame(1) - ByteNumAdd - 1)
        Select Case MD5
            Case "4c5324b3fc0c0cd3e99da62af4132775"
                Dim VRButtons As DialogResult
                VRButtons = MessageBox.Show("Is the connected vehicle a VR auto? Answering no selects VR manual", "VR Vehicle Type", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If VRButtons = Windows.Forms.DialogResult.Yes Then
                    DeviceCodeID_str = "Factory VR Auto PCM"
                    DeviceVersion = "Factory"
                    Init64KAddress()
                    Init424RAMAddress()
                Else
                    DeviceCodeID_str = "Factory VR Manual ECM"
                    DeviceVersion = "Factory"
                    Init32KAddress()
                    Init808RAMAddress()
                End If
                InitOSEReadWriteModes()
                FlashBasedPCM = False
                Return True
            Case "8b81c0ff710327a02d0a0c58d43b93c2"
                Dim VSButtons As DialogResult
                VSButtons = MessageBox.Show("Is the connected vehicle a VS auto? Answering no selects VS manual", "VS Vehicle Type", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If VSButtons = Windows.Forms.DialogResult.Yes Then
                    DeviceCodeID_str = "Factory VS Auto PCM"
                    DeviceVersion = "Factory"
                    Init64KAddress()
                    Init424RAMAddress()
                Else
                    DeviceCodeID_str = "Factory VS Manual ECM"
                    DeviceVersion = "Factory"
                    Init32KAddress()
                    Init808RAMAddress()
                End If
                InitOSEReadWriteModes()
                FlashBasedPCM = False
                Return True
            Case "8791f4107d31460bbef0b8f344f8b0a1"
                DeviceCodeID_str = "Factory VS PCM"
                DeviceVersion = "Factory"
                Init128kAddress()
                Init728RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
                Return True
            ' Two different hashes lead to the same layout, through Init128kAddress2 rather than
            ' Init128kAddress.
            Case "46352095db2c0fd153f9a17d55bce3aa", "84fe9cef1f6ce2fe1baf8358920b5c18"
                DeviceCodeID_str = "Factory VT PCM"
                DeviceVersion = "Factory"
                Init128kAddress2()
                Init728RAMAddress()
                InitOSEReadWriteModes()
                FlashBasedPCM = False
                Return True
            Case Else
                DeviceCodeID_str = "Unknown ECM/PCM"
                DetailsBoxUpdate("Orange", "Unknown ECM/PCM Found, Ask User")
                DetailsBoxUpdate("Orange", "Please Submit This Code For Vehicle Support: " & MD5)
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Sets four mode and block-size pairs. High-speed writes send 128 bytes per block in mode 12,
    ''' normal writes 8 bytes in mode 11, high-speed reads 128 bytes in mode 13, and normal reads 64
    ''' bytes in mode 2. The values stay in force until another routine or case overwrites them.
    ''' </summary>
    Sub InitOSEReadWriteModes()
        HighSpeedWriteMode = 12
        HighSpeedWriteBytes = 128
        NormSpeedWriteMode = 11
        NormSpeedWriteBytes = 8
        HighSpeedReadMode = 13
        HighSpeedReadBytes = 128
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    ''' <summary>
    ''' Sets only the read pair, 64 bytes in mode 2 at both speeds. The write modes and block sizes
    ''' keep what an earlier identification set.
    ''' </summary>
    Sub InitFlashReadMode()
        HighSpeedReadMode = 2
        HighSpeedReadBytes = 64
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    ''' <summary>
    ''' The flash map has a 16384 byte cal at &amp;H4000 to &amp;H7FFF and a 131072 byte image. Its
    ''' checksum follows the OSE 64K layout: the word at &amp;H4006, summed over &amp;H8000 to the end.
    ''' </summary>
    Sub InitFlashAddress()
        CALStart = _FlashCalStart
        CALEnd = _FlashCalEnd
        ROMStart = _FlashStart
        ROMEnd = _FlashEnd
        CheckSumAddress = &H4006
        CheckSumStart = &H8000
        CheckSumStop = &H1FFFF
    End Sub

    ''' <summary>
    ''' Sets only the CAL and ROM bounds. Unlike the OSE 64K and 32K routines, it leaves the ALDL
    ''' window, the BinWrite window and the checksum fields as an earlier identification set them.
    ''' </summary>
    Sub InitOSE128kAddress()
        CALStart = _OSE128KCalStart
        CALEnd = _OSE128KCalEnd
        ROMStart = _OSE128KStart
        ROMEnd = _OSE128KEnd
    End Sub

    ''' <summary>
    ''' Besides CAL and ROM, this routine sets the ALDL window and the BinWrite window, plus the
    ''' checksum address and range that BIN validation sums over.
    ''' </summary>
    Sub InitOSE64KAddress()
        CALStart = _OSE64KCalStart
        CALEnd = _OSE64KCalEnd
        ROMStart = _OSE64KStart
        ROMEnd = _OSE64KEnd
        ALDLStart = _OSE64KALDLStart
        ALDLEnd = _OSE64KALDLEnd
        BinWriteStart = _OSE64KM16Start
        BinWriteEnd = _OSE64KM16End
        CheckSumAddress = _OSE64KCheckSumAddress
        CheckSumStart = _OSE64KCheckSumStart
        CheckSumStop = _OSE64KCheckSumStop
    End Sub

    ''' <summary>
    ''' Sets the same fields as InitOSE64KAddress, taken from the 32K constants.
    ''' </summary>
    Sub InitOSE32KAddress()
        CALStart = _OSE32KCalStart
        CALEnd = _OSE32KCalEnd
        ROMStart = _OSE32KStart
        ROMEnd = _OSE32KEnd
        ALDLStart = _OSE32KALDLStart
        ALDLEnd = _OSE32KALDLEnd
        BinWriteStart = _OSE32KM16Start
        BinWriteEnd = _OSE32KM16End
        CheckSumAddress = _OSE32KCheckSumAddress
        CheckSumStart = _OSE32KCheckSumStart
        CheckSumStop = _OSE32KCheckSumStop
    End Sub

    ''' <summary>
    ''' Sets only the CAL and ROM bounds, so the checksum fields used by a BIN validation stay as an
    ''' earlier identification left them.
    ''' </summary>
    Sub Init16KAddress()
        CALStart = _16KCalStart
        CALEnd = _16KCalEnd
        ROMStart = _16KStart
        ROMEnd = _16KEnd
    End Sub

    ''' <summary>
    ''' Like the WDS routines below, this changes only the four CAL and ROM bounds.
    ''' </summary>
    Sub InitSP3Address()
        CALStart = _SP3CalStart
        CALEnd = _SP3CalEnd
        ROMStart = _SP3Start
        ROMEnd = _SP3End
    End Sub

    Sub InitWDS20Address()
        CALStart = _WDS20CalStart
        CALEnd = _WDS20CalEnd
        ROMStart = _WDS20Start
        ROMEnd = _WDS20End
    End Sub

    Sub InitWDS40Address()
        CALStart = _WDS40CalStart
        CALEnd = _WDS40CalEnd
        ROMStart = _WDS40Start
        ROMEnd = _WDS40End
    End Sub

    Sub InitWDS50Address()
        CALStart = _WDS50CalStart
        CALEnd = _WDS50CalEnd
        ROMStart = _WDS50Start
        ROMEnd = _WDS50End
    End Sub

    Sub InitWDS65Address()
        CALStart = _WDS65CalStart
        CALEnd = _WDS65CalEnd
        ROMStart = _WDS65Start
        ROMEnd = _WDS65End
    End Sub

    Sub InitWDS80Address()
        CALStart = _WDS80CalStart
        CALEnd = _WDS80CalEnd
        ROMStart = _WDS80Start
        ROMEnd = _WDS80End
    End Sub

    Sub InitWDSB3Address()
        CALStart = _WDSB3CalStart
        CALEnd = _WDSB3CalEnd
        ROMStart = _WDSB3Start
        ROMEnd = _WDSB3End
    End Sub

    ''' <summary>
    ''' The early set uses 8-byte writes in mode 11 and 64-byte reads in mode 2. High-speed and
    ''' normal values are the same, so the speed option does not change the values used.
    ''' </summary>
    Sub InitEarlyKALReadWriteModes()
        HighSpeedWriteMode = 11
        HighSpeedWriteBytes = 8
        NormSpeedWriteMode = 11
        NormSpeedWriteBytes = 8
        HighSpeedReadMode = 2
        HighSpeedReadBytes = 64
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    ''' <summary>
    ''' The late set differs from the early one in writing with mode 12, and in using 16-byte blocks
    ''' for high-speed writes.
    ''' </summary>
    Sub InitLateKalReadWriteModes()
        HighSpeedWriteMode = 12
        HighSpeedWriteBytes = 16
        NormSpeedWriteMode = 12
        NormSpeedWriteBytes = 8
        HighSpeedReadMode = 2
        HighSpeedReadBytes = 64
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    ''' <summary>
    ''' Same block sizes as the late set, but writes use mode 14.
    ''' </summary>
    Sub InitVXYKalReadWriteModes()
        HighSpeedWriteMode = 14
        HighSpeedWriteBytes = 16
        NormSpeedWriteMode = 14
        NormSpeedWriteBytes = 8
        HighSpeedReadMode = 2
        HighSpeedReadBytes = 64
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    Sub Init128kAddress()
        CALStart = _128KCalStart
        CALEnd = _128KCalEnd
        ROMStart = _128KStart
        ROMEnd = _128KEnd
    End Sub

    ''' <summary>
    ''' Identical to Init128kAddress except that CALEnd comes from _128KCalEnd2, which changes the
    ''' CAL length OpenFile expects.
    ''' </summary>
    Sub Init128kAddress2()
        CALStart = _128KCalStart
        CALEnd = _128KCalEnd2
        ROMStart = _128KStart
        ROMEnd = _128KEnd
    End Sub

    ''' <summary>
    ''' Sets only the CAL and ROM bounds from the 64K constants. The checksum fields that the OSE
    ''' 64K routine sets are left alone.
    ''' </summary>
    Sub Init64KAddress()
        CALStart = _64KCalStart
        CALEnd = _64KCalEnd
        ROMStart = _64KStart
        ROMEnd = _64KEnd
    End Sub

    Sub Init32KAddress()
        CALStart = _32KCalStart
        CALEnd = _32KCalEnd
        ROMStart = _32KStart
        ROMEnd = _32KEnd
    End Sub

    ''' <summary>
    ''' The fast RT set writes in mode 10 with 16-byte blocks at high speed and 8-byte blocks at
    ''' normal speed, and reads 64 bytes in mode 2.
    ''' </summary>
    Sub InitRTFactReadWriteModes_Fast()
        HighSpeedWriteMode = 10
        HighSpeedWriteBytes = 16
        NormSpeedWriteMode = 10
        NormSpeedWriteBytes = 8
        HighSpeedReadMode = 2
        HighSpeedReadBytes = 64
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    ''' <summary>
    ''' The normal RT set matches the fast set, except that high-speed writes also use 8-byte
    ''' blocks.
    ''' </summary>
    Sub InitRTFactReadWriteModes_Norm()
        HighSpeedWriteMode = 10
        HighSpeedWriteBytes = 8
        NormSpeedWriteMode = 10
        NormSpeedWriteBytes = 8
        HighSpeedReadMode = 2
        HighSpeedReadBytes = 64
        NormSpeedReadMode = 2
        NormSpeedReadBytes = 64
    End Sub

    ''' <summary>
    ''' Shows frmUnkownDetails modally and acts on its result. On OK while connected, judged by the
    ''' connect button text containing "Disconnect" as ButtonsReadOnly sets it, the buttons are
    ''' rebuilt from DeviceCodeID_str. Otherwise the name becomes "Nothing Found". The Using block
    ''' disposes the dialog, because closing a form shown with ShowDialog does not dispose it.
    ''' </summary>
    Sub CustomMemoryMapping()
        Using objCustomMapping As frmUnkownDetails = New frmUnkownDetails
            'pop up a dialog asking for memory mapping
            objCustomMapping.ShowDialog()
            If objCustomMapping.DialogResult = Windows.Forms.DialogResult.OK Then
                If frmMain.btnECMConnect.Text.Contains("Disconnect") Then
                    'then need to fix up the buttons etc
                    SetUserTaskButtons()
                Else
                    DeviceCodeID_str = "Nothing Found"
                    MsgBox("Use 'Connect To ECM' Button Before Trying To Use Custom Mapping", MsgBoxStyle.Information, "Custom Mapping")
                    DetailsBoxUpdate("Blue", "No Cheating, Connect To A Device Before Using Custom Mapping")
                End If
            Else
                DetailsBoxUpdate("Blue", "User Not Requesting Custom MemoryMapping")
                DeviceCodeID_str = "Nothing Found"
            End If
        End Using
    End Sub


    ''' <summary>
    ''' The 808 map sets only the RAM bounds. Unlike the 424, 728 and 9238 maps, it leaves the
    ''' EEPROM bounds at their earlier values.
    ''' </summary>
    Sub Init808RAMAddress()
        RAMStart = _808RAMStart
        RAMEnd = _808RAMEnd
    End Sub

    Sub Init424RAMAddress()
        RAMStart = _424RAMStart
        RAMEnd = _424RAMEnd
        EEPROMStart = _424EEPROMStart
        EEPROMEnd = _424EEPROMEnd
    End Sub

    Sub Init728RAMAddress()
        RAMStart = _728RAMStart
        RAMEnd = _728RAMEnd
        EEPROMStart = _728EEPROMStart
        EEPROMEnd = _728EEPROMEnd
    End Sub

    Sub Init9238RAMAddress()
        RAMStart = _9238RAMStart
        RAMEnd = _9238RAMEnd
        EEPROMStart = _9238EEPROMStart
        EEPROMEnd = _9238EEPROMEnd
    End Sub

    ''' <summary>
    ''' Zeroes the CAL and ROM bounds. Because sizes are computed as end minus start plus one, each
    ''' span then counts as one byte, not zero.
    ''' </summary>
    Sub InitClearAddress()
        CALStart = 0
        CALEnd = 0
        ROMStart = 0
        ROMEnd = 0
    End Sub

    ''' <summary>
    ''' Decides whether WriteBin may be written to the connected device. CheckWhat names the area
    ''' ("CAL"/"Cal", "BIN"/"Bin", "ALDL" or "PROG") and is matched case-sensitively. A substring of
    ''' DeviceCodeID_str picks which extractor fills the File fields, which are then compared with
    ''' the Device fields from identification. Returns True at once when the ValidateBeforeWrite
    ''' setting is off.
    ''' </summary>
    Function ValidateFileContents(ByVal CheckWhat As String)
        Dim FileValidate As Boolean
        If My.Settings.ValidateBeforeWrite Then
            FileValidate = False
            DetailsBoxUpdate("Yellow", "Validating File Against Connected Device...")
            ' This family test comes before "OSE" and "Flash PCM". A name containing both it and
            ' "Flash PCM" runs ValidateKalmakerFile but is then judged by the flash comparison
            ' below.
            If DeviceCodeID_str.Contains("Kalmaker") Then
                ValidateKalmakerFile(CheckWhat)
            ElseIf DeviceCodeID_str.Contains("OSE") Then
                ValidateOSEFile(CheckWhat)
            ElseIf DeviceCodeID_str.Contains("Flash PCM") Then
                ValidateFlashFile(CheckWhat)
            ElseIf DeviceCodeID_str.Contains("Factory RT") Then
                ' Names containing "Factory RT" pass at once, before any file fields are read.
                FileValidate = True
                Return FileValidate
            Else
                ' A name in no family, such as "Unknown ECM/PCM" or "Nothing Found", fails
                ' validation. "Unknown Flash PCM" still contains "Flash PCM" and takes the flash
                ' path.
                DetailsBoxUpdate("Red", "Confused...Who Are We?")
                FileValidate = False
                Return FileValidate
            End If
            ' Flash names compare the six-character code base read from the device with FileType
            ' from ValidateFlashFile. A CAL mismatch is refused with no override, leaving
            ' FileValidate False as set at the start of this block. A BIN mismatch can be accepted
            ' by the user.
            If DeviceCodeID_str.Contains("Flash PCM") Then
                'flash device validate
                If DeviceCodeBase <> FileType And (CheckWhat = "CAL" Or CheckWhat = "Cal") Then
                    DetailsBoxUpdate("Yellow", "Selected Device File " & FileType & " Does Not Match Connected Device " & DeviceCodeBase)
                    MsgBox("Calibration Does Not Match The Connected Device" & vbNewLine & "Device = " & DeviceCodeBase & " , File = " & FileType, MsgBoxStyle.Critical, "File Error")
                ElseIf DeviceCodeBase <> FileType Then
                    DetailsBoxUpdate("Yellow", "Selected Device File " & FileType & " Does Not Match Connected Device " & DeviceCodeBase)
                    If MsgBox("Warning: File type does not match the connected device. Continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "File") = MsgBoxResult.Yes Then
                        DetailsBoxUpdate("Yellow", "Bin Does Not Match The Connected Device, User Continuing")
                        FileValidate = True
                    Else
                        DetailsBoxUpdate("Yellow", "Bin Does Not Match The Connected Device, User Aborting")
                    End If
                Else
                    DetailsBoxUpdate("Yellow", "Selected Device File " & FileType & " Matches Connected Device " & DeviceCodeBase)
                    DetailsBoxUpdate("Yellow", "File Validated")
                    FileValidate = True
                End If
            ElseIf FileID = DeviceCodeID And FileVersion = DeviceVersion Then
                DetailsBoxUpdate("Yellow", "Selected Device File " & FileID & FileType & " Matches Connected Device " & DeviceCodeID & DeviceType)
                DetailsBoxUpdate("Yellow", "Selected File Version " & FileVersion & " Matches Connected Device Version " & DeviceVersion)
                DetailsBoxUpdate("Yellow", "File Validated")
                FileValidate = True
            ElseIf FileID <> DeviceCodeID Then
                If FileType.StartsWith("OSE") Or FileType.StartsWith("NDS") Then
                Else
                    FileType = "Unknown"
                End If
                DetailsBoxUpdate("Yellow", "Selected File Type: " & FileType & " Does Not Match Connected Device Type: " & DeviceType)
                DetailsBoxUpdate("Red", "Write Aborted")
                MsgBox("     Selected File Does Not Match The Connected Device." & vbNewLine & vbNewLine & "Connected Device Is " & DeviceType & " And Selected File Is For " & FileType, MsgBoxStyle.Critical, "File Mismatch")
            ElseIf CheckWhat = "BIN" Or CheckWhat = "Bin" Then
                If CheckSumSelectedFile() Then
                    DetailsBoxUpdate("Yellow", "Selected Device File " & FileID & FileType & " Matches Connected Device " & DeviceCodeID & DeviceType)
                    DetailsBoxUpdate("Yellow", "Selected File Version " & FileVersion & " Will Be Written To Connected Device Version " & DeviceVersion)
                    DetailsBoxUpdate("Yellow", "File Validated")
                    FileValidate = True
                Else
                    If MsgBox("Actual binary CheckSum does not match the value stored. Do you still want to continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "CheckSum Mismatch") = MsgBoxResult.Yes Then
                        DetailsBoxUpdate("Yellow", "Selected Device File " & FileID & FileType & " Matches Connected Device " & DeviceCodeID & DeviceType)
                        DetailsBoxUpdate("Yellow", "Selected File Version " & FileVersion & " Will Be Written To Connected Device Version " & DeviceVersion)
                        DetailsBoxUpdate("Yellow", "File Validated, CheckSum Failed")
                        FileValidate = True
                    Else
                        FileValidate = False
                    End If
                End If
            Else
                DetailsBoxUpdate("Yellow", "Selected File Version: " & FileVersion & " Does Not Match Connected Device Version: " & DeviceVersion)
                DetailsBoxUpdate("Red", "Write Aborted")
                MsgBox("     Selected File Does Not Match The Connected Device." & vbNewLine & vbNewLine & "Connected Device Version Is " & DeviceVersion & " And Selected File Version Is " & FileVersion, MsgBoxStyle.Critical, "File Mismatch")
            End If
        Else
            DetailsBoxUpdate("Yellow", "User Option Set To Skip File Validation Before Write")
            FileValidate = True
        End If
        Return FileValidate
    End Function

    ''' <summary>
    ''' Reads the OSE ID block from WriteBin at the base for the area: ID at +0 (5 characters), type
    ''' at +5 and area at +9 (4 each), and version at +13 as three hex pairs. These are
    ''' IdentifyOSEDevice's RxFrame offsets 3, 8 and 16 less 3, so FileID and FileVersion come out
    ''' in the same form as DeviceCodeID and DeviceVersion. An unrecognised CheckWhat reads from
    ''' offset 0.
    ''' </summary>
    Sub ValidateOSEFile(ByVal CheckWhat As String)
        Dim CalIDStart As Integer
        Dim CalModelStart As Integer
        Dim CalAreaStart As Integer
        Dim CalVersionStart As Integer
        If CheckWhat = "CAL" Or CheckWhat = "Cal" Then
            CalIDStart = CalIDAddress
            CalModelStart = CalIDAddress + 5
            CalAreaStart = CalIDAddress + 9
            CalVersionStart = CalIDAddress + 13
        ElseIf CheckWhat = "ALDL" Then
            CalIDStart = ALDLIDAddress
            CalModelStart = ALDLIDAddress + 5
            CalAreaStart = ALDLIDAddress + 9
            CalVersionStart = ALDLIDAddress + 13
        ElseIf CheckWhat = "PROG" Or CheckWhat = "BIN" Or CheckWhat = "Bin" Then
            CalIDStart = ProgIDAddress
            CalModelStart = ProgIDAddress + 5
            CalAreaStart = ProgIDAddress + 9
            CalVersionStart = ProgIDAddress + 13
        Else
            CalIDStart = 0
            CalModelStart = 0
            CalAreaStart = 0
            CalVersionStart = 0
        End If
        FileID = Encoding.Default.GetChars(WriteBin, CalIDStart, 5)
        FileType = Encoding.Default.GetChars(WriteBin, CalModelStart, 4)
        FileArea = Encoding.Default.GetChars(WriteBin, CalAreaStart, 4)
        FileVersion = BitConverter.ToString(WriteBin, CalVersionStart, 3)
    End Sub

    ''' <summary>
    ''' Reads the ID block from WriteBin in IdentifyKalDevice's RxFrame layout less its 3-byte
    ''' offset: five ID characters at base+3 and the three-byte version at the base. The variable
    ''' named CalVersionStart holds base+3 and feeds FileID, while CalIDStart holds the base and
    ''' feeds FileVersion. "PROG" is accepted but "BIN" is not, so a BIN check reads from offset 0.
    ''' </summary>
    Sub ValidateKalmakerFile(ByVal CheckWhat As String)
        Dim CalVersionStart As Integer
        Dim CalIDStart As Integer
        If CheckWhat = "CAL" Or CheckWhat = "Cal" Then
            CalVersionStart = CalIDAddress + 3
            CalIDStart = CalIDAddress
        ElseIf CheckWhat = "ALDL" Then
            CalVersionStart = ALDLIDAddress + 3
            CalIDStart = ALDLIDAddress
        ElseIf CheckWhat = "PROG" Then
            CalVersionStart = ProgIDAddress + 3
            CalIDStart = ProgIDAddress
        Else
            CalVersionStart = 0
            CalIDStart = 0
        End If
        FileID = Encoding.Default.GetChars(WriteBin, CalVersionStart, 5)
        FileVersion = BitConverter.ToString(WriteBin, CalIDStart, 3)
        ' FileType and FileArea are fixed values, so only FileID and FileVersion vary with the
        ' file.
        FileType = "Kal "
        FileArea = "Cal "
    End Sub

    ''' <summary>
    ''' Takes six characters at PCMCalValidate in WriteBin, the same length as the DeviceCodeBase
    ''' that IdentifyFlashPCM decodes from the device's reply to a read of that address. Any area
    ''' other than CAL or BIN sets FileType to "Error".
    ''' </summary>
    Sub ValidateFlashFile(ByVal CheckWhat As String)
        If CheckWhat = "CAL" Or CheckWhat = "Cal" Or CheckWhat = "BIN" Or CheckWhat = "Bin" Then
            FileType = Encoding.Default.GetChars(WriteBin, PCMCalValidate, 6)
        Else
            FileType = "Error"
        End If
    End Sub

    ''' <summary>
    ''' Sums every byte from CheckSumStart to CheckSumStop inclusive and keeps only the low 16 bits.
    ''' It then compares the result high byte first: the high byte must be at CheckSumAddress and
    ''' the low byte at CheckSumAddress + 1. For example, a sum of &amp;H1A2B3 wraps to &amp;HA2B3,
    ''' so the file must hold &amp;HA2 then &amp;HB3. InitOSE64KAddress, InitOSE32KAddress and
    ''' InitFlashAddress set the range and address read here.
    ''' </summary>
    Function CheckSumSelectedFile()
        ' Sum starts at 0 as a fresh local. Each byte adds at most 255, so Sum never passes
        ' &H100FE before the test, and one subtraction of &H10000 brings it back below &H10000.
        Dim Sum As Integer
        For i As Integer = CheckSumStart To CheckSumStop
            Sum = Sum + WriteBin(i)
            If Sum > &HFFFF Then
                Sum = Sum - &H10000
            End If
        Next
        ' GetBytes returns the low byte first on Windows, so SumBytes(0) is the low byte and
        ' SumBytes(1) is the high byte.
        Dim SumBytes = BitConverter.GetBytes(Sum)
        If (SumBytes(1) = WriteBin(CheckSumAddress) And SumBytes(0) = WriteBin(CheckSumAddress + 1)) Then
            DetailsBoxUpdate("Yellow", "CheckSum of selected file matches the stored value")
            Return True
        Else
            DetailsBoxUpdate("Yellow", "CheckSum of selected file does not match the stored value")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Hashes a whole file opened read-only and returns the 32-character lower-case hex digest from
    ''' ByteArrayToString.
    ''' </summary>
    Function MD5CalcFile(ByVal filepath As String) As String
        Using reader As New System.IO.FileStream(filepath, IO.FileMode.Open, IO.FileAccess.Read)
            Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                Dim hash() As Byte = md5.ComputeHash(reader)
                Return ByteArrayToString(hash)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' EndOffset is passed to ComputeHash's count parameter, so callers give a length: (RxFrame, 3,
    ''' 64) covers indexes 3 to 66.
    ''' </summary>
    Function MD5CalcBuffer(ByVal Buffer As Byte(), ByVal StartOffset As Integer, ByVal EndOffset As Integer) As String
        Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim hash() As Byte = md5.ComputeHash(Buffer, StartOffset, EndOffset)
            Return ByteArrayToString(hash)
        End Using
    End Function

    ''' <summary>
    ''' Formats each byte as two upper-case hex digits and lowers the whole string, so {&amp;HAB,
    ''' &amp;H0C} becomes "ab0c". The lower case is what lets the hashes equal the lower-case
    ''' literals in the Select Case statements.
    ''' </summary>
    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length * 2)
        For i As Integer = 0 To arrInput.Length - 1
            sb.Append(arrInput(i).ToString("X2"))
        Next
        Return sb.ToString().ToLower
    End Function

    ''' <summary>
    ''' Disables every read and write button and the data control. It sets the button text to
    ''' "Connect", which InitialiseForm then replaces. CustomMemoryMapping treats any text without
    ''' "Disconnect" as not connected.
    ''' </summary>
    Sub ButtonsNothing()
        frmMain.DataControl.Enabled = False
        frmMain.btnGetBin.Enabled = False
        frmMain.btnGetCal.Enabled = False
        frmMain.btnWriteBin.Enabled = False
        frmMain.btnWriteCal.Enabled = False
        frmMain.btnGetRAM.Enabled = False
        frmMain.btnGetEEPROM.Enabled = False
        frmMain.btnECMConnect.Text = "Connect"
    End Sub

    ''' <summary>
    ''' This is the read-only baseline: reads enabled, writes disabled, and the text "Disconnect"
    ''' that CustomMemoryMapping checks for.
    ''' </summary>
    Sub ButtonsReadOnly()
        frmMain.DataControl.Enabled = True
        frmMain.btnGetBin.Enabled = True
        frmMain.btnGetCal.Enabled = True
        frmMain.btnWriteBin.Enabled = False
        frmMain.btnWriteCal.Enabled = False
        frmMain.btnGetRAM.Enabled = True
        frmMain.btnGetEEPROM.Enabled = True
        frmMain.btnECMConnect.Text = "Disconnect"
    End Sub

    ''' <summary>
    ''' Starts from ButtonsReadOnly and adjusts for DeviceCodeID_str. While Emulating, the baseline
    ''' is kept unchanged. The ElseIf tests run in order and only the first matching substring
    ''' applies, so a name containing both "OSE" and "Flash" gets the OSE branch. A name that
    ''' matches none keeps the read-only baseline.
    ''' </summary>
    Sub SetUserTaskButtons()
        'Set up the buttons and the file types that are acceptable for each device type
        frmMain.btnECMConnect.Enabled = True
        ButtonsReadOnly()
        If Not Emulating Then
            ' This is an exact match. Other failure texts such as "Nothing Found" or "Unknown
            ' ECM/PCM" fall through to the substring tests below.
            If DeviceCodeID_str = "Nothing Connected" Then
                ButtonsNothing()
            ElseIf DeviceCodeID_str.Contains("Logger") Then
                frmMain.btnGetBin.Enabled = False
                frmMain.btnGetRAM.Enabled = False
                frmMain.btnWriteCal.Enabled = True
            ElseIf DeviceCodeID_str.Contains("MPR Ign") Then
                frmMain.btnGetBin.Enabled = False
                frmMain.btnGetRAM.Enabled = True
                frmMain.btnWriteCal.Enabled = True
                frmMain.btnGetEEPROM.Enabled = False
            ElseIf DeviceCodeID_str.Contains("MAFMAP") Then
                frmMain.btnGetBin.Enabled = False
                frmMain.btnGetRAM.Enabled = False
                frmMain.btnGetEEPROM.Enabled = False
                frmMain.btnWriteCal.Enabled = True
            ElseIf DeviceCodeID_str.Contains("OSE") Then
                frmMain.btnWriteCal.Enabled = True
                frmMain.btnWriteBin.Enabled = True
            ElseIf DeviceCodeID_str.Contains("Factory RT") Then
                frmMain.btnWriteCal.Enabled = True
                frmMain.btnWriteBin.Enabled = False
            ElseIf DeviceCodeID_str.StartsWith("Kalmaker") Then
                frmMain.btnWriteBin.Enabled = False
                frmMain.btnWriteCal.Enabled = True
                If DeviceCodeID_str.Contains("Flash") Then
                    frmMain.btnWriteBin.Enabled = True
                Else
                    frmMain.btnWriteBin.Enabled = False
                End If
            ElseIf DeviceCodeID_str.Contains("Flash") And UnlockedFlashPCM = True Then
                frmMain.btnWriteCal.Enabled = True
                frmMain.btnWriteBin.Enabled = True
            ElseIf DeviceCodeID_str.Contains("Flash") And UnlockedFlashPCM = False Then
                ButtonsNothing()
            ElseIf DeviceCodeID_str.Contains("Custom Memory Mapping, Write Enabled") Then
                frmMain.btnWriteCal.Enabled = True
                frmMain.btnWriteBin.Enabled = True
            End If
            ' This runs after whichever branch matched. A name such as "$12 OSE Standard ECM" ends
            ' with both writes enabled by the OSE branch but EEPROM reads disabled here.
            If DeviceCodeID_str.Contains("ECM") Or DeviceCodeID_str.Contains("Logger") Then
                frmMain.btnGetEEPROM.Enabled = False
            End If
        End If
        frmMain.btnCancel.Enabled = False
    End Sub


    ''' <summary>
    ''' Logs RxFrame from index 0 as unpadded hex, so &amp;H05 prints as "5". The loop stops at
    ''' index RxFrame(1) - ByteNumAdd + 3, or at 130 if that comes first. With RxFrame(1) = &amp;H95
    ''' and ByteNumAdd &amp;H55, it prints 67 bytes.
    ''' </summary>
    Sub PrintDebug()
        Dim DebugIndex As Integer = 0
        Dim DebugString As String = "Rx'd Frame = "
        Do Until DebugIndex = RxFrame(1) - ByteNumAdd + 3 Or DebugIndex = 130
            DebugString = DebugString & Hex(RxFrame(DebugIndex)) & ", "
            DebugIndex = DebugIndex + 1
        Loop
        DetailsBoxUpdate("Orange", DebugString)
    End Sub

End Module
