Imports System.IO

' Tab "Einstellungen": login with the sample users, the SYNC defaults and the SYNC program's dialogs and closing.
Public Class SettingsTests

    <Fact>
    Public Sub LoginListsValidUsersAndChecksPasswordAndRight()
        Using frm As frmMain = OpenWindow()
            Login(frm, "Mueller", "falsch")
            ' The list is read after a failed login: it holds exactly Mueller and Schmidt, in this
            ' order.
            Assert.Equal({"Mueller", "Schmidt"}, frm.cmbUser.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("PERS"))).ToArray())
            Assert.EndsWith("Passwort ist nicht korrekt.", frm.txtLog.Text)
            Assert.False(frm.cmbKategorie.Visible)

            ' Schmidt's password is right but the right is missing, so the categories stay hidden;
            ' only Mueller with sync passes both checks.
            Login(frm, "Schmidt", "geheim")
            Assert.EndsWith("Keine Berechtigung für Benutzer 'Schmidt'.", frm.txtLog.Text)
            Assert.False(frm.cmbKategorie.Visible)

            Login(frm, "Mueller", "sync")
            Assert.True(frm.cmbKategorie.Visible)
            Assert.Equal({"Kunden", "Lieferanten", "Partner"}, frm.cmbKategorie.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Bezeichnung"))).ToArray())
            ' Project entries show the number, two spaces and the name.
            Assert.Equal("P-100  Neubau Halle", frm.cmbProjekt.GetItemText(frm.cmbProjekt.Items(0)))
        End Using
    End Sub

    <Fact>
    Public Sub SavedDefaultsArePreselectedInANewWindow()
        Using frm As frmMain = OpenWindow()
            Login(frm, "Mueller", "sync")
            ' Every default is set away from what the first window offers, so the second window
            ' can only show them if they were saved.
            frm.cmbKategorie.SelectedIndex = frm.cmbKategorie.FindStringExact("Lieferanten")
            frm.cmbProjekt.SelectedIndex = frm.cmbProjekt.FindStringExact("P-300  Wartung")
            frm.chkMitProjektNummer.Checked = True
            frm.txtZeitdifferenz.Text = "30"
            ' 3 is entered, but SYNC.ini is expected to hold CloseOutlook_DelayTime=5 and the
            ' second window to show 5.
            frm.txtSynchronisierungszeit.Text = "3"
            frm.butUebernehmen.PerformClick()
            Assert.EndsWith("Einstellungen wurden übernommen.", frm.txtLog.Text)
        End Using
        Assert.Contains("CloseOutlook_DelayTime=5", File.ReadAllLines(IniFile()))

        Using frm As frmMain = OpenWindow()
            Login(frm, "Mueller", "sync")
            Assert.Equal("Lieferanten", frm.cmbKategorie.Text)
            Assert.Equal("P-300  Wartung", frm.cmbProjekt.Text)
            Assert.True(frm.chkMitProjektNummer.Checked)
            Assert.Equal("30", frm.txtZeitdifferenz.Text)
            Assert.Equal("5", frm.txtSynchronisierungszeit.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SyncButtonOpensTheSyncDialogWithTheOpenConnection()
        ' The button needs the SYNC program in the program folder; Finally removes it again so
        ' other tests start without it.
        InstallSyncStandIn()
        Try
            Using frm As frmMain = OpenWindow()
                Assert.True(frm.butSynchronisationsModus.Enabled)
                Login(frm, "Mueller", "sync")
                Dim sShown As String = ""
                ' The dialog is modal: a timer in its message loop reads it and closes it.
                Using tmr As New Timer With {.Interval = 500}
                    AddHandler tmr.Tick, Sub()
                                             ' ToArray copies OpenForms first, since closing a
                                             ' dialog inside the loop changes the collection being
                                             ' enumerated.
                                             For Each dlg As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                 If dlg.Text = "Synchronisationsmodus" Then
                                                     sShown = dlg.Controls("lblInfo").Text
                                                     dlg.Close()
                                                 End If
                                             Next
                                         End Sub
                    tmr.Start()
                    frm.butSynchronisationsModus.PerformClick()
                End Using
                ' The dialog must show the database the window handed over and that the connection
                ' was still open after the login.
                Assert.Equal("Datenbank: " & sTestDatabase & vbCrLf & "Verbindung: offen", sShown)
            End Using
        Finally
            RemoveFromProgramFolder()
        End Try
    End Sub

    <Fact>
    Public Sub UebernehmenClosesARunningSyncProgram()
        ' The SYNC program runs under Mono, whose process name starts with mono; CloseProcess with
        ' bOnlyCheck True finds it through its command line.
        Dim sync As Process = StartProcess(RepoPath("src/bin/Debug/net48/selnoTor_SYNC.exe"), NewTempFolder())
        Try
            Assert.True(WaitFor(Function() cFunctions.CloseProcess("selnoTor_SYNC.exe", True)))
            Using frm As frmMain = OpenWindow(sServer:="localhost")
                frm.txtServer.Text = "127.0.0.1"
                frm.butUebernehmen.PerformClick()
                Assert.Contains("SYNC-Status wird beendet...", frm.txtLog.Text)
                Assert.EndsWith("Einstellungen wurden übernommen.", frm.txtLog.Text)
                ' Applying a changed server is expected to log the closing and to have ended the
                ' SYNC process.
                Assert.True(sync.HasExited)
            End Using
        Finally
            ' Kill only what is still running, so a failed assertion leaves no SYNC process
            ' behind.
            If Not sync.HasExited Then sync.Kill()
        End Try
    End Sub

End Class
