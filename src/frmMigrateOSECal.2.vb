Imports System.IO

Partial Public Class frmMigrateOSECal
    Inherits System.Windows.Forms.Form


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
