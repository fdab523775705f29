''' <summary>
''' Drives the main window through its menus on the window thread and checks what it shows and what
''' it keeps. A new window must list the user options in its details box, have only Connect enabled
''' and be 460 high. The View menu item switches the height between 460 and 290 and writes the
''' choice to DisplayDetails. The settings test takes a snapshot of every setting with Values. It
''' then restarts through UI.Restart after Preferences or a custom map is accepted unchanged, and
''' requires the same snapshot each time.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub StartListsTheOptionsWithOnlyConnectLive()
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   Assert.Contains("Current User Options....", Main.rtbDetails.Text)
                   Assert.Contains("Device ID: F4", Main.rtbDetails.Text)
                   Assert.True(Main.btnECMConnect.Enabled)
                   Assert.False(Main.btnCancel.Enabled)
                   Assert.False(Main.DataControl.Enabled)
                   Assert.Equal(460, Main.Height)
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewMenuHidesAndShowsTheDetailsAndKeepsTheChoice()
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   Main.ShowDetailedInformationToolStripMenuItem.PerformClick()
                   Assert.Equal(290, Main.Height)
                   Assert.False(WindowsApplication1.My.MySettings.Default.DisplayDetails)
                   Assert.False(Main.ShowDetailedInformationToolStripMenuItem.Checked)
                   Main.ShowDetailedInformationToolStripMenuItem.PerformClick()
                   Assert.Equal(460, Main.Height)
                   Assert.True(WindowsApplication1.My.MySettings.Default.DisplayDetails)
               End Sub)
    End Sub

    Private Shared Function Values() As List(Of String)
        ' Each setting becomes "name=value" and the list is sorted. Two snapshots are therefore
        ' equal exactly when every setting has the same string form, whatever order Properties
        ' yields them in.
        Return Settings.Properties.Cast(Of Configuration.SettingsProperty)().Select(Function(p) p.Name & "=" & CStr(Settings(p.Name))).OrderBy(Function(v) v).ToList()
    End Function

    <Fact>
    Public Sub SettingsAreKeptWhenTheProgramEndsAfterPreferencesOrACustomMap()
        UI.Run(Sub()
                   Dim Main = UI.NewMainWindow()
                   ' Preferences keeps only a port it lists.
                   Main.PreferencesToolStripMenuItem.PerformClick()
                   WindowsApplication1.My.MyProject.Forms.frmPreferences.OK_Button.PerformClick()
                   Main.ShowDetailedInformationToolStripMenuItem.PerformClick()
                   Dim Kept = Values()
                   Main = UI.Restart()
                   ' A height of 290 after the restart shows that hiding the details was saved.
                   Assert.Equal(290, Main.Height)
                   Main.PreferencesToolStripMenuItem.PerformClick()
                   WindowsApplication1.My.MyProject.Forms.frmPreferences.OK_Button.PerformClick()
                   Main = UI.Restart()
                   Assert.Equal(Kept, Values())
                   ' The handler posts the OK click to the custom-map dialog's queue instead of
                   ' clicking at once, so the dialog's values are accepted as they stand.
                   UI.Answer(New Action(Of Form)(Sub(Dialog) Dialog.BeginInvoke(New MethodInvoker(AddressOf CType(Dialog, WindowsApplication1.frmUnkownDetails).OK_Button1.PerformClick))))
                   Main.CustomMemoryMappingToolStripMenuItem.PerformClick()
                   UI.Restart()
                   ' A custom map accepted unchanged must leave every setting as it was.
                   Assert.Equal(Kept, Values())
               End Sub)
    End Sub
End Class
