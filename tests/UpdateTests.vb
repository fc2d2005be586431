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
                ' The installed version comes from the SYNC file in the program folder, the
                ' available one from the server; 2.1 is newer than 2.0.
                Assert.Equal({"2.0", "2.1"}, {frm.lblVersion_SYNC_Installed.Text, frm.lblVersion_SYNC_Available.Text})
                Assert.Equal("Es ist 1 Update verfügbar.", frm.txtLog.Text)
                ' The search already downloads the newer file into the AppData folder under the
                ' name zalviRio.exe.
                Assert.True(File.Exists(cSettings.GetAppDataPath() & "zalviRio.exe"))

                ' A copy that fails installs nothing and keeps the download for the next try.
                Using New FileStream(ProgramFile("selnoTor_SYNC.exe"), FileMode.Open, FileAccess.Read, FileShare.None)
                    ' FileShare.None keeps selnoTor_SYNC.exe locked during the click, so copying
                    ' over it fails.
                    frm.butUpdatesInstallieren.PerformClick()
                End Using
                Assert.Equal("Es wurde kein Update installiert.", frm.txtLog.Text)
                ' After the failed copy the download is expected in AppData under the SYNC
                ' program's name, for the next click to install without a new search.
                Assert.True(File.Exists(cSettings.GetAppDataPath() & "selnoTor_SYNC.exe"))

                frm.butUpdatesInstallieren.PerformClick()
                Assert.Equal("1 Update erfolgreich installiert.", frm.txtLog.Text)
                Assert.Equal("2.1", frm.lblVersion_SYNC_Installed.Text)
                ' The install also puts the manual beside the program, and the button is disabled
                ' since nothing newer remains.
                Assert.True(File.Exists(ProgramFile("selnoTor SYNC Handbuch.pdf")))
                Assert.False(frm.butUpdatesInstallieren.Enabled)

                ' Versions are compared part by part: 2.1 is newer than 0.30.
                File.Copy(RepoPath("build/sync030/selnoTor_SYNC.exe"), ProgramFile("selnoTor_SYNC.exe"), True)
                frm.butUpdatesSuchen.PerformClick()
                Assert.Equal({"0.30", "2.1"}, {frm.lblVersion_SYNC_Installed.Text, frm.lblVersion_SYNC_Available.Text})
                Assert.Equal("Es ist 1 Update verfügbar.", frm.txtLog.Text)
            End Using
        Finally
            RemoveFromProgramFolder()
        End Try
    End Sub

    <Fact>
    Public Sub SearchWithoutTheUpdateServerFindsNoUpdate()
        ' The default proxy is saved so Finally can restore it for the tests that use the update
        ' server.
        Dim oProxy As IWebProxy = WebRequest.DefaultWebProxy
        ' A proxy on the network path that answers every request with a program of its own, over plain HTTP
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim body As Byte() = File.ReadAllBytes(RepoPath("stubs/UpdateServer/files/selnoTor_SYNC.exe"))
        Dim server As New Threading.Thread(Sub()
                                               ' Stopping the listener makes AcceptTcpClient throw,
                                               ' and the empty Catch then ends the thread.
                                               Try
                                                   Do
                                                       Using client As Sockets.TcpClient = listener.AcceptTcpClient(), stream As Stream = client.GetStream()
                                                           Dim reader As New StreamReader(stream)
                                                           Do While reader.ReadLine() <> ""
                                                           Loop
                                                           ' Whatever was asked, even a CONNECT, gets 200 and
                                                           ' the file over plain HTTP, never a tunnel.
                                                           Dim header As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & vbCrLf)
                                                           stream.Write(header, 0, header.Length)
                                                           stream.Write(body, 0, body.Length)
                                                       End Using
                                                   Loop
                                               Catch
                                               End Try
                                           End Sub) With {.IsBackground = True}
        ' As a background thread it does not keep the test process alive.
        server.Start()
        Try
            ' A loopback port that nothing listens on, then the proxy that is not the update server
            For Each sProxy As String In {"http://127.0.0.1:9", "http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port}
                ' Each proxy becomes the default before a new window opens, so that window's
                ' search goes through it.
                WebRequest.DefaultWebProxy = New WebProxy(sProxy)
                Using frm As frmMain = OpenWindow()
                    frm.tabMain.SelectedIndex = 2
                    frm.butUpdatesSuchen.PerformClick()
                    ' Both cases must end alike: no available version, install disabled, and no
                    ' download left in AppData.
                    Assert.Equal("-", frm.lblVersion_SYNC_Available.Text)
                    Assert.Equal("Es sind keine Updates verfügbar.", frm.txtLog.Text)
                    Assert.False(frm.butUpdatesInstallieren.Enabled)
                    Assert.False(File.Exists(cSettings.GetAppDataPath() & "zalviRio.exe"))
                End Using
            Next
        Finally
            ' Restoring the proxy and stopping the listener run even if an assertion fails.
            WebRequest.DefaultWebProxy = oProxy
            listener.Stop()
        End Try
    End Sub

End Class
