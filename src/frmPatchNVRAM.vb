' Loads a 128 KB bin image into memory and runs a chain of checks over it. The chain first
' confirms that a fixed region is zero-filled, then scans for fixed byte patterns to find and
' record addresses used for a Mode 10 patch and checksum handling. The load handler fills
' PatchBuffer and sets BinLoaded, and the patch handler refuses to run until that flag is set. It
' then calls the check functions in order and stops at the first one that returns False. Each
' function reports progress to lblStatus and the details box and keeps its result in a form-level
' field.
Imports System.IO

Public Class frmPatchNVRAM
    Dim BinLoaded As Boolean = False
    ''' <summary>
    ''' Holds the whole bin image. The upper bound of 131072 gives 131073 elements, one more than
    ''' the only accepted file size, and a load fills indices 0 to 131071.
    ''' </summary>
    Dim PatchBuffer(131072) As Byte
    ''' <summary>
    ''' These address fields are filled by the search functions below. They are not reset between
    ''' runs, so a failed search leaves the value from an earlier successful run.
    ''' </summary>
    Dim NumBytesAddress As Integer
    Dim ALDLBufferAddress As Integer
    Dim ResponseAddress As Integer
    Dim Mode10PatchAddress As Integer
    Dim CheckSumStartAddress As Integer
    Dim SkipCalChecksumStuff As Integer
    Private Sub btnLoadBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadBin.Click
        ' Cleared before the dialog opens, so a cancelled or rejected load leaves the form
        ' unloaded even if an earlier file had loaded. PatchBuffer itself is not cleared and keeps
        ' the old image.
        BinLoaded = False


        Dim BinFileSize As Long
        Dim ModeTenFileDialog As New OpenFileDialog()
        Dim BinFileCheckOK As Boolean
        Dim fInfo As IO.FileInfo


        With ModeTenFileDialog
            .Filter = "Bin Files (*.bin)|*.bin"
            .FilterIndex = 1
            .Title = "Open Bin File"
            .CheckFileExists = True
        End With

        If ModeTenFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Call DetailsBoxUpdate("Yellow", "Selected Filename: " & ModeTenFileDialog.FileName)
            lblFileName.Text = System.IO.Path.GetFileName(ModeTenFileDialog.FileName)
            fInfo = New System.IO.FileInfo(ModeTenFileDialog.FileName)
            BinFileSize = fInfo.Length
            Call DetailsBoxUpdate("Yellow", "File Size Is " & BinFileSize & " Bytes")
            ' If the dialog is cancelled, this line is skipped and BinFileCheckOK keeps its
            ' default of False, so the load below is also skipped.
            BinFileCheckOK = False

            ' Only an exact 128 KB file is accepted, which guarantees that every fixed offset the
            ' search functions read lies inside the image.
            If BinFileSize = 131072 Then
                BinFileCheckOK = True
            Else
                Call DetailsBoxUpdate("Yellow", "File Size Is Not Correct, Aborting")
                MsgBox("File Is Not A Valid Size. Only 128k Bins Are Acceptable", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "File Size Error")
                BinFileCheckOK = False
            End If
        Else
            Call DetailsBoxUpdate("Yellow", "No File Selected")
            lblFileName.Text = "No File Loaded"
            lblStatus.Text = "Idle"
        End If

        If BinFileCheckOK Then
            Using BinImage As New BinaryReader(File.Open(ModeTenFileDialog.FileName, FileMode.Open))
                ' Reads the whole file into the start of PatchBuffer, so buffer offsets equal file
                ' offsets.
                BinImage.Read(PatchBuffer, 0, BinFileSize)
            End Using

            BinLoaded = True
        Else
            BinLoaded = False
            lblFileName.Text = "No File Loaded"
            lblStatus.Text = "Idle"
        End If

    End Sub

    Private Sub btnPatchBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPatchBin.Click

        If Not BinLoaded Then
            lblStatus.Text = "No File Loaded"
            Exit Sub
        End If
        ' Each check runs only if the one before it passed. On any failure control drops to the
        ' generic error box, and lblStatus still shows the message from the step that failed. The
        ' searches do not use each other's results, so the order only decides which failure is
        ' reported first.
        If BlankCheck() Then
            If SearchNumBytes() Then
                If SearchALDLBufferAddress() Then
                    If SearchResponseAddress() Then
                        If PatchMode10JSR() Then
                            If PatchCheckSumBytes() Then
                                If PatchCheckSumStart() Then
                                    MsgBox("Everything Checks Out!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pass")
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        MsgBox("Error, Check Status", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")

    End Sub

    Function BlankCheck()
        Dim CounterByte As Integer

        CounterByte = &H8000

        lblStatus.Text = "Checking Blank Space..."
        Call DetailsBoxUpdate("Yellow", "Checking Blank Space")
        ' Checks the 0x52 (82) bytes from 0x8000 through 0x8051. A single nonzero byte fails the
        ' check.
        Do Until CounterByte = &H8052
            If PatchBuffer(CounterByte) = &H0 Then
            Else
                lblStatus.Text = "Blank Space Not Found"
                Call DetailsBoxUpdate("Yellow", "Blank Space Not Found")
                Return False
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Blank Space Ok"
        Call DetailsBoxUpdate("Yellow", "Blank Space Ok")
        Return True
    End Function

    Function SearchNumBytes()
        Dim CounterByte As Integer

        CounterByte = &H5000

        lblStatus.Text = "Searching For RAM Address Of ALDL Bytes Rx'd..."
        Call DetailsBoxUpdate("Yellow", "Searching For RAM Address Of ALDL Bytes Rx'd")
        ' Tries start offsets 0x5000 through 0x7FFF and returns at the first match. The same range
        ' is used by the next three searches.
        Do Until CounterByte = &H8000
            If PatchBuffer(CounterByte) = &H23 And PatchBuffer(CounterByte + 1) = &H2 And PatchBuffer(CounterByte + 2) = &H86 And PatchBuffer(CounterByte + 3) = &H22 And PatchBuffer(CounterByte + 4) = &HB7 Then
                'found it. store it.
                NumBytesAddress = PatchBuffer(CounterByte + 5) * &H100 + PatchBuffer(CounterByte + 6)
                lblStatus.Text = "Found RAM Address Of ALDL Bytes Rx'd."
                Call DetailsBoxUpdate("Yellow", "Found RAM Address Of ALDL Bytes Rx'd: " & Hex(NumBytesAddress))
                Return True
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Unable To Find RAM Address Of ALDL Bytes Rx'd."
        Call DetailsBoxUpdate("Yellow", "Unable To Find RAM Address Of ALDL Bytes Rx'd")
        Return False
    End Function

    Function SearchALDLBufferAddress()
        Dim CounterByte As Integer

        CounterByte = &H5000

        lblStatus.Text = "Searching For RAM Address Of ALDL Buffer..."
        Call DetailsBoxUpdate("Yellow", "Searching For RAM Address Of ALDL Buffer")
        Do Until CounterByte = &H8000
            ' The third pattern byte may be either 0xF5 or 0xF7, and the address is again read
            ' big-endian from offsets 5 and 6.
            If PatchBuffer(CounterByte) = &H0 And PatchBuffer(CounterByte + 1) = &H0 And (PatchBuffer(CounterByte + 2) = &HF5 Or PatchBuffer(CounterByte + 2) = &HF7) And PatchBuffer(CounterByte + 3) = &H40 And PatchBuffer(CounterByte + 4) = &H41 Then
                'found it. store it.
                ALDLBufferAddress = PatchBuffer(CounterByte + 5) * &H100 + PatchBuffer(CounterByte + 6)
                lblStatus.Text = "Found RAM Address Of ALDL Buffer."
                Call DetailsBoxUpdate("Yellow", "Found RAM Address Of ALDL Buffer: " & Hex(ALDLBufferAddress))
                Return True
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Unable To Find RAM Address Of ALDL Buffer."
        Call DetailsBoxUpdate("Yellow", "Unable To Find RAM Address Of ALDL Buffer")
        Return False
    End Function

    Function SearchResponseAddress()
        Dim CounterByte As Integer

        CounterByte = &H5000

        lblStatus.Text = "Searching For Response Address..."
        Call DetailsBoxUpdate("Yellow", "Searching For Response Address")
        Do Until CounterByte = &H8000
            If PatchBuffer(CounterByte) = &H86 And PatchBuffer(CounterByte + 1) = &H88 And PatchBuffer(CounterByte + 2) = &HB7 And PatchBuffer(CounterByte + 3) = &H10 And PatchBuffer(CounterByte + 4) = &H2D And PatchBuffer(CounterByte + 5) = &H20 Then
                'found it. store the next byte address (beginning + 7)
                ResponseAddress = CounterByte + 7
                lblStatus.Text = "Found For Response Address."
                Call DetailsBoxUpdate("Yellow", "Found For Response Address: " & Hex(ResponseAddress))
                Return True
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Unable To Find Response Address."
        Call DetailsBoxUpdate("Yellow", "Unable To Find Response Address")
        Return False
    End Function

    Function PatchMode10JSR()
        Dim CounterByte As Integer

        CounterByte = &H5000

        lblStatus.Text = "Searching For Mode 10 Patch Address..."
        Call DetailsBoxUpdate("Yellow", "Searching For Mode 10 Patch Address")
        Do Until CounterByte = &H8000
            ' Offset 3 is not compared, so any byte is accepted there.
            If PatchBuffer(CounterByte) = &H20 And PatchBuffer(CounterByte + 1) = &H33 And PatchBuffer(CounterByte + 2) = &H14 And PatchBuffer(CounterByte + 4) = &H4 And PatchBuffer(CounterByte + 5) = &H20 And PatchBuffer(CounterByte + 6) = &H2E Then
                'found it. store the next byte address
                Mode10PatchAddress = CounterByte + 2
                lblStatus.Text = "Found Mode 10 Patch Address."
                Call DetailsBoxUpdate("Yellow", "Found Mode 10 Patch Address: " & Hex(Mode10PatchAddress))
                Return True
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Unable To Find Mode 10 Patch Address."
        Call DetailsBoxUpdate("Yellow", "Unable To Find Mode 10 Patch Address")
        Return False
    End Function


    Function PatchCheckSumBytes()
        Dim CounterByte As Integer

        CounterByte = &H5000

        lblStatus.Text = "Searching For CheckSum Patch Address..."
        Call DetailsBoxUpdate("Yellow", "Searching For CheckSum Patch Address")
        ' This search and the next run up to start offset 0xFFFE, well past the 0x8000 limit of
        ' the earlier searches.
        Do Until CounterByte = &HFFFF
            If PatchBuffer(CounterByte) = &HCE And PatchBuffer(CounterByte + 1) = &H90 And PatchBuffer(CounterByte + 2) = &H0 And PatchBuffer(CounterByte + 3) = &H20 And PatchBuffer(CounterByte + 4) = &H5A And PatchBuffer(CounterByte + 5) = &H12 Then
                'found it. store the next byte address
                SkipCalChecksumStuff = CounterByte + 5
                lblStatus.Text = "Found CheckSum Patch Address."
                Call DetailsBoxUpdate("Yellow", "Found CheckSum Patch Address: " & Hex(SkipCalChecksumStuff))
                Return True
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Unable To Find CheckSum Patch Address."
        Call DetailsBoxUpdate("Yellow", "Unable To Find CheckSum Patch Address")
        Return False
    End Function


    Function PatchCheckSumStart()
        Dim CounterByte As Integer

        CounterByte = &H5000

        lblStatus.Text = "Searching For CheckSum Start Address..."
        Call DetailsBoxUpdate("Yellow", "Searching For CheckSum Start Address")
        Do Until CounterByte = &HFFFF
            ' Matches the first three-byte sequence in range, so an earlier accidental occurrence
            ' of these bytes wins. The recorded offset is one past the match start.
            If PatchBuffer(CounterByte) = &HCE And PatchBuffer(CounterByte + 1) = &H20 And PatchBuffer(CounterByte + 2) = &H0 Then
                'found it. store the next byte address
                CheckSumStartAddress = CounterByte + 1
                lblStatus.Text = "Found CheckSum Start Address."
                Call DetailsBoxUpdate("Yellow", "Found CheckSum Start Address: " & Hex(CheckSumStartAddress))
                Return True
            End If
            CounterByte = CounterByte + 1
        Loop
        lblStatus.Text = "Unable To Find CheckSum Start Address."
        Call DetailsBoxUpdate("Yellow", "Unable To Find CheckSum Start Address")
        Return False
    End Function

End Class
