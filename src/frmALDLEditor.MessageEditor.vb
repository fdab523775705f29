Partial Public Class frmALDLEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting SelectedIndex here raises the SelectedIndexChanged handlers, so loading also writes
    ''' each value straight back into ALDLBuffer.
    ''' </summary>
    Private Sub PopulateEditorComboBoxes()
        Dim NumOfBytesSet As Integer = 1

        cbbNumOfBytes.Items.Clear()
        cbbNumOfBytes.DropDownStyle = ComboBoxStyle.DropDownList

        ' Items are the counts 1 to 24, so list index i shows count i + 1.
        While (NumOfBytesSet <> 25)
            cbbNumOfBytes.Items.Add(NumOfBytesSet)
            NumOfBytesSet += 1
        End While
        cbbNumOfBytes.Enabled = True

        ' This version list must match the ones in the other methods. The listed versions keep the
        ' count byte at &H9D42 and slots from &H9D47, and all other versions use &H9D49 and
        ' &H9D4E.
        If DeviceCodeID_str = "$12 OSE Pro  ECM" Then
            If DeviceVersion = "00-00-00" Or DeviceVersion = "00-00-01" Or DeviceVersion = "00-00-02" Or DeviceVersion = "00-00-03" Or DeviceVersion = "00-00-04" Or DeviceVersion = "01-00-00" Or DeviceVersion = "01-00-01" Then
                ' The image stores count + 1, so a stored 5 gives index 3, which shows 4. A stored
                ' 1 clears the selection, and any value outside 1 to 25 throws.
                cbbNumOfBytes.SelectedIndex = ALDLBuffer(ALDLByteNumOffset12P) - 2
                EnableEditorComboBoxes(cbbNumOfBytes.SelectedIndex)
            Else
                cbbNumOfBytes.SelectedIndex = ALDLBuffer(ALDLByteNumOffset12PV102) - 2
                EnableEditorComboBoxes(cbbNumOfBytes.SelectedIndex)
            End If
        Else
            cbbNumOfBytes.SelectedIndex = ALDLBuffer(ALDLByteNumOffset11P) - 2
            EnableEditorComboBoxes(cbbNumOfBytes.SelectedIndex)
        End If
        NumOfBytesSet = 0

        ' Each slot holds a two-byte address, so slot n starts at base + n * 2. For example, slot
        ' 3 in the newer layout is at &H9D54 and &H9D55. Slots with no combo carrying that Tag do
        ' nothing.
        While (NumOfBytesSet <> 24)
            ' Items must be filled before the index is chosen, since the search stops at
            ' Items.Count.
            PopulateSingleEditorCombo(NumOfBytesSet)
            If DeviceCodeID_str = "$12 OSE Pro  ECM" Then
                If DeviceVersion = "00-00-00" Or DeviceVersion = "00-00-01" Or DeviceVersion = "00-00-02" Or DeviceVersion = "00-00-03" Or DeviceVersion = "00-00-04" Or DeviceVersion = "01-00-00" Or DeviceVersion = "01-00-01" Then
                    SelectSingleEditorComboIndex(NumOfBytesSet, (ALDLMessageOffset12P + (NumOfBytesSet * 2)))
                Else
                    SelectSingleEditorComboIndex(NumOfBytesSet, (ALDLMessageOffset12PV102 + (NumOfBytesSet * 2)))
                End If
            Else
                SelectSingleEditorComboIndex(NumOfBytesSet, ALDLMessageOffset11P + (NumOfBytesSet * 2))
            End If
            NumOfBytesSet += 1
        End While
    End Sub
    ''' <summary>
    ''' Tags above NumToEnable and below 100 are disabled, and tags of 100 and up are never
    ''' disabled. NumToEnable is a list index, so index 3 (count 4) enables slots 0 to 3, and -1
    ''' disables every slot.
    ''' </summary>
    Private Sub EnableEditorComboBoxes(ByVal NumToEnable As Integer)
        Dim Control As Object
        For Each Control In MessageEditor.Controls
            If TypeOf Control Is ComboBox Then
                If ((Control.tag > NumToEnable) And (Control.tag < 100)) Then
                    Control.enabled = False
                Else
                    Control.enabled = True
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Item positions must line up with ALDL12P_RAM or ALDL11P_RAM, because the selected index is
    ''' used to look up the address.
    ''' </summary>
    Private Sub PopulateSingleEditorCombo(ByVal ItemToPopulate As Integer)
        Dim Control As Object
        Dim ComboSet As Integer
        For Each Control In MessageEditor.Controls         'Count through the controls colelction of the tab page
            If TypeOf Control Is ComboBox Then
                If (Control.tag = ItemToPopulate) Then    'Check for ComboBoxes and correct tag
                    Control.items.clear()
                    ComboSet = 0
                    If DeviceCodeID_str = "$12 OSE Pro  ECM" Then
                        While (ComboSet <> ALDL12P_Combo.Length)
                            Control.items.add(ALDL12P_Combo(ComboSet))
                            ComboSet = ComboSet + 1
                        End While
                    Else
                        While (ComboSet <> ALDL11P_Combo.Length)
                            Control.items.add(ALDL11P_Combo(ComboSet))
                            ComboSet = ComboSet + 1
                        End While
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads the stored address high byte first (high * 256 + low) and selects the matching entry.
    ''' The scan does not stop at a match, so with duplicate addresses the last one wins. With no
    ''' match the selection is left as it was.
    ''' </summary>
    Private Sub SelectSingleEditorComboIndex(ByVal ItemToSelect As Integer, ByVal AddressOffset As Integer)
        Dim Control As Object
        Dim ComboSet As Integer
        For Each Control In MessageEditor.Controls         'Count through the controls colelction of the tab page
            If TypeOf Control Is ComboBox Then
                If (Control.tag = ItemToSelect) Then    'Check for ComboBoxes and correct tag
                    Control.DropDownStyle = ComboBoxStyle.DropDownList
                    ComboSet = 0
                    If DeviceCodeID_str = "$12 OSE Pro  ECM" Then
                        ' Stopping at Items.Count keeps SelectedIndex inside the combo's list when
                        ' the RAM table is longer.
                        While Not ((ComboSet = ALDL12P_RAM.Length) Or (ComboSet = Control.Items.Count))
                            If (ALDL12P_RAM(ComboSet) = ALDLBuffer(AddressOffset) * 256 + (ALDLBuffer(AddressOffset + 1))) Then
                                Control.SelectedIndex = ComboSet
                            End If
                            ComboSet = ComboSet + 1
                        End While
                    Else
                        While Not ((ComboSet = ALDL11P_RAM.Length) Or (ComboSet = Control.Items.Count))
                            If (ALDL11P_RAM(ComboSet) = ALDLBuffer(AddressOffset) * 256 + (ALDLBuffer(AddressOffset + 1))) Then
                                Control.SelectedIndex = ComboSet
                            End If
                            ComboSet = ComboSet + 1
                        End While
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub cbbNumOfBytes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbbNumOfBytes.SelectedIndexChanged
        EnableEditorComboBoxes(cbbNumOfBytes.SelectedIndex)
        ' Only indices 0 to 23 are stored, so no selection (-1) leaves the image unchanged.
        If (cbbNumOfBytes.SelectedIndex <> -1) And cbbNumOfBytes.SelectedIndex < 24 Then
            If cbbNumOfBytes.SelectedItem <> 0 Then
                If DeviceCodeID_str = "$12 OSE Pro  ECM" Then
                    If DeviceVersion = "00-00-00" Or DeviceVersion = "00-00-01" Or DeviceVersion = "00-00-02" Or DeviceVersion = "00-00-03" Or DeviceVersion = "00-00-04" Or DeviceVersion = "01-00-00" Or DeviceVersion = "01-00-01" Then
                        ' Stored as count + 1, the reverse of the read in
                        ' PopulateEditorComboBoxes, so the load-time event writes back the same
                        ' value it read.
                        ALDLBuffer(ALDLByteNumOffset12P) = cbbNumOfBytes.SelectedItem + 1
                    Else
                        ALDLBuffer(ALDLByteNumOffset12PV102) = cbbNumOfBytes.SelectedItem + 1
                    End If
                Else
                    ALDLBuffer(ALDLByteNumOffset11P) = cbbNumOfBytes.SelectedItem + 1
                End If
            End If
        End If
    End Sub
    Private Sub ComboIndexChanged(ByVal ComboName As Object)
        If DeviceCodeID_str = "$12 OSE Pro  ECM" Then
            ' BitConverter gives bytes in host order, which is little-endian on Windows, so
            ' element 1 is the high byte. For example, &H1234 yields &H34, &H12 and is stored as
            ' &H12 then &H34. Only the low two bytes are kept, so table entries must fit in 16
            ' bits.
            Dim ALDL_Address() As Byte = BitConverter.GetBytes(ALDL12P_RAM(ComboName.SelectedIndex))
            If DeviceVersion = "00-00-00" Or DeviceVersion = "00-00-01" Or DeviceVersion = "00-00-02" Or DeviceVersion = "00-00-03" Or DeviceVersion = "00-00-04" Or DeviceVersion = "01-00-00" Or DeviceVersion = "01-00-01" Then
                ALDLBuffer((ALDLMessageOffset12P + (ComboName.Tag * 2))) = ALDL_Address(1)
                ALDLBuffer((ALDLMessageOffset12P + 1 + (ComboName.Tag * 2))) = ALDL_Address(0)
            Else
                ALDLBuffer((ALDLMessageOffset12PV102 + (ComboName.Tag * 2))) = ALDL_Address(1)
                ALDLBuffer((ALDLMessageOffset12PV102 + 1 + (ComboName.Tag * 2))) = ALDL_Address(0)
            End If
        Else
            Dim ALDL_Address() As Byte = BitConverter.GetBytes(ALDL11P_RAM(ComboName.SelectedIndex))
            ALDLBuffer((ALDLMessageOffset11P + (ComboName.Tag * 2))) = ALDL_Address(1)
            ALDLBuffer((ALDLMessageOffset11P + 1 + (ComboName.Tag * 2))) = ALDL_Address(0)
        End If
    End Sub
    Private Sub cbbByte0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbbByte0.SelectedIndexChanged
        ' Slot 0 has no earlier slot for a double-byte variable to take, so this only warns and
        ' the choice is still written.
        If cbbByte0.SelectedItem.Contains("(Double)") Then MsgBox("Byte 1 cannot have a double byte variable", vbExclamation, "Warning")
        ComboIndexChanged(cbbByte0)
    End Sub
    Private Sub cbbByte1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte1.SelectedIndexChanged
        ' A "(Double)" variable also takes the previous slot, so that combo is reset to its first
        ' entry. The reset raises that combo's own handler, which rewrites its address bytes
        ' before this slot's address is written.
        If cbbByte1.SelectedItem.Contains("(Double)") Then cbbByte0.SelectedIndex = 0
        ComboIndexChanged(cbbByte1)
    End Sub
    Private Sub cbbByte2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte2.SelectedIndexChanged
        If cbbByte2.SelectedItem.Contains("(Double)") Then cbbByte1.SelectedIndex = 0
        ComboIndexChanged(cbbByte2)
    End Sub
    Private Sub cbbByte3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte3.SelectedIndexChanged
        If cbbByte3.SelectedItem.Contains("(Double)") Then cbbByte2.SelectedIndex = 0
        ComboIndexChanged(cbbByte3)
    End Sub
    Private Sub cbbByte4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte4.SelectedIndexChanged
        If cbbByte4.SelectedItem.Contains("(Double)") Then cbbByte3.SelectedIndex = 0
        ComboIndexChanged(cbbByte4)
    End Sub
    Private Sub cbbByte5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte5.SelectedIndexChanged
        If cbbByte5.SelectedItem.Contains("(Double)") Then cbbByte4.SelectedIndex = 0
        ComboIndexChanged(cbbByte5)
    End Sub
    Private Sub cbbByte6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte6.SelectedIndexChanged
        If cbbByte6.SelectedItem.Contains("(Double)") Then cbbByte5.SelectedIndex = 0
        ComboIndexChanged(cbbByte6)
    End Sub
    Private Sub cbbByte7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte7.SelectedIndexChanged
        If cbbByte7.SelectedItem.Contains("(Double)") Then cbbByte6.SelectedIndex = 0
        ComboIndexChanged(cbbByte7)
    End Sub
    Private Sub cbbByte8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte8.SelectedIndexChanged
        If cbbByte8.SelectedItem.Contains("(Double)") Then cbbByte7.SelectedIndex = 0
        ComboIndexChanged(cbbByte8)
    End Sub
    Private Sub cbbByte9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte9.SelectedIndexChanged
        If cbbByte9.SelectedItem.Contains("(Double)") Then cbbByte8.SelectedIndex = 0
        ComboIndexChanged(cbbByte9)
    End Sub
    Private Sub cbbByte10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte10.SelectedIndexChanged
        If cbbByte10.SelectedItem.Contains("(Double)") Then cbbByte9.SelectedIndex = 0
        ComboIndexChanged(cbbByte10)
    End Sub
    Private Sub cbbByte11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte11.SelectedIndexChanged
        If cbbByte11.SelectedItem.Contains("(Double)") Then cbbByte10.SelectedIndex = 0
        ComboIndexChanged(cbbByte11)
    End Sub
    Private Sub cbbByte12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte12.SelectedIndexChanged
        If cbbByte12.SelectedItem.Contains("(Double)") Then cbbByte11.SelectedIndex = 0
        ComboIndexChanged(cbbByte12)
    End Sub
    Private Sub cbbByte13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte13.SelectedIndexChanged
        If cbbByte13.SelectedItem.Contains("(Double)") Then cbbByte12.SelectedIndex = 0
        ComboIndexChanged(cbbByte13)
    End Sub
    Private Sub cbbByte14_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte14.SelectedIndexChanged
        If cbbByte14.SelectedItem.Contains("(Double)") Then cbbByte13.SelectedIndex = 0
        ComboIndexChanged(cbbByte14)
    End Sub
    Private Sub cbbByte15_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte15.SelectedIndexChanged
        If cbbByte15.SelectedItem.Contains("(Double)") Then cbbByte14.SelectedIndex = 0
        ComboIndexChanged(cbbByte15)
    End Sub
    Private Sub cbbByte16_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte16.SelectedIndexChanged
        If cbbByte16.SelectedItem.Contains("(Double)") Then cbbByte15.SelectedIndex = 0
        ComboIndexChanged(cbbByte16)
    End Sub
    Private Sub cbbByte17_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte17.SelectedIndexChanged
        If cbbByte17.SelectedItem.Contains("(Double)") Then cbbByte16.SelectedIndex = 0
        ComboIndexChanged(cbbByte17)
    End Sub
    Private Sub cbbByte18_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte18.SelectedIndexChanged
        If cbbByte18.SelectedItem.Contains("(Double)") Then cbbByte17.SelectedIndex = 0
        ComboIndexChanged(cbbByte18)
    End Sub
End Class
