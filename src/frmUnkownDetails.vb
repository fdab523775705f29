''' <summary>
''' A form for entering a custom memory map and the read/write transfer settings. It takes start and
''' end hex addresses for ROM, CAL, RAM and EEPROM, plus a read mode, a write mode and read and
''' write byte counts. Load fills the inputs from My.Settings and disables frmMain until FormClosed
''' re-enables it. OK runs ValidateCustomSettings, which copies each passing range into My.Settings
''' and the shared start/end variables. Only when every check passes does OK set DeviceCodeID_str,
''' copy the combo selections into the speed-mode variables through CustomReadWriteModes, and call
''' My.Settings.Save.
''' </summary>
Public Class frmUnkownDetails
    Private Sub frmUnkownDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This pairs with the disable in Load, so frmMain is enabled again whichever button or
        ' path closes the form.
        frmMain.Enabled = True
    End Sub

    Private Sub frmUnkownDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim count As Int32

        ' This blocks input to the main form while these settings are being edited.
        frmMain.Enabled = False

        ' The settings hold the hex text exactly as last accepted; it is parsed only when OK is
        ' pressed.
        txtROMStart.Text = My.Settings.UKROMStart
        txtROMEnd.Text = My.Settings.UKROMEnd
        txtCALStart.Text = My.Settings.UKCALStart
        txtCALEnd.Text = My.Settings.UKCALEnd
        txtEEPROMStart.Text = My.Settings.UKEEPROMStart
        txtEEPROMEnd.Text = My.Settings.UKEEPROMEnd
        txtRAMStart.Text = My.Settings.UKRAMStart
        txtRAMEnd.Text = My.Settings.UKRAMEnd

        ' The items are the Int32 values 0 to 15, so the stored setting text such as "7" is
        ' matched against each item's displayed text.
        For count = 0 To 15
            cbbReadMode.Items.Add(count)
            cbbWriteMode.Items.Add(count)
        Next
        ' FindStringExact matches the item text and returns -1 when the stored value is not
        ' listed, which leaves the box with no selection, and OK refuses it.
        cbbReadMode.SelectedIndex = cbbReadMode.FindStringExact(My.Settings.UK_ReadMode)
        cbbWriteMode.SelectedIndex = cbbWriteMode.FindStringExact(My.Settings.UK_WriteMode)

        ' The byte counts are added as Int32 items, and the stored choices are selected by the
        ' same text match as the modes.
        cbbBytesToWrite.Items.Add(8)
        cbbBytesToWrite.Items.Add(16)
        cbbBytesToWrite.Items.Add(32)
        cbbBytesToWrite.Items.Add(64)
        cbbBytesToWrite.Items.Add(128)
        cbbBytesToRead.Items.Add(8)
        cbbBytesToRead.Items.Add(16)
        cbbBytesToRead.Items.Add(32)
        cbbBytesToRead.Items.Add(64)
        cbbBytesToRead.Items.Add(128)
        cbbBytesToRead.SelectedIndex = cbbBytesToRead.FindStringExact(My.Settings.UK_ReadBytes)
        cbbBytesToWrite.SelectedIndex = cbbBytesToWrite.FindStringExact(My.Settings.UK_WriteBytes)
    End Sub

    Private Sub Cancel_Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button1.Click
        ' Only the result is set; no settings or shared variables are changed on this path.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OK_Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button1.Click
        ' A failing validation can still have stored the regions that passed, in memory, but Save
        ' runs only on the success branch.
        If ValidateCustomSettings() Then
            If chbWriteEnabled.Checked Then
                DeviceCodeID_str = "Custom Memory Mapping, Write Enabled"
                DetailsBoxUpdate("Blue", "Custom Memory Mapping Validated, Write Active")
            Else
                DeviceCodeID_str = "Custom Memory Mapping, Read Only"
                DetailsBoxUpdate("Blue", "Custom Memory Mapping Validated, Read Only")
            End If
            ' This runs after validation, which has already confirmed that all four combo boxes
            ' have a selection.
            CustomReadWriteModes()
            My.Settings.Save()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' The specific reasons have already been written in red to the details box by
            ' ValidateCustomSettings.
            MsgBox("Please Check Memory Mapping Values", vbOKOnly + vbCritical, "Memory Mapping Error")
        End If
    End Sub

    ''' <summary>
    ''' The four regions are checked one after another without stopping at the first failure, so
    ''' every bad region is reported. The result stays True only if none fails. Text that is not
    ''' valid hex, including empty text, makes Convert.ToInt32 throw. Any region already accepted
    ''' before the throw stays stored.
    ''' </summary>
    Private Function ValidateCustomSettings() As Boolean

        Dim EndAddress, StartAddress As Int32

        Try
            ValidateCustomSettings = True

            EndAddress = Convert.ToInt32(txtROMEnd.Text, 16)
            StartAddress = Convert.ToInt32(txtROMStart.Text, 16)
            ' The length is inclusive, hence the +1. For example, start 8000 and end FFFF give
            ' 32768 bytes, which is 256 blocks of 128, so the range passes. End FFFE gives 32767
            ' bytes, which fails with the multiple error. An end equal to the start fails the
            ' range check.
            If EndAddress > StartAddress Then
                If ((EndAddress - StartAddress + 1) Mod 128) = 0 Then
                    My.Settings.UKROMStart = txtROMStart.Text
                    My.Settings.UKROMEnd = txtROMEnd.Text
                    ROMStart = StartAddress
                    ROMEnd = EndAddress
                Else
                    ValidateCustomSettings = False
                    DetailsBoxUpdate("Red", "ROM Address Multiple Error")
                End If
            Else
                ValidateCustomSettings = False
                DetailsBoxUpdate("Red", "ROM Address Range Error")
            End If

            ' The CAL region follows the same rule: the end must be above the start, and the
            ' inclusive length must be a multiple of 128.
            EndAddress = Convert.ToInt32(txtCALEnd.Text, 16)
            StartAddress = Convert.ToInt32(txtCALStart.Text, 16)
            If EndAddress > StartAddress Then
                If ((EndAddress - StartAddress + 1) Mod 128) = 0 Then
                    My.Settings.UKCALStart = txtCALStart.Text
                    My.Settings.UKCALEnd = txtCALEnd.Text
                    CALStart = StartAddress
                    CALEnd = EndAddress
                Else
                    ValidateCustomSettings = False
                    DetailsBoxUpdate("Red", "CAL Address Multiple Error")
                End If
            Else
                ValidateCustomSettings = False
                DetailsBoxUpdate("Red", "CAL Address Range Error")
            End If

            ' RAM is checked before EEPROM, but the order only affects the order of the red
            ' messages.
            EndAddress = Convert.ToInt32(txtRAMEnd.Text, 16)
            StartAddress = Convert.ToInt32(txtRAMStart.Text, 16)
            If EndAddress > StartAddress Then
                If ((EndAddress - StartAddress + 1) Mod 128) = 0 Then
                    My.Settings.UKRAMStart = txtRAMStart.Text
                    My.Settings.UKRAMEnd = txtRAMEnd.Text
                    RAMStart = StartAddress
                    RAMEnd = EndAddress
                Else
                    ValidateCustomSettings = False
                    DetailsBoxUpdate("Red", "RAM Address Multiple Error")
                End If
            Else
                ValidateCustomSettings = False
                DetailsBoxUpdate("Red", "RAM Address Range Error")
            End If

            ' The EEPROM region follows the same rule as the others and sets EEPROMStart and
            ' EEPROMEnd only when it passes.
            EndAddress = Convert.ToInt32(txtEEPROMEnd.Text, 16)
            StartAddress = Convert.ToInt32(txtEEPROMStart.Text, 16)
            If EndAddress > StartAddress Then
                If ((EndAddress - StartAddress + 1) Mod 128) = 0 Then
                    My.Settings.UKEEPROMStart = txtEEPROMStart.Text
                    My.Settings.UKEEPROMEnd = txtEEPROMEnd.Text
                    EEPROMStart = StartAddress
                    EEPROMEnd = EndAddress
                Else
                    ValidateCustomSettings = False
                    DetailsBoxUpdate("Red", "EEPROM Address Multiple Error")
                End If
            Else
                ValidateCustomSettings = False
                DetailsBoxUpdate("Red", "EEPROM Address Range Error")
            End If

            ' These selections are stored whether or not the ranges passed, once each box has one
            ' of its listed items selected.
            If cbbReadMode.SelectedIndex = -1 Or cbbWriteMode.SelectedIndex = -1 Or cbbBytesToRead.SelectedIndex = -1 Or cbbBytesToWrite.SelectedIndex = -1 Then
                ValidateCustomSettings = False
                DetailsBoxUpdate("Red", "Mode Or Byte Count Not Selected")
            Else
                ' SelectedItem returns the Int32 item as an Object, and it is converted to each
                ' setting's type on assignment.
                My.Settings.UK_ReadMode = cbbReadMode.SelectedItem
                My.Settings.UK_WriteMode = cbbWriteMode.SelectedItem
                My.Settings.UK_ReadBytes = cbbBytesToRead.SelectedItem
                My.Settings.UK_WriteBytes = cbbBytesToWrite.SelectedItem
            End If

        Catch ex As Exception
            ' In the Catch block, Err reflects the caught exception, so the message shows the
            ' error that stopped the checks.
            ValidateCustomSettings = False
            MsgBox("Error Executing ValidateCustomSettings - " & Err.Number & ", " & Err.Description & " from " & Err.Source, vbOKOnly + vbCritical)
        End Try
    End Function

    ''' <summary>
    ''' Each read selection feeds both the high-speed and the normal-speed read variables, and each
    ''' write selection does the same for writing. Both speeds therefore use one custom mode and one
    ''' byte count.
    ''' </summary>
    Public Sub CustomReadWriteModes()
        HighSpeedWriteMode = cbbWriteMode.SelectedItem
        HighSpeedWriteBytes = cbbBytesToWrite.SelectedItem
        NormSpeedWriteMode = cbbWriteMode.SelectedItem
        NormSpeedWriteBytes = cbbBytesToWrite.SelectedItem
        HighSpeedReadMode = cbbReadMode.SelectedItem
        HighSpeedReadBytes = cbbBytesToRead.SelectedItem
        NormSpeedReadMode = cbbReadMode.SelectedItem
        NormSpeedReadBytes = cbbBytesToRead.SelectedItem
    End Sub
End Class
