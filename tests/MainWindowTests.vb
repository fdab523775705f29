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
End Class
