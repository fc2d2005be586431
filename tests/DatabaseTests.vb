Imports System.IO

' "Verbindung testen" and "Übernehmen" against the MariaDB that the test command starts.
Public Class DatabaseTests

    <Fact>
    Public Sub TestConnectionLogsSuccessAndShowsTheServerVersion()
        Using frm As frmMain = OpenWindow()
            frm.butVerbindungTesten.PerformClick()
            Assert.Contains("Datenbank-Verbindung erfolgreich hergestellt.", frm.txtLog.Text)
            ' The version label must be exactly three dot-separated numbers and nothing else.
            Assert.Matches("^\d+\.\d+\.\d+$", frm.lblMySQLVersionValue.Text)
            Assert.False(frm.lblMySQLNotSupported.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TestConnectionWithoutDatabaseLogsIncompleteData()
        ' OpenWindow writes an empty Database= into SYNC.ini; Equal rather than Contains means
        ' nothing else may have been logged.
        Using frm As frmMain = OpenWindow(sDatabase:="")
            frm.butVerbindungTesten.PerformClick()
            Assert.Equal("Verbindungsdaten unvollständig.", frm.txtLog.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TestConnectionLogsTheErrorOfAWrongServerOrDatabase()
        Using frm As frmMain = OpenWindow()
            ' Port 1 makes the server connection fail before any database is chosen.
            frm.txtPort.Text = "1"
            frm.butVerbindungTesten.PerformClick()
            Assert.Contains("Verbindung zum Server konnte nicht hergestellt werden:", frm.txtLog.Text)
            Assert.DoesNotContain("erfolgreich", frm.txtLog.Text)

            ' With the port cleared and a missing database named, the expected text is the one
            ' cDatabase.Init logs when ChangeDatabase fails, quoting the name.
            frm.txtPort.Text = ""
            frm.txtDatenbank.Text = "gibt_es_nicht"
            frm.butVerbindungTesten.PerformClick()
            Assert.Contains("'gibt_es_nicht' konnte nicht hergestellt werden:", frm.txtLog.Text)
            Assert.DoesNotContain("erfolgreich", frm.txtLog.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UebernehmenWritesSyncIniAfterAChange()
        Using frm As frmMain = OpenWindow(sServer:="localhost")
            ' The window starts from Server=localhost, so the new server and port are a change
            ' that must be written to SYNC.ini.
            frm.txtServer.Text = "127.0.0.1"
            frm.txtPort.Text = "3306"
            frm.butUebernehmen.PerformClick()
            Assert.EndsWith("Einstellungen wurden übernommen.", frm.txtLog.Text)
            Assert.Contains("Server=127.0.0.1", File.ReadAllLines(IniFile()))
            Assert.Contains("Port=3306", File.ReadAllLines(IniFile()))
        End Using
    End Sub

End Class
