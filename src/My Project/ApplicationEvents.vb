Namespace My

    'An exception that a window's handler does not catch shows its message, and the program and
    'the window stay open, as the windows expect (frmPreferences.OK_Button_Click).
    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MsgBox(e.Exception.Message, MsgBoxStyle.Critical, "Error")
            e.ExitApplication = False
        End Sub
    End Class
End Namespace
