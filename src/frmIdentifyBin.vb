Public Class frmIdentifyBin

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmIdentifyBin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close path, not just OK, so the main form disabled in Load is re-enabled.
        frmMain.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the dialog from a bin file: its name and size, and for a 131072-byte flash image the
    ''' fields the flash identify path reads at the same addresses. What the file does not give
    ''' stays "Unknown".
    ''' </summary>
    Public Sub IdentifyBin(ByVal FileName As String)
        Dim Bin() As Byte = System.IO.File.ReadAllBytes(FileName)
        lblFileName.Text = System.IO.Path.GetFileName(FileName)
        lblSize.Text = Bin.Length & " Bytes"
        If Bin.Length = 131072 Then
            lblBCC.Text = System.Text.Encoding.Default.GetString(Bin, &HE04, 4)
            lblVariant.Text = System.Text.Encoding.Default.GetString(Bin, PCMCalValidate, 6)
            lblProgramID.Text = System.Text.Encoding.Default.GetString(Bin, PCMTypeAddress, 10)
            If FlashPCMName(lblProgramID.Text) <> "" Then lblVehicle.Text = FlashPCMName(lblProgramID.Text)
            DetailsBoxUpdate("Yellow", "Identified " & lblFileName.Text & ": " & lblProgramID.Text & ", " & lblVehicle.Text)
        Else
            DetailsBoxUpdate("Yellow", lblFileName.Text & " Is Not A 128k Flash Bin")
        End If
    End Sub

    Private Sub frmIdentifyBin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmMain.Enabled = False
    End Sub
End Class
