Imports System.Threading
Imports System.Reflection

Public Class frmMain
    ''' <summary>
    ''' Base address for downloads; SearchUpdates appends each file name directly to it, so every
    ''' file is fetched from this same prefix.
    ''' </summary>
    Private Const sDownloadLink As String = "https://downloads.example/sync/"
    Private Const sCopyright = "© 1997-2016 selnoTor Software GmbH"
    ''' <summary>
    ''' Status texts that the connect, save and close paths write to the log box through Log.
    ''' </summary>
    Private Const sStatusSaveSettings As String = "Einstellungen wurden übernommen."
    Private Const sCloseStatus As String = "SYNC-Status wird beendet..."
    Private Const sStatusConnectToDatabase As String = "Datenbank-Verbindung wird hergestellt..."
    Private Const sStatusConnectedToDatabase As String = "Datenbank-Verbindung erfolgreich hergestellt."
    Private Const sStatusErrorConnectToServer As String = "Verbindung zum Server konnte nicht hergestellt werden:"
    Private Const sStatusErrorConnectToDatabase As String = "Verbindung zur Datenbank konnte nicht hergestellt werden:"
    Private Const sStatusDatenUnvollstaendig As String = "Verbindungsdaten unvollständig."

    ''' <summary>
    ''' Two slots used by index in SearchUpdates and butUpdatesInstallieren: slot 0 is the sync
    ''' executable, whose version is compared, and slot 1 is the manual, which is kept or installed
    ''' according to what happened to slot 0. Both loops run 0 To 1, so slot 0 is always handled
    ''' first.
    ''' </summary>
    Private sFiles(1) As String
    ''' <summary>
    ''' Stays True until frmMain_Load has read the INI and stored the Tag snapshot. While it is
    ''' True, SettingsChanged returns False, so TextChanged events fired by ReadSettings cannot
    ''' enable the apply button before a baseline exists.
    ''' </summary>
    Private bOnLoad As Boolean = True
    ''' <summary>
    ''' Trimmed copies of the three connection fields, refreshed at the start of
    ''' butUebernehmen_Click and Database_Connect.
    ''' </summary>
    Private sServer As String = ""
    Private sPort As String = ""
    Private sDatenbank As String = ""

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        Text = sAppTitle

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#Region "Menüleiste schließen, u.a. beim Shutdown"

    ''' <summary>
    ''' Windows sends this message to each top-level window when the user logs off or the system
    ''' shuts down.
    ''' </summary>
    Const WM_QUERYENDSESSION As Integer = &H11

    ''' <summary>
    ''' Set on the first end-session message, so any later message, including a repeated query, only
    ''' goes to the default handler.
    ''' </summary>
    Private bOnShutdown As Boolean = False

    ''' <summary>
    ''' Watches for the end-session query. On the first one it lets the base class process the
    ''' message, then closes the form, exits the application loop and ends the process with End.
    ''' This keeps a still-open settings window from holding up logoff or shutdown.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If Not (bOnShutdown) Then
            If m.Msg = WM_QUERYENDSESSION Then
                bOnShutdown = True
                ' The default processing runs before the form is torn down, so the message gets
                ' its normal handling before End stops the process.
                MyBase.WndProc(m)
                Me.Close()
                Application.Exit()
                End
            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub

#End Region

#Region "Aufgerufene Methoden bei Sync_Settings.exe und Sync.exe laden, wenn dort Daten aktualisiert werden."

    ''' <summary>
    ''' Startup order matters: log routing and file names are set first, then ReadSettings fills the
    ''' connection fields and takes their snapshot. bOnLoad is cleared only after that, so change
    ''' tracking starts from the loaded values.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The two buttons load the sync executable by reflection when clicked, so they are enabled
        ' only if that file sits next to this application.
        If IO.File.Exists(Application.StartupPath & "\selnoTor_SYNC.exe") Then
            butSynchronisationsModus.Enabled = True
            butAdressfeldZuteilung.Enabled = True
        Else
            butSynchronisationsModus.Enabled = False
            butAdressfeldZuteilung.Enabled = False
        End If

        ' Messages raised through cDatabase's Log event are shown in the same log box as this
        ' form's own messages.
        AddHandler cDatabase.Log, AddressOf Log

        sFiles(0) = "selnoTor_SYNC.exe"
        sFiles(1) = "selnoTor SYNC Handbuch.pdf"
        ReadSettings()
        RefreshInstalledVersionInfo()

        bOnLoad = False
        ' Right after loading, the fields still equal their Tags, so this normally leaves the
        ' apply button disabled.
        butUebernehmen.Enabled = SettingsChanged()

    End Sub

#End Region

