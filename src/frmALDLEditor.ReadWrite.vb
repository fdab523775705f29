' Runs a form for reading an ALDL calibration from the connected ECM or PCM, editing it through
' combo boxes and writing it back. Load uses the detected device string and firmware version to
' decide whether Get can be used. Write starts disabled and is enabled only after a Get succeeds.
' Get fills ALDLBuffer over ALDLStart..ALDLEnd and populates the editor and scheduler boxes. Write
' copies that same range into WriteBin and sends it.
Partial Public Class frmALDLEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The main form is re-enabled here, so control returns to it however the editor is closed.
    ''' </summary>
    Private Sub frmALDLEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DetailsBoxUpdate("Blue", "Closed ALDL Editor")
        frmMain.Enabled = True
    End Sub

    Private Sub frmALDLEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DetailsBoxUpdate("Blue", "Starting ALDL Editor...")

        ' Any of these four status strings means no usable device, so both transfer buttons are
        ' disabled and the device labels are left unset.
        If DeviceCodeID_str = "Nothing Found" Or DeviceCodeID_str = "Unknown ECM/PCM" Or DeviceCodeID_str = "" Or DeviceCodeID_str = "Nothing Connected" Then
            btnGetALDL.Enabled = False
            btnWriteALDL.Enabled = False
        ElseIf DeviceCodeID_str = "$12 OSE Pro  ECM" Then
            ' OSE12P firmware below 00-00-03 cannot use this function, so both buttons are
            ' disabled.
            If DeviceVersion = "00-00-00" Or DeviceVersion = "00-00-01" Or DeviceVersion = "00-00-02" Then
                btnGetALDL.Enabled = False
                btnWriteALDL.Enabled = False
                MsgBox("This Function Is Only Supported In OSE12P Version 00-00-03 Or Greater", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Version")
            Else
                lblECMDevice.Text = DeviceCodeID_str
                lblECMVersion.Text = DeviceVersion
                ' Get is enabled only when both range bounds are nonzero. Write stays disabled
                ' until a calibration has been received.
                If Not ALDLStart = 0 And Not ALDLEnd = 0 Then
                    btnWriteALDL.Enabled = False
                    btnGetALDL.Enabled = True
                End If
            End If
        ElseIf DeviceCodeID_str = "$11 OSE Pro  PCM" Then
            lblECMDevice.Text = DeviceCodeID_str
            lblECMVersion.Text = DeviceVersion
            If Not ALDLStart = 0 And Not ALDLEnd = 0 Then
                btnWriteALDL.Enabled = False
                btnGetALDL.Enabled = True
            End If
        End If

        EnableEditorComboBoxes(0)

        DisableSchedulerComboBoxes()

        ' DropDownList stops typed entries, so only values from the list can be chosen.
        cbbByte0.Enabled = False
        cbbNumOfBytes.Enabled = False
        cbbNumOfBytes.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

    Private Sub btnGetALDL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetALDL.Click
        ' Both buttons are disabled while a transfer runs, so a second click cannot start an
        ' overlapping one.
        btnGetALDL.Enabled = False
        btnWriteALDL.Enabled = False
        frmBusy.txtTask.Text = "Getting ECM Data"
        frmBusy.Left = Me.Left + 100
        frmBusy.Top = Me.Top + 100
        frmBusy.Show()
        ' If chatter cannot be disabled, no read is attempted and no message is shown. Get and the
        ' busy window are still reset below; Write comes back only with a received calibration.
        If DisableChatter(False) = True Then
            DetailsBoxUpdate("Blue", "Getting ALDL Calibration From ECM...")
            ALDLGetBinData(ALDLStart, ALDLEnd, ALDLBuffer)
            ' Chatter is restored before the result is checked, so it comes back whether or not
            ' the read succeeded.
            If ChatterDisabled Then EnableChatter()
            If BinaryRxd Then
                DetailsBoxUpdate("Yellow", "ALDL Calibration Received")
                DetailsBoxUpdate("Blue", "Reading Data And Populating Options")
                PopulateEditorComboBoxes()
                PopulateSchedulerComboBoxes()
                DetailsBoxUpdate("Blue", "Ready For Editing")
                btnWriteALDL.Enabled = True
                ' The flag is cleared after use, so a later failed read is not taken for success.
                BinaryRxd = False
            Else
                MsgBox("Calibration Not Received, Please Retry", MsgBoxStyle.Critical, "Error")
                DetailsBoxUpdate("Red", "ALDL Calibration Read Fail")
                ' Do this whatever the response if the binary is not received.... 
            End If
        End If
        btnGetALDL.Enabled = True
        frmBusy.Close()
    End Sub

    Private Sub btnWriteALDL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteALDL.Click
        Dim i As Integer

        DetailsBoxUpdate("Yellow", "Writing ALDL Calibration...")
        btnGetALDL.Enabled = False
        btnWriteALDL.Enabled = False
        frmBusy.txtTask.Text = "Writing ECM Data"
        frmBusy.Left = Me.Left + 100
        frmBusy.Top = Me.Top + 100
        frmBusy.Show()
        ' The loop includes both bounds: a range of 0 to 3 copies 4 bytes.
        For i = ALDLStart To (ALDLEnd)
            WriteBin(i) = ALDLBuffer(i)
        Next
        ' The length argument is ALDLEnd less &HB0. For example, an ALDLEnd of &H1FF passes &H14F.
        If WriteCalibration(ALDLStart, (ALDLEnd - &HB0), "ALDL") = True Then
            DetailsBoxUpdate("Yellow", "Calibration Write Success!")
        Else
            MsgBox("ALDL Calibration Write Error, Please Retry", MsgBoxStyle.Critical, "Error")
            DetailsBoxUpdate("Red", "ALDL Calibration Write Error")
            ' Do this whatever the response if the binary is not Write.... 
        End If
        ' Both buttons come back whatever the outcome, so a failed write can be retried with the
        ' same buffer.
        btnGetALDL.Enabled = True
        btnWriteALDL.Enabled = True
        frmBusy.Close()
    End Sub

End Class
