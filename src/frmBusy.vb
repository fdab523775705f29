''' <summary>
''' On load, places this form 100 pixels right of and below frmALDLEditor.
''' </summary>
Public Class frmBusy

    Private Sub frmBusy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Left = frmALDLEditor.Left + 100
        Me.Top = frmALDLEditor.Top + 100

    End Sub
End Class