#Region "Default-Einstellungen laden"

    ''' <summary>
    ''' Fills the sync settings panel from the INI file and the settingssystem table, where each
    ''' setting is one row looked up by SettingType. A missing row falls back to a default. The
    ''' panel is snapshotted at the end so that only later edits count as changes.
    ''' </summary>
    Private Sub LoadDefaultSettings()
        Dim dt As DataTable
        Dim sDisplayProjekt As String
        Dim sStandardKategorie As String = ""
        Dim sStandardProjekt As String = ""

        Dim sSQL As String = ""

        ' Server-Synchronisierungszeit
        Dim sSynchronisierungszeit As String
        ' GetIniItem takes the key first and the section second; WriteIniItem takes key, value,
        ' then section.
        sSynchronisierungszeit = cSettings.GetIniItem("CloseOutlook_DelayTime", "Server")
        ' An empty value writes the default 5 back to the INI. A value below 5 is only shown as 5
        ' here, for example a stored "3" displays "5"; SaveSettings applies the same minimum when
        ' writing.
        If sSynchronisierungszeit = "" Then
            cSettings.WriteIniItem("CloseOutlook_DelayTime", "5", "Server")
            txtSynchronisierungszeit.Text = "5"
        ElseIf cFunctions.ConvertToLong(sSynchronisierungszeit) < 5 Then
            txtSynchronisierungszeit.Text = "5"
        Else
            txtSynchronisierungszeit.Text = sSynchronisierungszeit
        End If

        ' ValueMember is LfdNr, so SelectedValue, the Tag snapshot and the saved StandardKategorie
        ' value are all the row id, not the label.
        dt = cDatabase.CreateDataTable("SELECT LfdNr, Bezeichnung FROM adrkategorien ORDER BY Bezeichnung")
        cmbKategorie.DataSource = dt
        cmbKategorie.ValueMember = "LfdNr"
        cmbKategorie.DisplayMember = "Bezeichnung"

        sDisplayProjekt = ""
        ' The DisplayProjekt setting only decides the order of project number and name. Both sides
        ' are uppercased so the match ignores case; any other stored value, or none, is handled by
        ' the two branches below.
        dt = cDatabase.CreateDataTable("SELECT SettingType, SettingValue FROM settingssystem WHERE SettingType = 'DisplayProjekt'")
        If dt.Rows.Count = 0 Then
            sDisplayProjekt = "projekte.ProjektNummer & '  ' & projekte.Projekt"
        Else
            sDisplayProjekt = cFunctions.ConvertToString(dt.Rows(0)("SettingValue"))
        End If
        sDisplayProjekt = sDisplayProjekt.ToUpper
        If sDisplayProjekt = "projekte.ProjektNummer & '  ' & projekte.Projekt".ToUpper Then
            ' COALESCE turns a NULL part into an empty string, so a project without a number still
            ' gets a label. Number first gives a label like "1234  Neubau".
            sSQL = "COALESCE(Projektnummer,'') || '  ' || COALESCE(Projekt,'')"
        Else
            sSQL = "COALESCE(Projekt,'') || '  ' || COALESCE(Projektnummer,'')"
        End If
        ' The same expression is the display column and the sort key, so the list is ordered by
        ' the text the user sees.
        dt = cDatabase.CreateDataTable("SELECT LfdNr, " & sSQL & " AS Proj FROM projekte ORDER BY " & sSQL)
        cmbProjekt.DataSource = dt
        cmbProjekt.ValueMember = "LfdNr"
        cmbProjekt.DisplayMember = "Proj"

        ' Standard-Adresskategorie
        dt = cDatabase.CreateDataTable("SELECT SettingType, SettingValue FROM settingssystem WHERE SettingType = 'StandardKategorie'")
        ' A missing row or an empty value selects id 0. Otherwise the stored text goes through
        ' CInt, so it must be numeric.
        If dt.Rows.Count = 0 Then
            cmbKategorie.SelectedValue = 0
        Else
            sStandardKategorie = cFunctions.ConvertToString(dt.Rows(0)("SettingValue"))
            If sStandardKategorie = "" Then
                cmbKategorie.SelectedValue = 0
            Else
                cmbKategorie.SelectedValue = CInt(sStandardKategorie)
            End If
        End If

        ' Standard-Projekt
        dt = cDatabase.CreateDataTable("SELECT SettingType, SettingValue FROM settingssystem WHERE SettingType = 'StandardProjektOutlookSync'")
        If dt.Rows.Count = 0 Then
            cmbProjekt.SelectedValue = 0
        Else
            sStandardProjekt = cFunctions.ConvertToString(dt.Rows(0)("SettingValue"))
            If sStandardProjekt = "" Then
                cmbProjekt.SelectedValue = 0
            Else
                cmbProjekt.SelectedValue = CInt(sStandardProjekt)
            End If
        End If

        ' Projekt-Nummer verwenden?
        dt = cDatabase.CreateDataTable("SELECT SettingType, SettingValue FROM settingssystem WHERE SettingType = 'UseProjektNummerInOutlookSync'")
        ' With no row the checkbox keeps its current state; ShowSettings(False) resets it to
        ' False.
        If dt.Rows.Count > 0 Then
            chkMitProjektNummer.Checked = cFunctions.ConvertToBoolean(dt.Rows(0)("SettingValue"))
        End If

        ' Zeitdifferenz
        dt = cDatabase.CreateDataTable("SELECT SettingType, SettingValue FROM settingssystem WHERE SettingType = 'DiffSecOutlookSync'")
        ' With no stored row the time difference defaults to 15.
        If dt.Rows.Count > 0 Then
            txtZeitdifferenz.Text = cFunctions.ConvertToLong(dt.Rows(0)("SettingValue"))
        Else
            txtZeitdifferenz.Text = "15"
        End If

        ' Snapshot only, without the connection fields, so connection edits that are still pending
        ' keep counting as changes.
        SetSettingsTemp()

        butUebernehmen.Enabled = SettingsChanged()

        ' The handlers are attached after the values and Tags are set, so filling the combos above
        ' does not recompute the apply button against a snapshot that does not exist yet.
        AddHandler cmbKategorie.SelectedIndexChanged, AddressOf cmb_SelectedIndexChanged
        AddHandler cmbProjekt.SelectedIndexChanged, AddressOf cmb_SelectedIndexChanged
        AddHandler chkMitProjektNummer.CheckedChanged, AddressOf chk_CheckedChanged

    End Sub

#End Region

#Region "Abfrage zu Versionsinformationen"

    ''' <summary>
    ''' Shows the installed sync executable's product version as "major.minor". For example, product
    ''' version 4.2.x shows "4.2", so build and revision never take part in the Version comparisons
    ''' in SearchUpdates and UpdatesAvailable. If the file is missing or cannot be read, the label
    ''' keeps its previous text.
    ''' </summary>
    Private Sub RefreshInstalledVersionInfo()

        Try
            If IO.File.Exists(Application.StartupPath & "\selnoTor_SYNC.exe") Then
                Dim fi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\selnoTor_SYNC.exe")
                lblVersion_SYNC_Installed.Text = fi.ProductMajorPart & "." & fi.ProductMinorPart
            End If
        Catch
        End Try

    End Sub

#End Region

#Region "Windows-Registrierungsdaten lesen und schreiben"

    ' Server-Verbindungsdaten aus SYNC.ini lesen
    Private Sub ReadSettings()
        ' The file name is appended to the AppData path with no separator inserted.
        Dim sINI_File As String = cSettings.GetAppDataPath() & "SYNC.ini"

        If IO.File.Exists(sINI_File) Then
            ' Pfad der ini-Datei in Public Variable speichern, Aufruf über cSettings.sINI_File
            cSettings.sINI_File = sINI_File

            txtServer.Text = cSettings.GetIniItem("Server", "Server")
            txtPort.Text = cSettings.GetIniItem("Port", "Server")
            txtDatenbank.Text = cSettings.GetIniItem("Database", "Server")

            ' Takes the baseline for all fields, including the connection fields, which only this
            ' call and the save path set.
            SetSettingsTemp(True)
        End If

        ' Typically a first start with no INI file, where the user has to enter the server first.
        If txtServer.Text = "" Then
            ' Focus auf Server-Feld setzen
            txtServer.Focus()
        End If

    End Sub

    ' Server-Verbindungsdaten in SYNC.ini schreiben
    Private Function SaveSettings() As Boolean
        ' Writes the connection data to the INI file. The sync tab values go to the INI and the
        ' database only when the settings panel is shown. Returns False on an INI write error or a
        ' database error, and True otherwise.
        Me.Cursor = Cursors.WaitCursor

        Dim sINI_File As String = cSettings.GetAppDataPath() & "SYNC.ini"
        Dim dt As DataTable
        cSettings.sINI_File = sINI_File
        ' The error flag is cleared before the writes and checked after them, so only failures
        ' from these writes count.
        cSettings.bError = False

        ' Daten in SYNC.ini schreiben
        cSettings.WriteIniItem("Server", txtServer.Text, "Server")
        cSettings.WriteIniItem("Port", txtPort.Text, "Server")
        cSettings.WriteIniItem("Database", txtDatenbank.Text, "Server")
        ' lblAdressKategorie is visible only after ShowSettings(True), that is after a successful
        ' login. Its visibility is used as the sign that the sync tab values are loaded and may be
        ' saved.
        If lblAdressKategorie.Visible Then
            ' The same minimum of 5 as in LoadDefaultSettings: an entry of "2" is stored as "5".
            If cFunctions.ConvertToLong(txtSynchronisierungszeit.Text) < 5 Then
                cSettings.WriteIniItem("CloseOutlook_DelayTime", "5", "Server")
            Else
                cSettings.WriteIniItem("CloseOutlook_DelayTime", txtSynchronisierungszeit.Text, "Server")
            End If
        End If

        If cSettings.bError Then
            Log("Fehler beim Speichern der Einstellungen.")
            Return False
        Else
            ' Without a login, saving ends after the INI file.
            If Not (lblAdressKategorie.Visible) Then
                cursor = Cursors.Default
                Return True
            End If
        End If

        Try
            ' Each database setting is written as an upsert: check whether a row with this
            ' SettingType exists, then INSERT or UPDATE. This keeps one row per SettingType.
            ' Backslashes and single quotes in the value are doubled so they stay literal
            ' characters inside the quoted SQL string.
            dt = cDatabase.CreateDataTable("SELECT SettingType FROM settingssystem WHERE SettingType = 'StandardKategorie'")
            If dt.Rows.Count = 0 Then
                cDatabase.ExecuteQuery("INSERT INTO settingssystem (SettingType, SettingValue) " &
                           "VALUES ('StandardKategorie', '" & Replace(Replace(cFunctions.ConvertToString(cmbKategorie.SelectedValue), "\", "\\"), "'", "''") & "')")
            Else
                cDatabase.ExecuteQuery("UPDATE settingssystem SET SettingValue = '" & Replace(Replace(cFunctions.ConvertToString(cmbKategorie.SelectedValue), "\", "\\"), "'", "''") &
                           "' WHERE SettingType = 'StandardKategorie'")
            End If

            dt = cDatabase.CreateDataTable("SELECT SettingType FROM settingssystem WHERE SettingType = 'StandardProjektOutlookSync'")
            If dt.Rows.Count = 0 Then
                cDatabase.ExecuteQuery("INSERT INTO settingssystem (SettingType, SettingValue) " &
                           "VALUES ('StandardProjektOutlookSync', '" & Replace(Replace(cFunctions.ConvertToString(cmbProjekt.SelectedValue), "\", "\\"), "'", "''") & "')")
            Else
                cDatabase.ExecuteQuery("UPDATE settingssystem SET SettingValue = '" & Replace(Replace(cFunctions.ConvertToString(cmbProjekt.SelectedValue), "\", "\\"), "'", "''") &
                           "' WHERE SettingType = 'StandardProjektOutlookSync'")
            End If

            ' The Boolean is turned into text by string concatenation; LoadDefaultSettings reads
            ' it back with ConvertToBoolean.
            dt = cDatabase.CreateDataTable("SELECT SettingType FROM settingssystem WHERE SettingType = 'UseProjektNummerInOutlookSync'")
            If dt.Rows.Count = 0 Then
                cDatabase.ExecuteQuery("INSERT INTO settingssystem (SettingType, SettingValue) " &
                           "VALUES ('UseProjektNummerInOutlookSync', '" & cFunctions.ConvertToBoolean(chkMitProjektNummer.Checked) & "')")
            Else
                cDatabase.ExecuteQuery("UPDATE settingssystem SET SettingValue = '" & cFunctions.ConvertToBoolean(chkMitProjektNummer.Checked) &
                           "' WHERE SettingType = 'UseProjektNummerInOutlookSync'")
            End If

            ' Stored as the ConvertToLong value of the text, which LoadDefaultSettings converts
            ' again when it reads it.
            dt = cDatabase.CreateDataTable("SELECT SettingType FROM settingssystem WHERE SettingType = 'DiffSecOutlookSync'")
            If dt.Rows.Count = 0 Then
                cDatabase.ExecuteQuery("INSERT INTO settingssystem (SettingType, SettingValue) " &
                           "VALUES ('DiffSecOutlookSync', '" & cFunctions.ConvertToLong(txtZeitdifferenz.Text) & "')")
            Else
                cDatabase.ExecuteQuery("UPDATE settingssystem SET SettingValue = '" & cFunctions.ConvertToLong(txtZeitdifferenz.Text) &
                           "' WHERE SettingType = 'DiffSecOutlookSync'")
            End If
        Catch e As Exception
            cursor = Cursors.Default

            Log("Fehler beim Speichern der Einstellungen: " & e.Message)
            Return False
        End Try

        cursor = Cursors.Default
        Return True

    End Function

    ''' <summary>
    ''' Stores each control's current value in its Tag as the baseline for SettingsChanged. The
    ''' connection fields are included only on request, so reloading the sync panel does not hide
    ''' pending connection edits.
    ''' </summary>
    Private Sub SetSettingsTemp(Optional bWithRegistrySettings As Boolean = False)

        If bWithRegistrySettings Then
            txtServer.Tag = txtServer.Text
            txtPort.Tag = txtPort.Text
            txtDatenbank.Tag = txtDatenbank.Text
        End If
        ' The combos store their SelectedValue ids and the checkbox stores its boxed Checked
        ' value, matching what SettingsChanged compares against.
        cmbKategorie.Tag = cmbKategorie.SelectedValue
        cmbProjekt.Tag = cmbProjekt.SelectedValue
        chkMitProjektNummer.Tag = chkMitProjektNummer.Checked
        txtSynchronisierungszeit.Tag = txtSynchronisierungszeit.Text
        txtZeitdifferenz.Tag = txtZeitdifferenz.Text

    End Sub

