Imports System.Reflection

''' <summary>The file tools, opened from the Tools menu, on made-up cals and bins.</summary>
Public Class FileToolTests
    ''' <summary>
    ''' A new folder named by a GUID, so each test's files are its own and runs never collide.
    ''' </summary>
    Private Shared Function Folder() As String
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "files-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path)
        Return Path
    End Function

    ''' <summary>A 12P cal with four flex pages at 4604 (version 01-00-02): X RPM 1000 to 5000,
    ''' Y TPS 0 to 100 %, pin A3, 128 Hz.</summary>
    Private Shared Function FlexCal(ByVal ParamArray Version() As Byte) As Byte()
        ' 6912 is 0x1B00 bytes. The 13-character header at 0x1AF0 puts the three version bytes at
        ' 0x1AFD to 0x1AFF, the last bytes of the cal.
        Dim Cal() As Byte = Images.Filler(6912)
        Images.Put(Cal, &H1AF0, "OSE12Pro Cal ", Version)
        For Page As Integer = 0 To 3
            ' Pages start at 4604, 4773, 4942 and 5111, 169 bytes apart. Bytes 2 and 3 of a page,
            ' 40 and 200, are the X axis min and max shown as 1000 and 5000 RPM.
            Images.Put(Cal, 4604 + Page * 169, "", 0, &HB2, 40, 200, 0, &HA7, 0, 255, 0, 216, 240, 0, 0)
        Next
        Return Cal
    End Function

    ''' <summary>
    ''' Setting Text alone does not commit an edit; the form acts on Validated, so the protected
    ''' OnValidated is called through reflection as if focus had left the box.
    ''' </summary>
    Private Shared Sub Validate(ByVal Box As Control)
        GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Reads a non-public instance field such as CalBuffer or FileLength. A wrong name makes
    ''' GetField return Nothing, and the GetValue call then throws.
    ''' </summary>
    Private Shared Function Field(ByVal Form As Object, ByVal Name As String) As Object
        Return Form.GetType().GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form)
    End Function

    ''' <summary>
    ''' A 128 KB bin, zero everywhere but six byte runs at 0x5000 to 0x5500 that the NVRAM patch
    ''' check searches for. The theory below flips one byte of one run, or of the zeros at 0x8010,
    ''' to make a single check fail.
    ''' </summary>
    Private Shared Function PatchableBin() As Byte()
        Dim Bin(&H1FFFF) As Byte
        Images.Put(Bin, &H5000, "", &H23, 2, &H86, &H22, &HB7, 1, &H23)
        Images.Put(Bin, &H5100, "", &HF5, &H40, &H41, 2, &H34)
        Images.Put(Bin, &H5200, "", &H86, &H88, &HB7, &H10, &H2D, &H20)
        Images.Put(Bin, &H5300, "", &H20, &H33, &H14, 0, 4, &H20, &H2E)
        Images.Put(Bin, &H5400, "", &HCE, &H90, 0, &H20, &H5A, &H12)
        Images.Put(Bin, &H5500, "", &HCE, &H20, 0)
        Return Bin
    End Function

    <Fact>
    Public Sub FlexEditorEditsPagesSavesTheCalAndRewritesAnXDF()
        Dim Files As String = Folder()
        Dim Cal() As Byte = FlexCal(1, 0, 2)
        File.WriteAllBytes(Files & "/flex.cal", Cal)
        File.WriteAllLines(Files & "/flex.xdf", {"<XDFFORMAT version=""1.50"">", "<XDFTABLE>", "<title>Flexible Lookup Table B</title>",
                                                 "<XDFAXIS id=""x"">", "<units>x</units>", "<LABEL index=""0"" value=""0""/>", "<LABEL index=""8"" value=""0""/>", "</XDFAXIS>",
                                                 "<XDFAXIS id=""y"">", "<units>y</units>", "<LABEL index=""16"" value=""0""/>", "</XDFAXIS>",
                                                 "<XDFAXIS id=""z"">", "<units>DC</units>", "</XDFAXIS>", "</XDFTABLE>"})
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   ' The editor is opened from the menu, as a user would open it.
                   Main.FlexibleLookupEditorToolStripMenuItem.PerformClick()
                   Dim Flex = WindowsApplication1.My.MyProject.Forms.frmFlexLookup
                   UI.Answer(Files & "/flex.cal")
                   Flex.btnLoadCal.PerformClick()
                   ' Page A is loaded first: byte 200 shows as 5000, a factor of 25, and the Y
                   ' byte 255 shows as 100.
                   Assert.Equal("RPM", Flex.cbbXAxisVariable.SelectedItem)
                   Assert.Equal("5000", Flex.txtXAxisMax.Text)
                   Assert.Equal("100", Flex.txtYAxisMax.Text)
                   ' After switching, every edit lands in page B, which starts at 4773.
                   Flex.rdFlexB.PerformClick()
                   Flex.cbbXAxisVariable.SelectedItem = "KPH"
                   Flex.txtXAxisMax.Text = "150"
                   ' Without this the new max stays in the box and never reaches the buffer.
                   Validate(Flex.txtXAxisMax)
                   Flex.chbPinInvert.CheckState = CheckState.Checked
                   Flex.chbActiveDuringRun.CheckState = CheckState.Checked
                   Flex.chbDigitalOnOff.CheckState = CheckState.Checked
                   UI.Answer(Files & "/saved.cal")
                   Flex.btnSaveCal.PerformClick()
                   ' Two answers: the XDF to read, then the name to write it back under.
                   UI.Answer(Files & "/flex.xdf", Files & "/saved.xdf")
                   Flex.btnModXDF.PerformClick()
                   ' An edited axis is not thrown away without asking.
                   Flex.txtXAxisMax.Text = "4000"
                   Validate(Flex.txtXAxisMax)
                   ' Yes answers the discard question, so the form closes and the 4000 edit is
                   ' never saved.
                   UI.Answer(DialogResult.Yes)
                   Flex.Close()
                   Assert.Equal("Discard Changes", UI.Asked.Last())
                   Assert.True(Main.Enabled)
                   Assert.Empty(UI.Unexpected)
               End Sub)
        Dim Saved() As Byte = File.ReadAllBytes(Files & "/saved.cal")
        Dim PageB As Integer = 4604 + 169
        ' Only offsets 1, 3 and 12 of page B (4774, 4776 and 4785) differ, so page A, the other
        ' pages and the rest of page B are left as loaded.
        Assert.Equal(Enumerable.Range(0, 6912).Where(Function(i) Saved(i) <> Cal(i)), {PageB + 1, PageB + 3, PageB + 12})
        ' Byte 1 goes from 0xB2 to 0xDF and byte 12 from 0 to 7 after the variable change and the
        ' three check boxes. KPH 150 is stored as 150, with no factor of 25 as RPM has.
        Assert.Equal(New Byte() {&HDF, 150, 7}, {Saved(PageB + 1), Saved(PageB + 3), Saved(PageB + 12)})
        Dim Xdf As String = File.ReadAllText(Files & "/saved.xdf")
        ' The title is rebuilt from the page and both axis variables; the X axis units become KPH
        ' while the Z units, DC, are kept.
        Assert.Contains("<title>Flex - Flexible Lookup Table B - Duty Cycle vs TPS and KPH</title>", Xdf)
        Assert.Contains("<units>KPH</units>", Xdf)
        Assert.Contains("<units>DC</units>", Xdf)
        ' Label index 8 takes the new X max and index 16 the Y max of 100, both written over the 0
        ' placeholders.
        Assert.Contains("<LABEL index=""8"" value=""150""/>", Xdf)
        Assert.Contains("<LABEL index=""16"" value=""100""/>", Xdf)
    End Sub

    <Fact>
    Public Sub FlexEditorLoadsAn11PCalWithItsOnePage()
        Dim Files As String = Folder()
        ' An 11P cal is 0x8000 bytes with its header at 0x7FF0 and a single flex page at 31492
        ' (0x7B04).
        Dim Cal() As Byte = Images.Filler(&H8000)
        Images.Put(Cal, &H7FF0, "OSE11Pro Cal ", 1, 0, 4)
        Images.Put(Cal, 31492, "", 2, 3, 40, 200, 1, &H99, 0, 255, 0, 216, 240, 0, 0)
        File.WriteAllBytes(Files & "/11p.cal", Cal)
        UI.Run(Sub()
                   UI.NewMainWindow().FlexibleLookupEditorToolStripMenuItem.PerformClick()
                   Dim Flex = WindowsApplication1.My.MyProject.Forms.frmFlexLookup
                   UI.Answer(Files & "/11p.cal")
                   Flex.btnLoadCal.PerformClick()
                   Assert.True(Flex.rdFlexA.Checked)
                   ' With only one page, page A is chosen and page B cannot be picked.
                   Assert.False(Flex.rdFlexB.Enabled)
                   Assert.Equal("RPM", Flex.cbbXAxisVariable.SelectedItem)
                   Assert.Equal("TPS", Flex.cbbYAxisVariable.SelectedItem)
                   Assert.Equal("A4", Flex.lblFlexPinAssign.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FlexEditorRefusesAnUnknownVersionAMinAboveTheMaxAndAMaxPastTheByte()
        Dim Files As String = Folder()
        File.WriteAllBytes(Files & "/new.cal", FlexCal(2, 0, 0))
        File.WriteAllBytes(Files & "/flex.cal", FlexCal(1, 0, 2))
        File.WriteAllBytes(Files & "/none.cal", Images.Filler(6912))
        UI.Run(Sub()
                   UI.NewMainWindow().FlexibleLookupEditorToolStripMenuItem.PerformClick()
                   Dim Flex = WindowsApplication1.My.MyProject.Forms.frmFlexLookup
                   ' Version 02-00-00 is unknown: the file prompt is followed by three messages,
                   ' each closed with OK, and no page is selected afterwards.
                   UI.Answer(Files & "/new.cal", DialogResult.OK, DialogResult.OK, DialogResult.OK)
                   Flex.btnLoadCal.PerformClick()
                   Assert.Equal({"Open OSE File", "Error", "Flex Lookup", "Error"}, UI.Asked)
                   Assert.False(Flex.rdFlexA.Checked)
                   UI.Answer(Files & "/flex.cal", DialogResult.OK)
                   Flex.btnLoadCal.PerformClick()
                   ' Min 6000 is above the max of 5000 and is refused; byte 2 of page A keeps 40.
                   Flex.txtXAxisMin.Text = "6000"
                   Validate(Flex.txtXAxisMin)
                   Assert.Equal(40, CType(Field(Flex, "CalBuffer"), Byte())(4604 + 2))
                   UI.Answer(DialogResult.OK)
                   ' 7000 / 25 = 280 cannot fit in a byte (at most 255 = 6375 RPM), so "Invalid
                   ' Data" is shown and byte 3 keeps 200.
                   Flex.txtXAxisMax.Text = "7000"
                   Validate(Flex.txtXAxisMax)
                   Assert.Equal("Invalid Data", UI.Asked.Last())
                   Assert.Equal(200, CType(Field(Flex, "CalBuffer"), Byte())(4604 + 3))
                   ' With no min, no max is taken.
                   Flex.txtXAxisMin.Text = ""
                   ' 4000 would store 160, yet byte 3 stays 200 because the min box is empty.
                   Flex.txtXAxisMax.Text = "4000"
                   Validate(Flex.txtXAxisMax)
                   Assert.Equal(200, CType(Field(Flex, "CalBuffer"), Byte())(4604 + 3))
                   ' A file that is no cal, or is not there, leaves nothing to save.
                   UI.Answer(Files & "/none.cal", DialogResult.OK)
                   Flex.btnLoadCal.PerformClick()
                   Assert.False(Flex.btnSaveCal.Enabled)
                   ' The missing file draws its own message after the file prompt.
                   UI.Answer(Files & "/missing.cal", DialogResult.OK)
                   Flex.btnLoadCal.PerformClick()
                   Assert.Equal({"OSE File", "Open OSE File", "OSE Cal File"}, UI.Asked.Skip(UI.Asked.Count - 3))
                   Assert.Empty(UI.Unexpected)
               End Sub)
    End Sub

    <Fact>
    Public Sub MigrateSavesTheCalWithTheNewVersionOnly()
        Dim Files As String = Folder()
        ' The first 0x1B00 bytes of the 12P image are a cal of version 01-00-02.
        Dim Cal() As Byte = Images.OSE12P().Take(&H1B00).ToArray()
        File.WriteAllBytes(Files & "/old.cal", Cal)
        UI.Run(Sub()
                   UI.NewMainWindow().MigrateOSECalToolStripMenuItem.PerformClick()
                   Dim Migrate = WindowsApplication1.My.MyProject.Forms.frmMigrateOSECal
                   UI.Answer(Files & "/old.cal")
                   Migrate.btnLoadOSECal.PerformClick()
                   Assert.Equal("01-00-02", Migrate.lblCalVer.Text)
                   Migrate.cbbConvertTo.SelectedItem = "01-01-00"
                   ' OK closes the migrated message, then the name for the saved cal is given.
                   UI.Answer(DialogResult.OK, Files & "/new.cal")
                   Migrate.btnConvertSave.PerformClick()
                   Assert.Empty(UI.Unexpected)
               End Sub)
        Dim Migrated() As Byte = File.ReadAllBytes(Files & "/new.cal")
        Assert.Equal(New Byte() {1, 1, 0}, Migrated.Skip(&H1AFD).Take(3).ToArray())
        ' MigrateOSEBin replaces all three version bytes, but 0x1AFD stays 1, so only 0x1AFE (0 to
        ' 1) and 0x1AFF (2 to 0) differ from the loaded cal.
        Assert.Equal(Enumerable.Range(0, Cal.Length).Where(Function(i) Migrated(i) <> Cal(i)), {&H1AFE, &H1AFF})
    End Sub

    <Fact>
    Public Sub MigratingToTheSameVersionChangesNothingAndSaysSo()
        Dim Files As String = Folder()
        File.WriteAllBytes(Files & "/old.cal", Images.OSE12P().Take(&H1B00).ToArray())
        UI.Run(Sub()
                   UI.NewMainWindow().MigrateOSECalToolStripMenuItem.PerformClick()
                   Dim Migrate = WindowsApplication1.My.MyProject.Forms.frmMigrateOSECal
                   ' The missing file is refused with a message; the second load succeeds.
                   UI.Answer(Files & "/missing.cal", DialogResult.OK, Files & "/old.cal", DialogResult.OK)
                   Migrate.btnLoadOSECal.PerformClick()
                   Migrate.btnLoadOSECal.PerformClick()
                   ' The chosen version equals the loaded one, so MigrateOSEBin returns False
                   ' after its message, and no save dialog opens.
                   Migrate.cbbConvertTo.SelectedItem = "01-00-02"
                   Migrate.btnConvertSave.PerformClick()
                   Assert.Equal({"Open Cal File", "Migrate OSE Cal File", "Open Cal File", "Migrate OSE Cal File"}, UI.Asked)
                   Assert.Empty(UI.Unexpected)
               End Sub)
    End Sub

    <Fact>
    Public Sub ModifyBinInsertsDeletesAndReplacesInOrder()
        UI.Run(Sub()
                   Using Migrate As New WindowsApplication1.frmMigrateOSECal
                       ' The array is fetched by reference, so the form's edits show up in Buffer.
                       Dim Buffer() As Byte = CType(Field(Migrate, "CalBuffer"), Byte())
                       For i As Integer = 0 To 9
                           Buffer(i) = i
                       Next
                       ' FileLength is non-public, so it is set through reflection; ModifyBin
                       ' moves bytes up to this length.
                       Migrate.GetType().GetField("FileLength", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Migrate, 10)
                       ' Insert 0xAA at 2 gives 0,1,AA,2,3,…,9 with length 11; deleting at 5 then
                       ' removes the 4 now there, not the original 5, length 10; replacing at 0
                       ' puts 0xBB over the 0.
                       Migrate.ModifyBin(New Integer() {2, 5, 0}, New Byte() {&HAA, 0, &HBB}, New String() {"i", "d", "r"}, 3)
                       Assert.Equal(10, Field(Migrate, "FileLength"))
                       ' Buffer holds BB,1,AA,2,3,5,6,7,8,9, and FileLength is back to 10.
                       Assert.Equal(New Byte() {&HBB, 1, &HAA, 2, 3, 5, 6, 7, 8, 9}, Buffer.Take(10).ToArray())
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub PatchNVRAMCheckPassesAMadeUpBin()
        Dim Files As String = Folder()
        File.WriteAllBytes(Files & "/nvram.bin", PatchableBin())
        UI.Run(Sub()
                   UI.NewMainWindow().PatchNVRAMToolStripMenuItem.PerformClick()
                   Dim Patch = WindowsApplication1.My.MyProject.Forms.frmPatchNVRAM
                   UI.Answer(Files & "/nvram.bin", DialogResult.OK)
                   Patch.btnLoadBin.PerformClick()
                   Patch.btnPatchBin.PerformClick()
                   Assert.Equal({"Open Bin File", "Pass"}, UI.Asked)
               End Sub)
    End Sub

    <Theory>
    <InlineData(&H8010, "Blank Space Not Found")>
    <InlineData(&H5000, "Unable To Find RAM Address Of ALDL Bytes Rx'd.")>
    <InlineData(&H5100, "Unable To Find RAM Address Of ALDL Buffer.")>
    <InlineData(&H5200, "Unable To Find Response Address.")>
    <InlineData(&H5300, "Unable To Find Mode 10 Patch Address.")>
    <InlineData(&H5400, "Unable To Find CheckSum Patch Address.")>
    <InlineData(&H5500, "Unable To Find CheckSum Start Address.")>
    Public Sub PatchNVRAMCheckReportsTheFirstFailure(ByVal Broken As Integer, ByVal Status As String)
        Dim Files As String = Folder()
        Dim Bin() As Byte = PatchableBin()
        ' Flipping bit 0 breaks exactly one searched run, so the status names that check.
        Bin(Broken) = Bin(Broken) Xor &H1
        File.WriteAllBytes(Files & "/nvram.bin", Bin)
        UI.Run(Sub()
                   UI.NewMainWindow().PatchNVRAMToolStripMenuItem.PerformClick()
                   Dim Patch = WindowsApplication1.My.MyProject.Forms.frmPatchNVRAM
                   UI.Answer(Files & "/nvram.bin", DialogResult.OK)
                   Patch.btnLoadBin.PerformClick()
                   Patch.btnPatchBin.PerformClick()
                   Assert.Equal(Status, Patch.lblStatus.Text)
                   Assert.Equal({"Open Bin File", "Error"}, UI.Asked)
               End Sub)
    End Sub

    <Fact>
    Public Sub PatchNVRAMRefusesABinOfTheWrongSize()
        Dim Files As String = Folder()
        ' 64 KB, half the bin size the patch needs.
        File.WriteAllBytes(Files & "/small.bin", PatchableBin().Take(&H10000).ToArray())
        File.WriteAllBytes(Files & "/nvram.bin", PatchableBin())
        UI.Run(Sub()
                   UI.NewMainWindow().PatchNVRAMToolStripMenuItem.PerformClick()
                   Dim Patch = WindowsApplication1.My.MyProject.Forms.frmPatchNVRAM
                   ' nvram.bin loads; small.bin is refused with a message; the missing file draws
                   ' the dialog's own message before Cancel.
                   UI.Answer(Files & "/nvram.bin", Files & "/small.bin", DialogResult.OK, Files & "/missing.bin", DialogResult.OK, DialogResult.Cancel)
                   Patch.btnLoadBin.PerformClick()
                   Patch.btnLoadBin.PerformClick()
                   Assert.Equal({"Open Bin File", "Open Bin File", "File Size Error"}, UI.Asked)
                   ' The refused load also drops the earlier good bin, so nothing is loaded.
                   Assert.Equal("No File Loaded", Patch.lblFileName.Text)
                   ' The bin loaded before the refused one is not checked.
                   Patch.btnPatchBin.PerformClick()
                   ' With no bin, Patch only sets the status and asks nothing.
                   Assert.Equal("No File Loaded", Patch.lblStatus.Text)
                   Assert.Equal(3, UI.Asked.Count)
                   ' The dialog itself refuses a file that is not there.
                   Patch.btnLoadBin.PerformClick()
                   Assert.Equal({"Open Bin File", "Open", "Open Bin File"}, UI.Asked.Skip(3))
                   Assert.Equal("No File Loaded", Patch.lblFileName.Text)
               End Sub)
    End Sub

    <Theory>
    <InlineData(&H20000, "131072 Bytes", "P1202BXZ01", "VY Flash PCM", "92118B")>
    <InlineData(&H10000, "65536 Bytes", "Unknown", "Unknown", "Unknown")>
    Public Sub IdentifyBinShowsAFlashBinsDetails(ByVal Size As Integer, ByVal Bytes As String, ByVal ProgramID As String, ByVal Vehicle As String, ByVal CodeBase As String)
        Dim Files As String = Folder()
        ' The full 128 KB image shows its program ID, vehicle and code base; cut to 64 KB, all
        ' three read Unknown.
        File.WriteAllBytes(Files & "/factory.bin", Images.FlashVY().Take(Size).ToArray())
        Dim Shown As New List(Of String)
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   ' The check runs while the dialog is open, so it can read the labels and see
                   ' the main window disabled before OK closes it.
                   UI.Answer(Files & "/factory.bin", New Action(Of Form)(Sub(Dialog)
                                                                             Dim Identify = CType(Dialog, WindowsApplication1.frmIdentifyBin)
                                                                             Shown.AddRange({Identify.lblFileName.Text, Identify.lblSize.Text, Identify.lblProgramID.Text, Identify.lblVehicle.Text, Identify.lblVariant.Text})
                                                                             Assert.False(Main.Enabled)
                                                                             Identify.OK_Button.PerformClick()
                                                                         End Sub))
                   Main.IdentifyBinToolStripMenuItem.PerformClick()
                   ' Once the dialog closes, the main window is enabled again.
                   Assert.True(Main.Enabled)
               End Sub)
        Assert.Equal({"factory.bin", Bytes, ProgramID, Vehicle, CodeBase}, Shown)
    End Sub
End Class
