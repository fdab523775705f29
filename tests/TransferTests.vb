''' <summary>The main window's read and write jobs and the ALDL editor, against the stand-in.</summary>
Public Class TransferTests

    ''' <summary>
    ''' Returns Count bytes from Start by way of LINQ Skip and Take; near the end of Data it returns
    ''' fewer bytes, so a comparison against a full slice then fails on length.
    ''' </summary>
    Private Shared Function Slice(ByVal Data() As Byte, ByVal Start As Integer, ByVal Count As Integer) As Byte()
        Return Data.Skip(Start).Take(Count).ToArray()
    End Function

    ''' <summary>
    ''' Builds a 64 KB (&amp;H10000) image and has Images.Put write at &amp;HFF80, which is 128
    ''' bytes (&amp;H80) before its end.
    ''' </summary>
    Private Shared Function OSE11P() As Byte()
        Dim Image() As Byte = Images.Filler(&H10000)
        Images.Put(Image, &HFF80, "OSE11Pro Cal ", 1, 0, 4)
        Return Image
    End Function

    <Fact>
    Public Sub GetBinSavesTheImageWithTheRegistersClearedWhenAsked()
        Dim Image() As Byte = OSE11P()
        Using Ecm As New StandIn(Image, "--echo")
            Dim Saved As String = Ecm.Folder & "/read.bin"
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       ' Answers are used in the order dialogs appear: Yes goes to the first
                       ' dialog the read raises and the path to the second, the file dialog.
                       UI.Answer(DialogResult.Yes, Saved)
                       Main.btnGetBin.PerformClick()
                       ' These checks run straight after PerformClick returns, so they rely on the
                       ' read having finished inside the click.
                       Assert.Equal("Read Bin Complete", Main.lblStatus.Text)
                       Assert.True(Main.btnGetBin.Enabled)
                       Assert.False(Main.btnCancel.Enabled)
                   End Sub)
            Dim Read() As Byte = File.ReadAllBytes(Saved)
            ' Offsets 0 to &H8FF (&H900 bytes) must read back as &HFF; the other &HF700 bytes, up
            ' to &H10000, must equal the image.
            Assert.True(Slice(Read, 0, &H900).All(Function(b) b = &HFF))
            Assert.Equal(Slice(Image, &H900, &HF700), Slice(Read, &H900, &HF700))
        End Using
    End Sub

    <Fact>
    Public Sub GetCalSavesTheCalPaddedToTheBinSize()
        Dim Image() As Byte = Images.OSE12P()
        Using Ecm As New StandIn(Image, "--base", "8000", "--echo")
            Dim Saved As String = Ecm.Folder & "/read.cal"
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       UI.Answer(Saved)
                       Main.btnGetCal.PerformClick()
                   End Sub)
            Dim Read() As Byte = File.ReadAllBytes(Saved)
            ' &H1B00 bytes of cal plus &H6500 bytes of &HFF padding give &H8000 bytes, the bin
            ' size this test expects with the default settings.
            Assert.Equal(&H8000, Read.Length)
            Assert.Equal(Slice(Image, 0, &H1B00), Slice(Read, 0, &H1B00))
            Assert.True(Slice(Read, &H1B00, &H6500).All(Function(b) b = &HFF))
        End Using
    End Sub

    <Theory>
    <InlineData("RAM", 0, &H8FF)>
    <InlineData("EEPROM", &HE00, &HFFF)>
    Public Sub GetRAMAndEEPROMSaveTheirRanges(ByVal What As String, ByVal First As Integer, ByVal Last As Integer)
        Dim Image() As Byte = OSE11P()
        Using Ecm As New StandIn(Image, "--echo")
            Dim Saved As String = Ecm.Folder & "/read." & What
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       UI.Answer(Saved)
                       ' What picks the button, and the InlineData bounds pick the range: RAM 0 to
                       ' &H8FF gives &H900 bytes, EEPROM &HE00 to &HFFF gives &H200 bytes.
                       If What = "RAM" Then Main.btnGetRAM.PerformClick() Else Main.btnGetEEPROM.PerformClick()
                   End Sub)
            Assert.Equal(Slice(Image, First, Last - First + 1), File.ReadAllBytes(Saved))
        End Using
    End Sub

    <Fact>
    Public Sub WriteBinLeavesTheStandInHoldingTheFile()
        Dim Bin() As Byte = Images.OSE12P()
        ' Two bytes are changed so the written file differs from the image the StandIn starts
        ' with, and the final check shows the write took effect.
        Bin(&H100) = &HA5
        Bin(&H7000) = &H5A
        ' The edits break the bin's checksum. It is fixed here so the write does not stop at the
        ' mismatch prompt that ValidationRefusalsWriteNothing shows.
        Images.FixCheckSum(Bin, &H8000, &HA000, &H8006)
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo")
            File.WriteAllBytes(Ecm.Folder & "/new.bin", Bin)
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       UI.Answer(Ecm.Folder & "/new.bin")
                       Main.btnWriteBin.PerformClick()
                       Assert.Equal("Write Bin Complete", Main.lblStatus.Text)
                   End Sub)
            Assert.Equal(Bin, File.ReadAllBytes(Ecm.SavedImage))
        End Using
    End Sub

    <Fact>
    Public Sub WriteCalPutsTheCalIntoTheCalRange()
        Dim Image() As Byte = Images.OSE12P()
        Dim Cal() As Byte = Slice(Image, 0, &H1B00)
        ' Xor &HFF flips every bit of the byte, so it is certain to differ from the original.
        Cal(&H200) = Cal(&H200) Xor &HFF
        Using Ecm As New StandIn(Image, "--base", "8000", "--echo")
            File.WriteAllBytes(Ecm.Folder & "/new.cal", Cal)
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       UI.Answer(Ecm.Folder & "/new.cal")
                       Main.btnWriteCal.PerformClick()
                   End Sub)
            Dim Held() As Byte = File.ReadAllBytes(Ecm.SavedImage)
            Assert.Equal(Cal, Slice(Held, 0, &H1B00))
            ' Everything past the &H1B00-byte cal, up to &H8000, must be left as the StandIn first
            ' held it.
            Assert.Equal(Slice(Image, &H1B00, &H6500), Slice(Held, &H1B00, &H6500))
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsAReadPartWayAndGivesTheButtonsBack()
        Using Ecm As New StandIn(Images.OSE12P(), "--base", "8000", "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       ' The timer fires on the windows' thread, so the cancel can only land if
                       ' the read keeps handling messages while it runs.
                       UI.After(300, Sub() Main.btnCancel.PerformClick())
                       Main.btnGetBin.PerformClick()
                       Assert.Equal("Read Bin Cancelled", Main.lblStatus.Text)
                       ' A value strictly between the ends proves the read stopped part way,
                       ' rather than never starting or finishing.
                       Assert.InRange(Main.pbProgressBar.Value, 1, Main.pbProgressBar.Maximum - 1)
                       Assert.True(Main.btnECMConnect.Enabled)
                       Assert.True(Main.btnGetBin.Enabled)
                       Assert.False(Main.btnCancel.Enabled)
                       ' UI cancels and records any dialog that has no queued answer, so an empty
                       ' list means the cancel raised no unanswered prompt.
                       Assert.Empty(UI.Unexpected)
                       ' The next task is not cancelled.
                       UI.Answer(Ecm.Folder & "/read.cal")
                       Main.btnGetCal.PerformClick()
                       Assert.Equal("Read Cal Complete", Main.lblStatus.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ALDLEditorReadsEditsAndWritesBackTheALDLArea()
        Using Ecm As New StandIn(Images.OSE12PWithALDL(), "--base", "8000", "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       Main.ALDLEditorToolStripMenuItem.PerformClick()
                       Assert.False(Main.Enabled)
                       ' The editor is fetched as the project's default form instance, which the
                       ' menu click is expected to have opened.
                       Dim Editor = WindowsApplication1.My.MyProject.Forms.frmALDLEditor
                       ' A read that fails leaves Write off.
                       Dim Normal As String = Settings.UseHighSpeedRead
                       ' These settings are meant to make the first read fail. HighSpeedReadMode
                       ' stays 3 for the later read as well; only UseHighSpeedRead is put back.
                       Settings.UseHighSpeedRead = "Enabled"
                       Settings.ECMCommTimeout = 20
                       WindowsApplication1.HighSpeedReadMode = 3
                       ' This is queued for the message box the failed read is expected to show.
                       UI.Answer(DialogResult.OK)
                       Editor.btnGetALDL.PerformClick()
                       Assert.False(Editor.btnWriteALDL.Enabled)
                       Settings.UseHighSpeedRead = Normal
                       Editor.btnGetALDL.PerformClick()
                       Assert.Equal(4, Editor.cbbNumOfBytes.SelectedItem)
                       Assert.Equal("MAP", Editor.cbbByte20.SelectedItem)
                       Assert.Equal("ALDL Eng Msg 0", Editor.cbbSchedule3.SelectedItem)
                       ' The edits change the combo box selections, and the two Held checks below
                       ' then look for their bytes.
                       Editor.cbbByte20.SelectedIndex = 4
                       Editor.cbbSchedule3.SelectedIndex = 5
                       Editor.btnWriteALDL.PerformClick()
                       Editor.Close()
                       Assert.True(Main.Enabled)
                   End Sub)
            Dim Held() As Byte = File.ReadAllBytes(Ecm.SavedImage)
            ' With the image based at &H8000, address &H9D4E + 40 is file offset &H1D76 (&H1D4E +
            ' &H28). The next check's &H9B00 + 6 is offset &H1B06.
            Assert.Equal(New Byte() {0, &H8F}, Slice(Held, &H9D4E - &H8000 + 40, 2))
            Assert.Equal(New Byte() {&H9E, &HAB}, Slice(Held, &H9B00 - &H8000 + 6, 2))
        End Using
    End Sub

    <Fact>
    Public Sub ALostBlockIsResent()
        Dim Image() As Byte = Images.OSE12P()
        Using Ecm As New StandIn(Image, "--base", "8000", "--echo", "--drop", "5")
            Dim Saved As String = Ecm.Folder & "/read.cal"
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       Settings.ECMCommTimeout = 20
                       ' With padding off, the saved cal is exactly &H1B00 bytes. That lets the
                       ' whole file be compared with the image slice, where the GetCal test gets
                       ' &H8000 bytes.
                       Settings.PadOutCal = False
                       UI.Answer(Saved)
                       Main.btnGetCal.PerformClick()
                       ' A retry count above zero shows a block was sent again, and the byte
                       ' comparison below shows the result is still complete.
                       Assert.True(CInt(Main.lblECMRetries.Text) > 0)
                   End Sub)
            Assert.Equal(Slice(Image, 0, &H1B00), File.ReadAllBytes(Saved))
        End Using
    End Sub

    <Fact>
    Public Sub HighSpeedReadFallsBackToNormalSpeed()
        Dim Image() As Byte = Images.OSE12P()
        Using Ecm As New StandIn(Image, "--base", "8000", "--echo")
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       Settings.ECMCommTimeout = 20
                       WindowsApplication1.HighSpeedReadMode = 3
                       ' No path is queued, so UI cancels any save dialog these reads raise. Only
                       ' the read path and BinaryRxd are checked.
                       Main.btnGetCal.PerformClick()
                       Assert.Contains("Using Normal Speed", Main.rtbDetails.Text)
                       Assert.True(WindowsApplication1.BinaryRxd)
                       Settings.UseHighSpeedRead = "Enabled"
                       ' HighSpeedReadMode is still 3 and UseHighSpeedRead is now "Enabled", and
                       ' this second read is expected to leave BinaryRxd False.
                       Main.btnGetCal.PerformClick()
                       Assert.False(WindowsApplication1.BinaryRxd)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ValidationRefusalsWriteNothing()
        Dim Image() As Byte = Images.OSE12P()
        Dim Cal() As Byte = Slice(Image, 0, &H1B00)
        ' The cal and the bin are marked at different offsets, &H1AF0 and &H7F80, which are &H90
        ' and &H80 bytes from the end of their images.
        Images.Put(Cal, &H1AF0, "OSE12Pro Cal ", 1, 0, 3)
        Dim Bin() As Byte = Images.OSE12P()
        Images.Put(Bin, &H7F80, "OSE12Pro Cal ", 1, 0, 3)
        ' Flipping the lowest bit of one byte breaks the checksum and leaves the rest of the bin
        ' as it was.
        Bin(&H7000) = Bin(&H7000) Xor 1
        Using Ecm As New StandIn(Image, "--base", "8000", "--echo")
            File.WriteAllBytes(Ecm.Folder & "/other.cal", Cal)
            File.WriteAllBytes(Ecm.Folder & "/badsum.bin", Bin)
            UI.Run(Sub()
                       Dim Main = Ecm.Connect()
                       ' A cal of another version is refused.
                       UI.Answer(Ecm.Folder & "/other.cal", DialogResult.OK)
                       Main.btnWriteCal.PerformClick()
                       Assert.Contains("Does Not Match Connected Device Version", Main.rtbDetails.Text)
                       ' A bin whose checksum is wrong is written only if the user says so.
                       UI.Answer(Ecm.Folder & "/badsum.bin", DialogResult.No)
                       Main.btnWriteBin.PerformClick()
                       Assert.Contains("does not match the stored value", Main.rtbDetails.Text)
                       Assert.Empty(UI.Unexpected)
                   End Sub)
            Assert.False(File.Exists(Ecm.SavedImage))
        End Using
    End Sub

    <Fact>
    Public Sub FlashWriteErasesFirstAndFixesTheCheckSumOfABinOnly()
        Dim Image() As Byte = Images.FlashVY()
        ' The cal is taken from the &H4000 bytes at offset &H4000 of the flash image, so cal
        ' offset &H10 is image offset &H4010.
        Dim Cal() As Byte = Slice(Image, &H4000, &H4000)
        Cal(&H10) = &HFF
        ' Image is copied so it stays unchanged for the comparisons with what the StandIn holds.
        Dim Bin() As Byte = Image.Clone()
        Bin(&H9000) = Bin(&H9000) Xor &H55
        Using Ecm As New StandIn(Image, "--echo", "--locked", "--id", "F7")
            File.WriteAllBytes(Ecm.Folder & "/new.cal", Cal)
            File.WriteAllBytes(Ecm.Folder & "/badsum.bin", Bin)
            UI.Run(Sub()
                       Dim Main = Ecm.Connect("F7")
                       Settings.FlashAutoCSFix = True
                       UI.Answer(Ecm.Folder & "/new.cal")
                       Main.btnWriteCal.PerformClick()
                       Assert.Equal("Write Cal Complete", Main.lblStatus.Text)
                   End Sub)
            Dim Held() As Byte = File.ReadAllBytes(Ecm.SavedImage)
            Assert.Equal(&HFF, Held(&H4010))
            ' The bytes at &H4006 are unchanged even though the cal was edited, so FlashAutoCSFix
            ' did not alter them for a cal write.
            Assert.Equal(Slice(Image, &H4006, 2), Slice(Held, &H4006, 2))
            UI.Run(Sub()
                       UI.Answer(Ecm.Folder & "/badsum.bin", DialogResult.Yes)
                       ' Main was local to the earlier lambda, so the same window is reached again
                       ' through the default form instance. The queued Yes accepts the checksum
                       ' prompt.
                       WindowsApplication1.My.MyProject.Forms.frmMain.btnWriteBin.PerformClick()
                   End Sub)
            ' The expected file is the edited bin with its checksum fixed the same way, which the
            ' write must have done itself.
            Images.FixCheckSum(Bin, 0, &H8000, &H4006)
            Assert.Equal(Bin, File.ReadAllBytes(Ecm.SavedImage))
        End Using
    End Sub
End Class
