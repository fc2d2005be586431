Imports System.IO
Imports System.Net

' Tab "Update" against the update server stand-in that the test command starts (reached through http_proxy).
Public Class UpdateTests

    <Fact>
    Public Sub SearchFindsTheNewerSyncAndInstallPutsItBesideTheProgram()
        InstallSyncStandIn()
        Try
            Using frm As frmMain = OpenWindow()
                frm.tabMain.SelectedIndex = 2
                frm.butUpdatesSuchen.PerformClick()
                Assert.Equal({"2.0", "2.1"}, {frm.lblVersion_SYNC_Installed.Text, frm.lblVersion_SYNC_Available.Text})
                Assert.Equal("Es ist 1 Update verfügbar.", frm.txtLog.Text)
                Assert.True(File.Exists(cSettings.GetAppDataPath() & "zalviRio.exe"))

                frm.butUpdatesInstallieren.PerformClick()
                Assert.Equal("1 Update erfolgreich installiert.", frm.txtLog.Text)
                Assert.Equal("2.1", frm.lblVersion_SYNC_Installed.Text)
                Assert.True(File.Exists(ProgramFile("selnoTor SYNC Handbuch.pdf")))
                Assert.False(frm.butUpdatesInstallieren.Enabled)
            End Using
        Finally
            RemoveFromProgramFolder()
        End Try
    End Sub

    <Fact>
    Public Sub SearchWithTheServerUnreachableFindsNoUpdate()
        Dim oProxy As IWebProxy = WebRequest.DefaultWebProxy
        ' A loopback port that nothing listens on
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            Using frm As frmMain = OpenWindow()
                frm.tabMain.SelectedIndex = 2
                frm.butUpdatesSuchen.PerformClick()
                Assert.Equal("-", frm.lblVersion_SYNC_Available.Text)
                Assert.Equal("Es sind keine Updates verfügbar.", frm.txtLog.Text)
                Assert.False(frm.butUpdatesInstallieren.Enabled)
            End Using
        Finally
            WebRequest.DefaultWebProxy = oProxy
        End Try
    End Sub

End Class
