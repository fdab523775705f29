' Edits the message-scheduler slots of the ALDL buffer through combo boxes in the MessageScheduler
' container, plus a few byte combos that clear their neighbour when a "(Double)" entry is picked.
' PopulateSchedulerComboBoxes enables the combos, fills the combo for each slot 0 to 15 with
' names, and selects the entry whose table value equals the 16-bit big-endian word stored for that
' slot. The per-combo handlers then write the chosen value back into the same two bytes. Each
' combo's Tag is its slot number. Loading and editing both pick their name list, value table and
' base offset from DeviceCodeID_str and DeviceVersion, so those must not change between the two
' steps.
Imports System.Security.Permissions
Imports System.IO.Ports
Imports WindowsApplication1.Klogger.Klogger

Partial Public Class frmALDLEditor
    Inherits System.Windows.Forms.Form

#Region " Message Scheduler "

    ''' <summary>
    ''' Picking an entry whose text contains "(Double)" resets cbbByte18 to its first entry before
    ''' the shared ComboIndexChanged runs. The four handlers below repeat this, each acting on the
    ''' combo just before its own.
    ''' </summary>
    Private Sub cbbByte19_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte19.SelectedIndexChanged
        If cbbByte19.SelectedItem.Contains("(Double)") Then cbbByte18.SelectedIndex = 0
        ComboIndexChanged(cbbByte19)
    End Sub
    Private Sub cbbByte20_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte20.SelectedIndexChanged
        If cbbByte20.SelectedItem.Contains("(Double)") Then cbbByte19.SelectedIndex = 0
        ComboIndexChanged(cbbByte20)
    End Sub
    Private Sub cbbByte21_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte21.SelectedIndexChanged
        If cbbByte21.SelectedItem.Contains("(Double)") Then cbbByte20.SelectedIndex = 0
        ComboIndexChanged(cbbByte21)
    End Sub
    Private Sub cbbByte22_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte22.SelectedIndexChanged
        If cbbByte22.SelectedItem.Contains("(Double)") Then cbbByte21.SelectedIndex = 0
        ComboIndexChanged(cbbByte22)
    End Sub
    Private Sub cbbByte23_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbByte23.SelectedIndexChanged
        If cbbByte23.SelectedItem.Contains("(Double)") Then cbbByte22.SelectedIndex = 0
        ComboIndexChanged(cbbByte23)
    End Sub

    ''' <summary>
    ''' Only direct children of MessageScheduler are touched, so a ComboBox inside a nested panel
    ''' keeps its state. Enabled is set through late binding on Object.
    ''' </summary>
    Private Sub DisableSchedulerComboBoxes()
        Dim i As Object
        For Each i In MessageScheduler.Controls
            If TypeOf (i) Is ComboBox Then
                i.enabled = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' PopulateSchedulerComboBoxes calls this first so the combos can be used after a load.
    ''' </summary>
    Private Sub EnableSchedulerComboBoxes()
        Dim i As Object
        For Each i In MessageScheduler.Controls
            If TypeOf (i) Is ComboBox Then
                i.enabled = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs slots 0 to 15 in order and fills each combo before selecting in it, because selection
    ''' needs the items to exist. Slot n reads the two bytes at base + 2n. For example, slot 3 with
    ''' base B reads B+6 and B+7.
    ''' </summary>
    Private Sub PopulateSchedulerComboBoxes()
        Dim ComboBoxCounter As Integer = 0
        EnableSchedulerComboBoxes()
        While Not (ComboBoxCounter = 16)
            PopulateSingleScheduleCombo(ComboBoxCounter)
            ' Only an exact match of the device ID string, including its double space, uses the
            ' ALDLSchedulerOffset12P base. Any other ID falls to ALDLSchedulerOffset11P.
            If (DeviceCodeID_str = "$12 OSE Pro  ECM") Then
                SelectSingleScheduleComboIndex(ComboBoxCounter, ALDLSchedulerOffset12P + (ComboBoxCounter * 2))
            Else
                SelectSingleScheduleComboIndex(ComboBoxCounter, ALDLSchedulerOffset11P + (ComboBoxCounter * 2))
            End If
            ComboBoxCounter = ComboBoxCounter + 1
        End While
    End Sub
    ''' <summary>
    ''' Clears and refills every ComboBox whose Tag equals the slot number. The name list is
    ''' ALDL12P_scheduleCombo for the listed versions of the $12 device, ALDL12PV102_scheduleCombo
    ''' for its other versions, and ALDL11P_scheduleCombo for every other device. Each list must
    ''' line up index for index with the matching scheduleRAM table.
    ''' </summary>
    Private Sub PopulateSingleScheduleCombo(ByVal ItemToPopulate As Integer)
        Dim i
        Dim Counter As Integer
        For Each i In MessageScheduler.Controls
            If (TypeOf (i) Is ComboBox) Then
                If (i.tag = ItemToPopulate) Then
                    i.items.clear()
                    Counter = 0
                    If (DeviceCodeID_str = "$12 OSE Pro  ECM") Then
                        ' The same version list appears in SelectSingleScheduleComboIndex and
                        ' ScheduleComboIndexChanged. All three must agree, or a combo index will
                        ' map into a different table than its names came from.
                        If (DeviceVersion = "00-00-00") Or (DeviceVersion = "00-00-01") Or (DeviceVersion = "00-00-02") Or _
                        (DeviceVersion = "00-00-03") Or (DeviceVersion = "00-00-04") Or (DeviceVersion = "01-00-00") Or (DeviceVersion = "01-00-01") Then
                            While Not (Counter = ALDL12P_scheduleCombo.Length)
                                i.items.add(ALDL12P_scheduleCombo(Counter))
                                Counter = Counter + 1
                            End While
                        Else
                            While Not (Counter = ALDL12PV102_scheduleCombo.Length)
                                i.items.add(ALDL12PV102_scheduleCombo(Counter))
                                Counter = Counter + 1
                            End While
                        End If
                    Else
                        While Not (Counter = ALDL11P_scheduleCombo.Length)
                            i.items.add(ALDL11P_scheduleCombo(Counter))
                            Counter = Counter + 1
                        End While
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the stored word as high byte * &amp;H100 + low byte, so bytes &amp;H01 and &amp;H2C
    ''' give &amp;H012C (300). It then scans the matching RAM table and selects each index whose
    ''' value equals that word. The scan stops at the shorter of the table and the item list, so it
    ''' stays within both. If several entries match, the last one wins; with no match the selection
    ''' is left as it was.
    ''' </summary>
    Private Sub SelectSingleScheduleComboIndex(ByVal ItemToSelect As Integer, ByVal AddressOffset As Integer)
        Dim i
        Dim scheduleCounter As Integer
        For Each i In MessageScheduler.Controls
            If (TypeOf (i) Is ComboBox) Then
                If (i.tag = ItemToSelect) Then
                    ' DropDownList restricts the combo to its listed entries, so its text cannot
                    ' differ from a listed item.
                    i.DropDownStyle = ComboBoxStyle.DropDownList
                    scheduleCounter = 0
                    If (DeviceCodeID_str = "$12 OSE Pro  ECM") Then
                        If (DeviceVersion = "00-00-00") Or (DeviceVersion = "00-00-01") Or (DeviceVersion = "00-00-02") Or _
                        (DeviceVersion = "00-00-03") Or (DeviceVersion = "00-00-04") Or (DeviceVersion = "01-00-00") Or (DeviceVersion = "01-00-01") Then
                            While Not ((scheduleCounter = ALDL12P_scheduleRAM.Length) Or (scheduleCounter = i.Items.Count))
                                If (ALDL12P_scheduleRAM(scheduleCounter) = (ALDLBuffer(AddressOffset) * &H100 + ALDLBuffer(AddressOffset + 1))) Then
                                    ' Setting a new SelectedIndex raises SelectedIndexChanged, so
                                    ' ScheduleComboIndexChanged writes the matched value back.
                                    ' When called from PopulateSchedulerComboBoxes, which passes
                                    ' base + 2 × Tag, this rewrites the same two bytes with their
                                    ' existing values.
                                    i.SelectedIndex = scheduleCounter
                                End If
                                scheduleCounter = scheduleCounter + 1
                            End While
                        Else
                            While Not ((scheduleCounter = ALDL12PV102_scheduleRAM.Length) Or (scheduleCounter = i.Items.Count))
                                If (ALDL12PV102_scheduleRAM(scheduleCounter) = (ALDLBuffer(AddressOffset) * &H100 + ALDLBuffer(AddressOffset + 1))) Then
                                    i.SelectedIndex = scheduleCounter
                                End If
                                scheduleCounter = scheduleCounter + 1
                            End While
                        End If
                    Else
                        While Not ((scheduleCounter = ALDL11P_scheduleRAM.Length) Or (scheduleCounter = i.Items.Count))
                            If (ALDL11P_scheduleRAM(scheduleCounter) = (ALDLBuffer(AddressOffset) * &H100 + ALDLBuffer(AddressOffset + 1))) Then
                                i.SelectedIndex = scheduleCounter
                            End If
                            scheduleCounter = scheduleCounter + 1
                        End While

                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes the RAM value for the chosen index as two bytes, high byte first, at base + 2 × Tag.
    ''' This is the reverse of the read in SelectSingleScheduleComboIndex.
    ''' </summary>
    Private Sub ScheduleComboIndexChanged(ByVal ComboName)
        If (DeviceCodeID_str = "$12 OSE Pro  ECM") Then
            If (DeviceVersion = "00-00-00") Or (DeviceVersion = "00-00-01") Or (DeviceVersion = "00-00-02") Or _
            (DeviceVersion = "00-00-03") Or (DeviceVersion = "00-00-04") Or (DeviceVersion = "01-00-00") Or (DeviceVersion = "01-00-01") Then
                ' BitConverter.GetBytes returns the low byte first on little-endian machines, so
                ' element 1 is the high byte. For example, 300 gives {&H2C, &H01, ...}, which
                ' stores &H01 and then &H2C.
                Dim ReplaceBytes() As Byte = BitConverter.GetBytes(ALDL12P_scheduleRAM(ComboName.SelectedIndex))
                ALDLBuffer(ALDLSchedulerOffset12P + (ComboName.Tag * 2)) = ReplaceBytes(1)
                ALDLBuffer(ALDLSchedulerOffset12P + 1 + (ComboName.Tag * 2)) = ReplaceBytes(0)
            Else
                Dim ReplaceBytes() As Byte = BitConverter.GetBytes(ALDL12PV102_scheduleRAM(ComboName.SelectedIndex))
                ALDLBuffer(ALDLSchedulerOffset12P + (ComboName.Tag * 2)) = ReplaceBytes(1)
                ALDLBuffer(ALDLSchedulerOffset12P + 1 + (ComboName.Tag * 2)) = ReplaceBytes(0)
            End If
        Else
            ' Any device other than the $12 ID writes through the ALDLSchedulerOffset11P base,
            ' matching the base PopulateSchedulerComboBoxes read from.
            Dim ReplaceBytes() As Byte = BitConverter.GetBytes(ALDL11P_scheduleRAM(ComboName.SelectedIndex))
            ALDLBuffer(ALDLSchedulerOffset11P + (ComboName.Tag * 2)) = ReplaceBytes(1)
            ALDLBuffer(ALDLSchedulerOffset11P + 1 + (ComboName.Tag * 2)) = ReplaceBytes(0)
        End If
    End Sub
    ''' <summary>
    ''' Each schedule handler passes its own combo. The slot written comes from the combo's Tag, not
    ''' from the handler's name, so each Tag must equal the slot number used when loading.
    ''' </summary>
    Private Sub cbbSchedule0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule0.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule0)
    End Sub
    Private Sub cbbSchedule1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule1.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule1)
    End Sub
    Private Sub cbbSchedule2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule2.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule2)
    End Sub
    Private Sub cbbSchedule3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule3.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule3)
    End Sub
    Private Sub cbbSchedule4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule4.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule4)
    End Sub
    Private Sub cbbSchedule5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule5.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule5)
    End Sub
    Private Sub cbbSchedule6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule6.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule6)
    End Sub
    Private Sub cbbSchedule7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule7.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule7)
    End Sub
    Private Sub cbbSchedule8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule8.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule8)
    End Sub
    Private Sub cbbSchedule9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule9.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule9)
    End Sub
    Private Sub cbbSchedule10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule10.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule10)
    End Sub
    Private Sub cbbSchedule11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule11.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule11)
    End Sub
    Private Sub cbbSchedule12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule12.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule12)
    End Sub
    Private Sub cbbSchedule13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule13.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule13)
    End Sub
    Private Sub cbbSchedule14_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule14.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule14)
    End Sub
    ''' <summary>
    ''' This is the last slot, matching the 0 to 15 range that PopulateSchedulerComboBoxes loads.
    ''' </summary>
    Private Sub cbbSchedule15_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbSchedule15.SelectedIndexChanged
        ScheduleComboIndexChanged(cbbSchedule15)
    End Sub

#End Region

End Class