#End Region

    ''' <summary>
    ''' Closes without saving; unsaved edits are lost.
    ''' </summary>
    Private Sub butAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbrechen.Click
        Close()
    End Sub

    ''' <summary>
    ''' Apply path: check that the required fields are filled, and if anything changed, reconnect
    ''' with the new data. Only when the connection works are the settings saved, the baseline
    ''' renewed and running sync instances closed. Every failure path enables the button again so
    ''' the user can retry. On success it stays disabled, because the fields now equal their Tags.
    ''' </summary>
    Private Sub butUebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUebernehmen.Click
        Me.Cursor = Cursors.WaitCursor	' Mauszeiger auf Bearbeitung

        ' Moving the focus fires Validating on the text box being left, which trims its text. The
        ' resulting TextChanged may enable the button again, so it is disabled on the next line.
        butAbbrechen.Focus()
        butUebernehmen.Enabled = False

        sServer = txtServer.Text.Trim
        sPort = txtPort.Text.Trim
        sDatenbank = txtDatenbank.Text.Trim

        ' Server and database are required; an empty port later becomes 3306 in Database_Connect.
        If sServer = "" Or sDatenbank = "" Then
            Me.Cursor = Cursors.Default
            txtLog.Text = ""
            Log(sStatusDatenUnvollstaendig)

            butUebernehmen.Enabled = True

            Exit Sub
        End If

        Dim sConnectionString As String = ""
        Dim bConnectionStringChanged As Boolean = False
        Dim bDatabaseChanged As Boolean = False
        Dim bSaveSettingsOK As Boolean = False

        ' Änderung bei Server-Verbindungsdaten prüfen und ggf. Datenbank-Connection und Tabellenbeziehungen im Memory neu laden.
        ' Ref bConnectionStringChanged
        bConnectionStringChanged = SettingsChanged()

        If bConnectionStringChanged Then

            EnableControls(False)

            If Database_Connect(False) = True Then
                ' Verbindung zur Datenbank fehlerlos hergestellt.

                ' Server-Connection zur Datenbank hergestellt -> nun Einstellungen in SYNC.ini speichern (wenn OK)
                If SaveSettings() = True Then
                    ' Renews the baseline for all fields, so the button stays off until the next
                    ' edit.
                    SetSettingsTemp(True)
                    ' Einstellungen ok übernommen. Sync schließen
                    CloseSYNC()

                    butAbbrechen.Enabled = True

                    EnableControls(True)

                    Log(sStatusSaveSettings)
                Else
                    ' Save failed after a good connection; controls are unlocked for correction.
                    EnableControls (True)

                    butUebernehmen.Enabled = True
                End If

            Else
                ' Verbindung zur Datenbank konnte nicht hergestellt werden.
                EnableControls(True)

                butUebernehmen.Enabled = True

            End If

        End If

        Me.Cursor = Cursors.Default	' Mauszeiger auf normal

    End Sub

    ''' <summary>
    ''' Compares each control with its Tag snapshot and returns True at the first difference. The
    ''' comparisons use late binding on Object. With bOnlySyncSettings True, only the three
    ''' connection fields are compared; tabMain_SelectedIndexChanged uses this to decide whether to
    ''' reload the panel.
    ''' </summary>
    Private Function SettingsChanged(Optional bOnlySyncSettings As Boolean = False) As Boolean

        ' Testet ob Programmeinstellungen verändert wurden.

        If bOnLoad Then
            Return False
        End If

        If txtServer.Tag <> txtServer.Text Then
            Return True
        End If

        If txtPort.Tag <> txtPort.Text Then
            Return True
        End If

        If txtDatenbank.Tag <> txtDatenbank.Text Then
            Return True
        End If

        If Not(bOnlySyncSettings) Then
            ' After ShowSettings(False) clears the DataSource, SelectedValue is Nothing, so a
            ' differing snapshot shows up as a change here.
            If cmbKategorie.Tag <> cmbKategorie.SelectedValue Then
                Return True
            End If

            If cmbProjekt.Tag <> cmbProjekt.SelectedValue Then
                Return True
            End If

            If chkMitProjektNummer.Tag <> chkMitProjektNummer.Checked Then
                Return True
            End If

            If txtSynchronisierungszeit.Tag <> txtSynchronisierungszeit.Text Then
                Return True
            End If

            If txtZeitdifferenz.Tag <> txtZeitdifferenz.Text Then
                Return True
            End If

        End If

        Return False

    End Function

#Region "Datenbank-Verbindung aufbauen"

    ''' <summary>
    ''' Builds a MySQL connection string from the fields, opens it and hands the connection, the
    ''' database name and the string to cDatabase.Init, which the rest of the form queries through.
    ''' Returns True only if both Open and Init succeed. On success it shows the server version;
    ''' with bTestConnection it also waits one second.
    ''' </summary>
    Private Function Database_Connect(ByVal bTestConnection As Boolean) As Boolean
        ' Datenbank öffnen und testen.
        ' Bei Fehler Abbruch
        Me.Cursor = Cursors.WaitCursor	' Mauszeiger auf Bearbeitung

        ' Declared as Object, so Open is a late-bound call.
        Dim cn As Object = Nothing
        Dim strConn As String
        Dim sUserName As String = "selnoTor"
        Dim sPassword As String = ""

        sPassword = ""

        sServer = txtServer.Text.Trim
        sPort = txtPort.Text.Trim
        sDatenbank = txtDatenbank.Text.Trim

        ' Cleared before connecting, so a failed attempt shows "-" instead of a previous server's
        ' version.
        lblMySQLVersionValue.Text = "-"
        ' Aufruf von Refresh wichtig,
        ' sonst wird die Versions-Nummer erst nachdem eine Verbindung vorhanden ist ausgegeben.
        Me.Refresh()

        ' The same required-field check as the apply button, because the test button and the tab
        ' switch reach this method directly.
        If sServer = "" Or sDatenbank = "" Then
            Me.Cursor = Cursors.Default
            txtLog.Text = ""
            Log(sStatusDatenUnvollstaendig)

            butUebernehmen.Enabled = True

            Return False
        End If

        ' Kennwort aus Code
        sPassword = cFunctions.DCP("ENCRYPTED_DB_PASSWORD_PLACEHOLDER", "DB_PASSWORD_KEY_PLACEHOLDER")

        ' An empty port becomes the standard MySQL port 3306 only in the connection string; the
        ' text box stays empty.
        If sPort = "" Then
            sPort = "3306"
        End If

        ' The database name is not part of the string; it reaches cDatabase.Init as a separate
        ' argument. The password is wrapped in single quotes inside the string.
        strConn = "Server=" & sServer			' Server: 	"localhost"
        strConn = strConn & ";Port=" & sPort	' Port: 	"3306"
        strConn = strConn & ";User ID=" & sUserName ' User: 	"selnoTor"
        strConn = strConn & ";Password='" & sPassword & "'"
        strConn = strConn & ";unicode=true"

        ' Verbindung zu Datenbank-Server aufbauen
        cn = New CoreLab.MySql.MySqlConnection(strConn)

        Try
            ' Memo-Feld ToDoLog mit Versionsinformationen beschreiben
            Me.Cursor = Cursors.WaitCursor
            txtLog.Text = ""
            Log(sStatusConnectToDatabase)

            cn.Open()

            ' Initialize all things
            If Not (cDatabase.Init(cn, sDatenbank, strConn)) Then
                Me.Cursor = Cursors.Default

                Return False
            Else
                ' Ermitteln der MySQL-Version
                GetMySQLVersion()

                If bTestConnection Then
                    ' Only the test button passes True, so only it waits after a successful
                    ' connection.
                    Thread.Sleep(1000)
                End If
            End If

        Catch ex As Exception
            ' Während der Verbindungsherstellung ist ein Fehler aufgetreten.
            If ex.InnerException IsNot Nothing Then
                Log(sStatusErrorConnectToServer & " " & ex.InnerException.Message)
            Else
                Log(sStatusErrorConnectToServer & " " & ex.Message)
            End If

            Me.Cursor = Cursors.Default

            Return False
        End Try

        ' Verbindung zur Datenbank besteht

        Log(sStatusConnectedToDatabase)

        Me.Cursor = Cursors.Default	' Mauszeiger auf normal

        Return True

    End Function

#Region "Ermitteln der MySQL-Version"

    ''' <summary>
    ''' Reads the server version and keeps its leading run of digits and dots, so
    ''' "5.1.26-commercial-log" becomes "5.1.26", and shows it. It marks unsupported: major below 5,
    ''' 5.0, 5.1 below patch 34, and 5.1.49 to 5.1.52. For example "5.1.26" has 26 &lt; 34 and is
    ''' flagged, while "8.0.33" passes every check. The warning label is only ever made visible
    ''' here, never hidden. Any error is swallowed, leaving the version label as Database_Connect
    ''' set it.
    ''' </summary>
    Private Sub GetMySQLVersion()
        Dim sVersion As String = ""
        Dim sVersionNumber As String = ""
        Dim aNumber() As String
        Dim bMySQLVersionValid As Boolean = False
        Dim dt As DataTable

        Try
            dt = cDatabase.CreateDataTable("SELECT Version()")
            If dt.Rows.Count > 0 Then
                sVersion = cFunctions.ConvertToString(dt.Rows(0)(0))
                sVersion = sVersion.Trim

                '"5.1.26-commercial-log" für MySQL 5.1.26

                If Not (sVersion = "") Then
                    ' Stops at the first character that is neither a digit nor a dot.
                    For i = 0 To sVersion.Length - 1
                        If Not (IsNumeric(sVersion.Substring(i, 1)) Or sVersion.Substring(i, 1) = ".") Then
                            Exit For
                        End If
                        sVersionNumber = sVersionNumber & sVersion.Substring(i, 1)
                    Next
                End If

                If Not (sVersionNumber = "") Then
                    aNumber = sVersionNumber.Split("."c)
                    '  MySQL 5.1.49, MySQL 5.1.50, MySQL 5.1.51 und MySQL 5.1.52 werden nicht unterstützt.
                    If aNumber(0) < 5 Then
                        lblMySQLNotSupported.Visible = True
                    ElseIf aNumber(0) = "5" And aNumber(1) < 1 Then
                        lblMySQLNotSupported.Visible = True
                    ElseIf aNumber(0) = "5" And aNumber(1) = "1" And aNumber(2) < 34 Then
                        lblMySQLNotSupported.Visible = True
                    Else
                        Select Case sVersionNumber
                            Case "5.1.49", "5.1.50", "5.1.51", "5.1.52"
                                lblMySQLNotSupported.Visible = True
                        End Select
                    End If

                    lblMySQLVersionValue.Text = sVersionNumber

                End If

            End If

        Catch
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Closes running copies of the sync executable. A call to CloseProcess with True acts as the
    ''' test, and each positive test is followed by a call with False. The loop repeats until the
    ''' test returns False, which covers several open instances. The status line is logged only if
    ''' the first test is positive.
    ''' </summary>
    Private Sub CloseSYNC()
        Me.Cursor = Cursors.WaitCursor	' Mauszeiger auf Bearbeitung

        ' Brings the form to the front and repaints it before the blocking process work.
        Activate()
        Me.Refresh()

        Dim sSyncFile As String = "selnoTor_SYNC.exe"
        Dim sText As String = sCloseStatus

        If cFunctions.CloseProcess(sSyncFile, True) Then

            Log(sText)

            txtLog.Refresh()

            cFunctions.CloseProcess(sSyncFile, False)

            ' Bei mehreren geöffneten Instanzen von SYNC diese nacheinander schliessen
            Do While cFunctions.CloseProcess(sSyncFile, True)
                cFunctions.CloseProcess(sSyncFile, False)
            Loop

        End If

        Me.Cursor = Cursors.Default		' Mauszeiger auf normal

    End Sub

    ''' <summary>
    ''' Starts the sync executable from the startup folder, but only when CloseProcess with True
    ''' returns False and the file exists.
    ''' </summary>
    Private Sub OpenSYNC()
        Dim sSyncFile As String = "selnoTor_SYNC.exe"

        If Not (cFunctions.CloseProcess(sSyncFile, True)) Then
            sSyncFile = Application.StartupPath & "\" & "selnoTor_SYNC.exe"
            If IO.File.Exists(sSyncFile) Then
                System.Diagnostics.Process.Start(sSyncFile)
            End If
        End If

    End Sub

    ' Controls aktivieren/deaktivieren
    Private Sub EnableControls(bEnable As Boolean)

        txtServer.Enabled = bEnable
        txtPort.Enabled = bEnable
        txtDatenbank.Enabled = bEnable

        butUpdatesSuchen.Enabled = bEnable

        If bEnable Then
            If UpdatesAvailable() = 0 Then
                butUpdatesInstallieren.Enabled = False
            Else
                butUpdatesInstallieren.Enabled = True
            End If
        Else
            butUpdatesInstallieren.Enabled = bEnable
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Allows only digits (48 to 57) and backspace (8). A digit is refused once the text minus the
    ''' selected part already has 5 characters. Example: "3306" allows a fifth digit, "33060"
    ''' refuses a sixth, but with two characters of "33060" selected a digit is accepted because it
    ''' replaces them.
    ''' </summary>
    Private Sub txtPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPort.KeyPress
        Dim charNr As Integer = Asc(e.KeyChar)
        Select Case charNr
            Case 48 To 57
                If txtPort.Text.Length - txtPort.SelectionLength > 4 Then
                    e.Handled = True
                End If
            Case 8
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' When the first tab is active, any edit hides and clears the sync panel through
    ''' ShowSettings(False). The user must then log in again, and the panel reloads from the
    ''' possibly changed connection.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged, txtPort.TextChanged, txtDatenbank.TextChanged, txtZeitdifferenz.TextChanged, txtSynchronisierungszeit.TextChanged
        butUebernehmen.Enabled = SettingsChanged()
        If tabMain.SelectedIndex = 0 Then
            ShowSettings(False)
        End If
    End Sub

#Region "Updates"

    ''' <summary>
    ''' Downloads an extra program and both sFiles entries into the AppData folder, where
    ''' butUpdatesInstallieren picks them up later. The downloaded executable is kept only if its
    ''' major.minor is newer than the installed one, and the manual is kept only in that case.
    ''' Download errors are ignored, except that a failed executable sets the available version to
    ''' "-". The result is reported as a count from UpdatesAvailable.
    ''' </summary>
    Private Sub SearchUpdates()
        Dim sFilePath As String, sDatei As String, bNewVersionAvailable As Boolean
        Dim i As Integer, fi As FileVersionInfo

        sFilePath = cSettings.GetAppDataPath()
        If sFilePath = "" Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor	' Mauszeiger auf Bearbeitung

        txtLog.Text = ""
        Log("Updates werden ermittelt...")

        ' zalviRio.exe downloaden
        sDatei = sFilePath & "zalviRio.exe"
        ' The two-argument DownloadFile does not overwrite an existing file, so any old copy is
        ' deleted first.
        Try
            If IO.File.Exists(sDatei) Then
                IO.File.Delete(sDatei)
            End If
        Catch
        End Try
        Try
            My.Computer.Network.DownloadFile(sDownloadLink & "zalviRio.exe", sDatei)
        Catch
        End Try

        ' selnoTor_SYNC.exe und Handbuch selnoTor SYNC Handbuch.pdf downloaden
        For i = 0 To 1
        	sDatei = sFilePath & sFiles(i)
            Try
                If IO.File.Exists(sDatei) Then
                    IO.File.Delete(sDatei)
                End If
            Catch
            End Try
			Try
                My.Computer.Network.DownloadFile(sDownloadLink & sFiles(i), sDatei)
                If IO.file.Exists(sDatei) Then
                    fi = FileVersionInfo.GetVersionInfo(sDatei)
                    Select Case i
                        Case 0
                            ' selnoTor_SYNC.exe
                            lblVersion_SYNC_Available.Text = fi.ProductMajorPart & "." & fi.ProductMinorPart
                            ' Both labels must parse as versions. For example "4.3" against "4.2"
                            ' keeps the file and sets the flag. If the installed label cannot be
                            ' parsed, the constructor throws and the outer Catch sets the
                            ' available label to "-".
                            If New Version(lblVersion_SYNC_Available.Text) <= New Version(lblVersion_SYNC_Installed.Text) Then
                                Try
                                    ' Neue Versionsdatei löschen
                                    IO.File.Delete(sDatei)
                                Catch
                                End Try
                            Else
                                bNewVersionAvailable = True
                            End If
                        Case 1
                            ' Handbuch selnoTor SYNC Handbuch.pdf
                            Try
                                ' Relies on slot 0 having been handled in the earlier pass: the
                                ' manual survives only alongside a newer executable.
                                If Not bNewVersionAvailable Then
                                    ' Neue Versionsdatei löschen
                                    IO.File.Delete(sDatei)
                                End If
                            Catch
                            End Try
                    End Select
                End If

            Catch
                Select Case i
                    Case 0
                        ' selnoTor_SYNC.exe
                        lblVersion_SYNC_Available.Text = "-"
                End Select
            End Try
		Next

        ' Suchvorgang simulieren
        Thread.Sleep(1500)

        txtLog.Text = ""
        txtLog.Refresh()

        ' i is reused here as the update count.
        i = UpdatesAvailable()
        If i = 0 Then
            butUpdatesInstallieren.Enabled = False
            Log("Es sind keine Updates verfügbar.")
        Else
        butUpdatesInstallieren.Enabled = True
            If i = 1 Then
                Log("Es ist 1 Update verfügbar.")
            Else
                Log("Es sind " & i & " Updates verfügbar.")
            End If
        End If

        Me.Refresh()
        Me.Cursor = Cursors.Default	' Mauszeiger auf normal

    End Sub

    ''' <summary>
    ''' Counts at most one update, the sync executable, and only when neither label is "-". Version
    ''' compares numerically, so "4.10" counts as newer than "4.9", which a string comparison would
    ''' not.
    ''' </summary>
    Private Function UpdatesAvailable() As Integer
        Dim i As Integer

        If lblVersion_SYNC_Available.Text <> "-" And lblVersion_SYNC_Installed.Text <> "-" Then
            If New Version(lblVersion_SYNC_Available.Text) > New Version(lblVersion_SYNC_Installed.Text) Then
                i += 1
            End If
        End If

        Return i

    End Function

    Private Sub butUpdatesSuchen_Click(sender As Object, e As EventArgs) Handles butUpdatesSuchen.Click
        ' Nach installierten Versionen suchen
        RefreshInstalledVersionInfo()
        ' Nach Updates suchen
        SearchUpdates()
    End Sub

    ''' <summary>
    ''' Installs the files that SearchUpdates left in AppData. Running sync instances are closed
    ''' first so the executable can be replaced, then files are copied into the startup folder,
    ''' overwriting. The executable is copied only if the available label differs from the installed
    ''' one; the manual is copied whenever present. Only the executable counts as an installed
    ''' update.
    ''' </summary>
    Private Sub butUpdatesInstallieren_Click(sender As Object, e As EventArgs) Handles butUpdatesInstallieren.Click
        Dim sFilePath As String, sDatei_Source As String, sDatei_Dest As String, i As Integer, bSubStatus As Boolean, iCount_SYNC_Updated As Integer

        sFilePath = cSettings.GetAppDataPath()
        If sFilePath = "" Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor	' Mauszeiger auf Bearbeitung

        txtLog.Text = ""
        txtLog.Refresh()

        ' selnoTor_SYNC schliessen
        CloseSYNC()

        ' zuvor geladene Updates im AppData die separat bleiben installieren
        For i = 0 To 1
            bSubStatus = False
        	sDatei_Source = sFilePath & sFiles(i)
        	sDatei_Dest = Application.StartupPath & "\" & sFiles(i)
            Try
                If IO.File.Exists(sDatei_Source) Then
                    Select Case i
                        Case 0
                            ' Nach Updates suchen
                            If Not (lblVersion_SYNC_Available.Text = lblVersion_SYNC_Installed.Text) Then
                                bSubStatus = True
                            End If
                        Case 1
                            bSubStatus = True
                    End Select

                    If bSubStatus Then
                        ' Updates nach Application.StartupPath kopieren
                        Try
                            IO.File.Copy(sDatei_Source, sDatei_Dest, True)
                        Catch ex As Exception
                            Log(ex.Message)
                            ' Skips deleting the source, so a file that failed to copy stays in
                            ' AppData for another attempt.
                            Continue For
                        End Try
                        If i = 0 Then
                            iCount_SYNC_Updated += 1
                        End If
                    End If
                    ' Neue Versionsdatei unter AppData löschen
                    Try
                        ' Removed after a copy and also when the executable was not copied, so
                        ' each AppData file that gets past the copy step is used once.
                        IO.File.Delete(sDatei_Source)
                    Catch
                    End Try
                End If
            Catch ex As Exception
                Log(ex.Message)
            End Try
        Next

        ' Updates erfolgreich installiert (ggf. aktualisierte Version anzeigen)
        RefreshInstalledVersionInfo()

        txtLog.Text = ""
        txtLog.Refresh()

        Select Case iCount_SYNC_Updated
            Case 0
                Log("Es wurde kein Update installiert.")
            Case 1
                Log("1 Update erfolgreich installiert.")
            Case Else
                Log(iCount_SYNC_Updated & " Updates erfolgreich installiert.")
        End Select

        i = UpdatesAvailable()
        If i = 0 Then
            butUpdatesInstallieren.Enabled = False
        Else
            butUpdatesInstallieren.Enabled = True
        End If

        Me.Cursor = Cursors.Default	' Mauszeiger auf normal

    End Sub

