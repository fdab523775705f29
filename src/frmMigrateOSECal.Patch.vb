Imports System.IO

Partial Public Class frmMigrateOSECal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the patch definition that takes the loaded cal from OSEVerInteger to
    ''' ConvertToVersionInt and applies it with ModifyBin. The change it defines is the version
    ''' itself: the three version bytes after the header at OSEIndex + 13 become the chosen
    ''' version. Returns True when the cal was changed.
    ''' </summary>
    Function MigrateOSEBin() As Boolean
        Dim AddressArray(2) As Integer
        Dim DataArray(2) As Byte
        Dim FunctionArray(2) As String
        Dim Version() As String = cbbConvertTo.SelectedItem.ToString().Split("-"c)
        If ConvertToVersionInt = OSEVerInteger Then
            DetailsBoxUpdate("Yellow", "Cal Is Already Version " & OSEVer & ", Nothing Changed")
            MsgBox("The Cal Is Already Version " & OSEVer & ", Nothing To Change", MsgBoxStyle.Information, "Migrate OSE Cal File")
            Return False
        End If
        For i As Integer = 0 To 2
            AddressArray(i) = OSEIndex + 13 + i
            DataArray(i) = Convert.ToByte(Version(i), 16)
            FunctionArray(i) = "r"
        Next
        ProgressBar1.Maximum = 3
        ModifyBin(AddressArray, DataArray, FunctionArray, 3)
        ProgressBar1.Value = ProgressBar1.Maximum
        DetailsBoxUpdate("Yellow", "Cal Migrated From " & OSEVer & " To " & cbbConvertTo.SelectedItem)
        OSEVer = cbbConvertTo.SelectedItem
        OSEVerInteger = ConvertToVersionInt
        lblCalVer.Text = OSEVer
        Return True
    End Function

    ''' <summary>
    ''' Changes are applied in array order, so each address refers to the buffer as earlier changes
    ''' left it. An insert or delete moves every later byte by one.
    ''' </summary>
    Public Sub ModifyBin(AddressArray, DataArray, FunctionArray, NumberOfChanges)
        'This sub accepts arrays from Patch definition functions


        'Byte Buffer contains the ORIGINAL bin file
        'arrays contain a list of addresses, then functions to be performed,
        'then a list of data values to be inserted.

        'This alters the Byte Buffer, it is then written out to a file
        Dim ChangeCount, ShiftUp, ShiftDown As Integer

        ChangeCount = 0


        Do Until ChangeCount = NumberOfChanges

            If FunctionArray(ChangeCount) = "i" Then

                'we are inserting a byte(s). need to shift data down first to make room
                'change from bottom of array working backwards

                ShiftUp = 0

                ' Bytes from the address up to FileLength move up one place. Copying runs from the
                ' top down so no byte is overwritten before it has moved. Example: FileLength 10,
                ' address 8 copies 10→11, 9→10, 8→9.
                Do Until ShiftUp = FileLength - AddressArray(ChangeCount) + 1

                    CalBuffer(FileLength - ShiftUp + 1) = CalBuffer(FileLength - ShiftUp)

                    ShiftUp = ShiftUp + 1
                Loop
                CalBuffer(AddressArray(ChangeCount)) = DataArray(ChangeCount)
                FileLength = FileLength + 1


            ElseIf FunctionArray(ChangeCount) = "d" Then
                ShiftDown = 0
                ' Example: FileLength 10, address 8 copies 9→8 and 10→9. The old byte at 10 stays
                ' in the buffer but lies past the new FileLength.
                Do Until ShiftDown = FileLength - AddressArray(ChangeCount)

                    CalBuffer(AddressArray(ChangeCount) + ShiftDown) = CalBuffer(AddressArray(ChangeCount) + ShiftDown + 1)
                    ShiftDown = ShiftDown + 1
                Loop
                FileLength = FileLength - 1


            ElseIf FunctionArray(ChangeCount) = "r" Then

                ' Replace leaves FileLength unchanged. Function codes other than i, d and r are
                ' skipped.
                CalBuffer(AddressArray(ChangeCount)) = DataArray(ChangeCount)

            End If

            ChangeCount = ChangeCount + 1

        Loop

    End Sub

End Class