#End Region

    ''' <summary>
    ''' The same digit and backspace filter as the port box, shared by two fields, with a limit of 3
    ''' characters: "15" accepts a third digit, and "150" refuses a fourth. sender is read through
    ''' late binding.
    ''' </summary>
    Private Sub txtZeitdifferenz_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtZeitdifferenz.KeyPress , txtSynchronisierungszeit.KeyPress
        Dim charNr As Integer = Asc(e.KeyChar)
        Select Case charNr
            Case 48 To 57
                If sender.Text.Length - sender.SelectionLength > 2 Then
                    e.Handled = True
                End If
            Case 8
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtServer.Validating, txtPort.Validating, txtZeitdifferenz.Validating, txtDatenbank.Validating, txtSynchronisierungszeit.Validating
        ' Trimming on leave changes Text when there was whitespace, which fires TextChanged and
        ' recomputes the apply button. A value that differed from its Tag only by spaces then
        ' counts as unchanged.
        sender.Text = sender.Text.Trim
    End Sub

    ''' <summary>
    ''' Appends one line, with CRLF only between entries, scrolls to the end and repaints at once.
    ''' This makes messages visible during the long synchronous steps that call it.
    ''' </summary>
    Private Sub Log(sLog As String)
        If txtLog.Text = "" Then
            txtLog.Text += sLog
        Else
            txtLog.Text += vbCrLf & sLog
        End If
        txtLog.SelectionStart = txtLog.Text.Length
        txtLog.ScrollToCaret()
        txtLog.Refresh()
    End Sub

    Private Sub butVerbindungTesten_Click(sender As Object, e As EventArgs) Handles butVerbindungTesten.Click
        ' The result is discarded; the outcome appears only in the log.
        Database_Connect(True)
    End Sub

    ''' <summary>
    ''' Loads the sync executable by reflection and calls its settings dialog late-bound, passing
    ''' cDatabase's open connection, database name and connection string. The button is visible only
    ''' after a login on the second tab, and that tab connects through Database_Connect before the
    ''' login controls are enabled.
    ''' </summary>
    Private Sub butSynchronisationsModus_Click(sender As Object, e As EventArgs) Handles butSynchronisationsModus.Click
        Dim _assembly As Assembly
        Dim _obj As Object
        _assembly = Reflection.Assembly.LoadFrom(Application.StartupPath & "\selnoTor_SYNC.exe")
        _obj = _assembly.CreateInstance("selnoTor.selnoTor_SYNC.cOutlookSync")
        _obj.OpenSyncModusEinstellungen(cDatabase.m_con, cDatabase.m_Database, cDatabase.m_ConnectionString)
    End Sub

    Private Sub butAdressfeldZuteilung_Click(sender As Object, e As EventArgs) Handles butAdressfeldZuteilung.Click
        Dim _assembly As Assembly
        Dim _obj As Object
        _assembly = Reflection.Assembly.LoadFrom(Application.StartupPath & "\selnoTor_SYNC.exe")
        _obj = _assembly.CreateInstance("selnoTor.selnoTor_SYNC.cOutlookSync")
        _obj.OpenAdressfeldZuteilung(cDatabase.m_con, cDatabase.m_Database, cDatabase.m_ConnectionString)
    End Sub

    ''' <summary>
    ''' Runs only for the second tab and connects again on every switch to it. On success it enables
    ''' login, fills the user list if it is empty, and reloads the sync panel when needed. On
    ''' failure it hides the panel and disables login.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        Dim dt As DataTable
        Dim sDate As String
        Dim sSQL As String

        If tabMain.SelectedIndex = 1 Then
            ' Lets the tab switch paint before the blocking connection attempt.
            Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor

            ' Prüfen ob eine Verbindung zur Datenbank hergestellt werden kann.
            If Database_Connect(False) Then
                Me.Cursor = Cursors.WaitCursor

                lblLoginInfo1.Enabled = True
                lblLoginInfo2.Enabled = True
                lblUser.Enabled = True
                lblPassword.Enabled = True
                cmbUser.Enabled = True
                txtPassword.Enabled = True
                butOK.Enabled = True

                If cmbUser.DataSource Is Nothing Then
                    ' The date literal in yyyy-MM-dd form selects persons whose START and ENDE
                    ' range includes today, with NULL meaning open. CONVERT to DATE drops the
                    ' time, so a START later today still counts as today. The list is filled only
                    ' while its DataSource is Nothing, which ShowSettings(False) restores.
                    sDate = "'" & Now.ToString("yyyy-MM-dd") & "'"

                    sSQL = "SELECT LFDNR, personen.NAME AS PERS FROM personen " &
                        "WHERE (CASE WHEN personen.START IS NULL THEN personen.START ELSE CONVERT(personen.START, DATE) END <= " & sDate &
                        " OR personen.START IS NULL) AND " &
                        "(CASE WHEN personen.ENDE IS NULL THEN personen.ENDE ELSE CONVERT(personen.ENDE, DATE) END >= " & sDate & " OR personen.ENDE IS NULL) " &
                        "AND (ModSecurity48 IS NULL OR ModSecurity48 <> 0) " &
                        "ORDER BY personen.NAME"

                    dt = cDatabase.CreateDataTable(sSQL)
                    cmbUser.DataSource = dt
                    cmbUser.ValueMember = "LfdNr"
                    cmbUser.DisplayMember = "Pers"
                End If

                ' Reload when the connection fields differ from the snapshot, which may mean
                ' another database, or when the panel is not shown yet.
                If SettingsChanged(True) = True Or lblAdressKategorie.Visible = False Then
                    LoadDefaultSettings()
                End If

            Else
                ShowSettings(False)

                lblLoginInfo1.Enabled = False
                lblLoginInfo2.Enabled = False
                lblUser.Enabled = False
                lblPassword.Enabled = False
                cmbUser.Enabled = False
                txtPassword.Enabled = False
                butOK.Enabled = False
            End If

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Switches between the login controls and the sync panel. Hiding the panel also clears the
    ''' user list, password and sync values. A later tab switch then has to refill the list, and a
    ''' new login has to show the reloaded values.
    ''' </summary>
    Private Sub ShowSettings(bShow As Boolean)

        If Not (bShow) Then
            cmbUser.DataSource = Nothing
            txtPassword.Text = ""

            cmbKategorie.DataSource = Nothing
            cmbProjekt.DataSource = Nothing
            chkMitProjektNummer.Checked = False
            ' The two numeric fields show "0" while hidden, which differs from their Tags, so
            ' SettingsChanged reports a change until LoadDefaultSettings reloads them.
            txtSynchronisierungszeit.Text = "0"
            txtZeitdifferenz.Text = "0"
        End If

        lblLoginInfo1.Visible = Not (bShow)
        lblLoginInfo2.Visible = Not (bShow)
        lblUser.Visible = Not (bShow)
        lblPassword.Visible = Not (bShow)
    	cmbUser.Visible = Not (bShow)
        txtPassword.Visible = Not (bShow)
        butOK.Visible = Not (bShow)

        lblAdressKategorie.Visible = bShow
        lblProjekt.Visible = bShow
        lblSynchronisierungszeit.Visible = bShow
        lblZeitdifferenz.Visible = bShow

        cmbKategorie.Visible = bShow
        cmbProjekt.Visible = bShow
        chkMitProjektNummer.Visible = bShow
        txtSynchronisierungszeit.Visible = bShow
        txtZeitdifferenz.Visible = bShow
        butSynchronisationsModus.Visible = bShow
        butAdressfeldZuteilung.Visible = bShow

    End Sub

    ''' <summary>
    ''' Attached in LoadDefaultSettings rather than in the designer, so it only runs after the first
    ''' load.
    ''' </summary>
    Private Sub cmb_SelectedIndexChanged(sender As Object, e As EventArgs)
        butUebernehmen.Enabled = SettingsChanged()
    End Sub

    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs)
        butUebernehmen.Enabled = SettingsChanged()
    End Sub

    ''' <summary>
    ''' Login gate for the sync panel: a user must be selected and the password must not be empty.
    ''' The user's row is read by LfdNr. ModSecurity24 must be 0 and the password must match the
    ''' stored value; only then is the panel shown. The panel values were already loaded during the
    ''' tab switch.
    ''' </summary>
    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        Dim dt As DataTable
        Dim oLogin As Login

        ' Login-Prüfung
        If cmbUser.SelectedValue Is Nothing Then
            Exit Sub
        End If

        If txtPassword.Text.Trim = "" Then
            Exit Sub
        End If

        dt = cDatabase.CreateDataTable("SELECT Name, passwort, ModSecurity24 FROM personen WHERE LfdNr = " & cFunctions.ConvertToLong(cmbUser.SelectedValue))
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' A zero in ModSecurity24 allows access; any other value logs a no-permission message with
        ' the user's name.
        If dt.Rows(0)("ModSecurity24") = 0 Then
            oLogin = New Login()

            ' Eingegebenes Passwort prüfen
            If oLogin.VerifyPassword(txtPassword.Text.Trim, dt.Rows(0)("passwort")) Then
                txtLog.Text = ""
                Me.Cursor = Cursors.WaitCursor
                ShowSettings(True)
                Me.Cursor = Cursors.Default
            Else
                ' Kein SYNC-Zugriff
                Log("Passwort ist nicht korrekt.")
            End If
        Else
            ' Kein SYNC-Zugriff
            Log("Keine Berechtigung für Benutzer '" & dt.Rows(0)("Name") & "'.")
        End If

    End Sub

    Private Sub txtPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyDown
        ' Enter in the password box runs the same check as the OK button; the Nothing arguments
        ' are never read there.
        If e.KeyData = Keys.Enter Then
            butOK_Click(Nothing, Nothing)
        End If
    End Sub

End Class
