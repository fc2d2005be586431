Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.butAbbrechen = New System.Windows.Forms.Button()
        Me.butUebernehmen = New System.Windows.Forms.Button()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.cmStandard = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lblServer = New System.Windows.Forms.Label()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblDatenbank = New System.Windows.Forms.Label()
        Me.txtDatenbank = New System.Windows.Forms.TextBox()
        Me.lblServerVerbindungsdaten = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabPageVerbindungsdaten = New System.Windows.Forms.TabPage()
        Me.lblMySQLNotSupported = New System.Windows.Forms.Label()
        Me.lblMySQLVersionValue = New System.Windows.Forms.Label()
        Me.lblMySQLVersion = New System.Windows.Forms.Label()
        Me.butVerbindungTesten = New System.Windows.Forms.Button()
        Me.tabPageEinstellungen = New System.Windows.Forms.TabPage()
        Me.txtSynchronisierungszeit = New System.Windows.Forms.TextBox()
        Me.lblSynchronisierungszeit = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.cmbUser = New System.Windows.Forms.ComboBox()
        Me.lblLoginInfo2 = New System.Windows.Forms.Label()
        Me.lblLoginInfo1 = New System.Windows.Forms.Label()
        Me.txtZeitdifferenz = New System.Windows.Forms.TextBox()
        Me.lblZeitdifferenz = New System.Windows.Forms.Label()
        Me.chkMitProjektNummer = New System.Windows.Forms.CheckBox()
        Me.lblProjekt = New System.Windows.Forms.Label()
        Me.cmbProjekt = New System.Windows.Forms.ComboBox()
        Me.lblAdressKategorie = New System.Windows.Forms.Label()
        Me.cmbKategorie = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butAdressfeldZuteilung = New System.Windows.Forms.Button()
        Me.butSynchronisationsModus = New System.Windows.Forms.Button()
        Me.tabPageUpdate = New System.Windows.Forms.TabPage()
        Me.butUpdatesInstallieren = New System.Windows.Forms.Button()
        Me.lblVersion_SYNC_Available = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblVersion_SYNC_Installed = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butUpdatesSuchen = New System.Windows.Forms.Button()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.panLog = New System.Windows.Forms.Panel()
        Me.tabMain.SuspendLayout()
        Me.tabPageVerbindungsdaten.SuspendLayout()
        Me.tabPageEinstellungen.SuspendLayout()
        Me.tabPageUpdate.SuspendLayout()
        Me.SuspendLayout()
        '
        'butAbbrechen
        '
        Me.butAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.butAbbrechen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butAbbrechen.FlatAppearance.BorderSize = 0
        Me.butAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAbbrechen.Location = New System.Drawing.Point(282, 204)
        Me.butAbbrechen.Name = "butAbbrechen"
        Me.butAbbrechen.Size = New System.Drawing.Size(105, 24)
        Me.butAbbrechen.TabIndex = 5
        Me.butAbbrechen.Text = "&Abbrechen"
        Me.butAbbrechen.UseVisualStyleBackColor = True
        '
        'butUebernehmen
        '
        Me.butUebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUebernehmen.BackColor = System.Drawing.SystemColors.Control
        Me.butUebernehmen.Enabled = False
        Me.butUebernehmen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butUebernehmen.FlatAppearance.BorderSize = 0
        Me.butUebernehmen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butUebernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butUebernehmen.Location = New System.Drawing.Point(392, 204)
        Me.butUebernehmen.Name = "butUebernehmen"
        Me.butUebernehmen.Size = New System.Drawing.Size(105, 24)
        Me.butUebernehmen.TabIndex = 6
        Me.butUebernehmen.Text = "Ü&bernehmen"
        Me.butUebernehmen.UseVisualStyleBackColor = True
        '
        'txtServer
        '
        Me.txtServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServer.ContextMenuStrip = Me.cmStandard
        Me.txtServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServer.Location = New System.Drawing.Point(88, 46)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(150, 20)
        Me.txtServer.TabIndex = 0
        '
        'cmStandard
        '
        Me.cmStandard.Name = "cmStandard"
        Me.cmStandard.Size = New System.Drawing.Size(61, 4)
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServer.Location = New System.Drawing.Point(6, 49)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(51, 13)
        Me.lblServer.TabIndex = 80
        Me.lblServer.Text = "Server:"
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(6, 77)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(35, 13)
        Me.lblPort.TabIndex = 82
        Me.lblPort.Text = "Port:"
        '
        'txtPort
        '
        Me.txtPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPort.ContextMenuStrip = Me.cmStandard
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Location = New System.Drawing.Point(88, 74)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(68, 20)
        Me.txtPort.TabIndex = 1
        '
        'lblDatenbank
        '
        Me.lblDatenbank.AutoSize = True
        Me.lblDatenbank.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatenbank.Location = New System.Drawing.Point(6, 105)
        Me.lblDatenbank.Name = "lblDatenbank"
        Me.lblDatenbank.Size = New System.Drawing.Size(74, 13)
        Me.lblDatenbank.TabIndex = 84
        Me.lblDatenbank.Text = "Datenbank:"
        '
        'txtDatenbank
        '
        Me.txtDatenbank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatenbank.ContextMenuStrip = Me.cmStandard
        Me.txtDatenbank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatenbank.Location = New System.Drawing.Point(88, 102)
        Me.txtDatenbank.Name = "txtDatenbank"
        Me.txtDatenbank.Size = New System.Drawing.Size(150, 20)
        Me.txtDatenbank.TabIndex = 2
        '
        'lblServerVerbindungsdaten
        '
        Me.lblServerVerbindungsdaten.AutoSize = True
        Me.lblServerVerbindungsdaten.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServerVerbindungsdaten.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblServerVerbindungsdaten.Location = New System.Drawing.Point(6, 15)
        Me.lblServerVerbindungsdaten.Name = "lblServerVerbindungsdaten"
        Me.lblServerVerbindungsdaten.Size = New System.Drawing.Size(191, 14)
        Me.lblServerVerbindungsdaten.TabIndex = 85
        Me.lblServerVerbindungsdaten.Text = "SERVER-VERBINDUNGSDATEN"
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabPageVerbindungsdaten)
        Me.tabMain.Controls.Add(Me.tabPageEinstellungen)
        Me.tabMain.Controls.Add(Me.tabPageUpdate)
        Me.tabMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.Location = New System.Drawing.Point(13, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(485, 186)
        Me.tabMain.TabIndex = 7
        '
        'tabPageVerbindungsdaten
        '
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblMySQLNotSupported)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblMySQLVersionValue)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblMySQLVersion)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.butVerbindungTesten)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.txtServer)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblServerVerbindungsdaten)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblServer)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblDatenbank)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.txtPort)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.txtDatenbank)
        Me.tabPageVerbindungsdaten.Controls.Add(Me.lblPort)
        Me.tabPageVerbindungsdaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabPageVerbindungsdaten.Location = New System.Drawing.Point(4, 24)
        Me.tabPageVerbindungsdaten.Name = "tabPageVerbindungsdaten"
        Me.tabPageVerbindungsdaten.Size = New System.Drawing.Size(477, 158)
        Me.tabPageVerbindungsdaten.TabIndex = 1
        Me.tabPageVerbindungsdaten.Text = "Verbindungsdaten"
        Me.tabPageVerbindungsdaten.UseVisualStyleBackColor = True
        '
        'lblMySQLNotSupported
        '
        Me.lblMySQLNotSupported.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMySQLNotSupported.ForeColor = System.Drawing.Color.Red
        Me.lblMySQLNotSupported.Location = New System.Drawing.Point(260, 108)
        Me.lblMySQLNotSupported.Name = "lblMySQLNotSupported"
        Me.lblMySQLNotSupported.Size = New System.Drawing.Size(196, 47)
        Me.lblMySQLNotSupported.TabIndex = 100
        Me.lblMySQLNotSupported.Text = "Diese Version von MySQL wird nicht unterstützt!"
        Me.lblMySQLNotSupported.Visible = False
        '
        'lblMySQLVersionValue
        '
        Me.lblMySQLVersionValue.AutoSize = True
        Me.lblMySQLVersionValue.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMySQLVersionValue.ForeColor = System.Drawing.Color.DimGray
        Me.lblMySQLVersionValue.Location = New System.Drawing.Point(364, 86)
        Me.lblMySQLVersionValue.Name = "lblMySQLVersionValue"
        Me.lblMySQLVersionValue.Size = New System.Drawing.Size(12, 13)
        Me.lblMySQLVersionValue.TabIndex = 99
        Me.lblMySQLVersionValue.Text = "-"
        '
        'lblMySQLVersion
        '
        Me.lblMySQLVersion.AutoSize = True
        Me.lblMySQLVersion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMySQLVersion.Location = New System.Drawing.Point(260, 86)
        Me.lblMySQLVersion.Name = "lblMySQLVersion"
        Me.lblMySQLVersion.Size = New System.Drawing.Size(99, 13)
        Me.lblMySQLVersion.TabIndex = 98
        Me.lblMySQLVersion.Text = "MySQL-Version:"
        '
        'butVerbindungTesten
        '
        Me.butVerbindungTesten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butVerbindungTesten.BackColor = System.Drawing.SystemColors.Control
        Me.butVerbindungTesten.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butVerbindungTesten.FlatAppearance.BorderSize = 0
        Me.butVerbindungTesten.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butVerbindungTesten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butVerbindungTesten.Location = New System.Drawing.Point(260, 45)
        Me.butVerbindungTesten.Name = "butVerbindungTesten"
        Me.butVerbindungTesten.Size = New System.Drawing.Size(144, 24)
        Me.butVerbindungTesten.TabIndex = 86
        Me.butVerbindungTesten.Text = "&Verbindung testen"
        Me.butVerbindungTesten.UseVisualStyleBackColor = True
        '
        'tabPageEinstellungen
        '
        Me.tabPageEinstellungen.Controls.Add(Me.txtZeitdifferenz)
        Me.tabPageEinstellungen.Controls.Add(Me.lblZeitdifferenz)
        Me.tabPageEinstellungen.Controls.Add(Me.txtSynchronisierungszeit)
        Me.tabPageEinstellungen.Controls.Add(Me.lblSynchronisierungszeit)
        Me.tabPageEinstellungen.Controls.Add(Me.butOK)
        Me.tabPageEinstellungen.Controls.Add(Me.txtPassword)
        Me.tabPageEinstellungen.Controls.Add(Me.lblPassword)
        Me.tabPageEinstellungen.Controls.Add(Me.lblUser)
        Me.tabPageEinstellungen.Controls.Add(Me.cmbUser)
        Me.tabPageEinstellungen.Controls.Add(Me.lblLoginInfo2)
        Me.tabPageEinstellungen.Controls.Add(Me.lblLoginInfo1)
        Me.tabPageEinstellungen.Controls.Add(Me.chkMitProjektNummer)
        Me.tabPageEinstellungen.Controls.Add(Me.lblProjekt)
        Me.tabPageEinstellungen.Controls.Add(Me.cmbProjekt)
        Me.tabPageEinstellungen.Controls.Add(Me.lblAdressKategorie)
        Me.tabPageEinstellungen.Controls.Add(Me.cmbKategorie)
        Me.tabPageEinstellungen.Controls.Add(Me.Label2)
        Me.tabPageEinstellungen.Controls.Add(Me.butAdressfeldZuteilung)
        Me.tabPageEinstellungen.Controls.Add(Me.butSynchronisationsModus)
        Me.tabPageEinstellungen.Location = New System.Drawing.Point(4, 24)
        Me.tabPageEinstellungen.Name = "tabPageEinstellungen"
        Me.tabPageEinstellungen.Size = New System.Drawing.Size(477, 158)
        Me.tabPageEinstellungen.TabIndex = 6
        Me.tabPageEinstellungen.Text = "Einstellungen"
        Me.tabPageEinstellungen.UseVisualStyleBackColor = True
        '
        'txtSynchronisierungszeit
        '
        Me.txtSynchronisierungszeit.ContextMenuStrip = Me.cmStandard
        Me.txtSynchronisierungszeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSynchronisierungszeit.Location = New System.Drawing.Point(265, 130)
        Me.txtSynchronisierungszeit.Name = "txtSynchronisierungszeit"
        Me.txtSynchronisierungszeit.Size = New System.Drawing.Size(32, 20)
        Me.txtSynchronisierungszeit.TabIndex = 92
        Me.txtSynchronisierungszeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSynchronisierungszeit.Visible = False
        '
        'lblSynchronisierungszeit
        '
        Me.lblSynchronisierungszeit.AutoSize = True
        Me.lblSynchronisierungszeit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSynchronisierungszeit.Location = New System.Drawing.Point(6, 133)
        Me.lblSynchronisierungszeit.Name = "lblSynchronisierungszeit"
        Me.lblSynchronisierungszeit.Size = New System.Drawing.Size(253, 13)
        Me.lblSynchronisierungszeit.TabIndex = 107
        Me.lblSynchronisierungszeit.Text = "Server-Synchronisierungsszeit (Sekunden)"
        Me.lblSynchronisierungszeit.Visible = False
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.SystemColors.Control
        Me.butOK.Enabled = False
        Me.butOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butOK.FlatAppearance.BorderSize = 0
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.Location = New System.Drawing.Point(87, 128)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(105, 24)
        Me.butOK.TabIndex = 105
        Me.butOK.Text = "&OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.ContextMenuStrip = Me.cmStandard
        Me.txtPassword.Enabled = False
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(88, 102)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(103, 20)
        Me.txtPassword.TabIndex = 104
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Enabled = False
        Me.lblPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(6, 105)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(63, 13)
        Me.lblPassword.TabIndex = 103
        Me.lblPassword.Text = "Passwort:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Enabled = False
        Me.lblUser.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser.Location = New System.Drawing.Point(6, 77)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(63, 13)
        Me.lblUser.TabIndex = 102
        Me.lblUser.Text = "Benutzer:"
        '
        'cmbUser
        '
        Me.cmbUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUser.Enabled = False
        Me.cmbUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUser.FormattingEnabled = True
        Me.cmbUser.ItemHeight = 13
        Me.cmbUser.Location = New System.Drawing.Point(88, 74)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.Size = New System.Drawing.Size(173, 21)
        Me.cmbUser.TabIndex = 101
        '
        'lblLoginInfo2
        '
        Me.lblLoginInfo2.AutoSize = True
        Me.lblLoginInfo2.Enabled = False
        Me.lblLoginInfo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginInfo2.Location = New System.Drawing.Point(6, 52)
        Me.lblLoginInfo2.Name = "lblLoginInfo2"
        Me.lblLoginInfo2.Size = New System.Drawing.Size(307, 13)
        Me.lblLoginInfo2.TabIndex = 100
        Me.lblLoginInfo2.Text = "(benötigt Unternehmer Plus - Recht für Modul Sync)."
        '
        'lblLoginInfo1
        '
        Me.lblLoginInfo1.AutoSize = True
        Me.lblLoginInfo1.Enabled = False
        Me.lblLoginInfo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginInfo1.Location = New System.Drawing.Point(6, 36)
        Me.lblLoginInfo1.Name = "lblLoginInfo1"
        Me.lblLoginInfo1.Size = New System.Drawing.Size(295, 13)
        Me.lblLoginInfo1.TabIndex = 99
        Me.lblLoginInfo1.Text = "Anmeldung für selnoTor-Benutzer erforderlich"
        '
        'txtZeitdifferenz
        '
        Me.txtZeitdifferenz.ContextMenuStrip = Me.cmStandard
        Me.txtZeitdifferenz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitdifferenz.Location = New System.Drawing.Point(265, 102)
        Me.txtZeitdifferenz.Name = "txtZeitdifferenz"
        Me.txtZeitdifferenz.Size = New System.Drawing.Size(32, 20)
        Me.txtZeitdifferenz.TabIndex = 91
        Me.txtZeitdifferenz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtZeitdifferenz.Visible = False
        '
        'lblZeitdifferenz
        '
        Me.lblZeitdifferenz.AutoSize = True
        Me.lblZeitdifferenz.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitdifferenz.Location = New System.Drawing.Point(6, 105)
        Me.lblZeitdifferenz.Name = "lblZeitdifferenz"
        Me.lblZeitdifferenz.Size = New System.Drawing.Size(255, 13)
        Me.lblZeitdifferenz.TabIndex = 98
        Me.lblZeitdifferenz.Text = "Zeitdifferenz für Datenabgleich (Sekunden)"
        Me.lblZeitdifferenz.Visible = False
        '
        'chkMitProjektNummer
        '
        Me.chkMitProjektNummer.AutoSize = True
        Me.chkMitProjektNummer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMitProjektNummer.Location = New System.Drawing.Point(319, 75)
        Me.chkMitProjektNummer.Name = "chkMitProjektNummer"
        Me.chkMitProjektNummer.Size = New System.Drawing.Size(111, 17)
        Me.chkMitProjektNummer.TabIndex = 90
        Me.chkMitProjektNummer.Text = "mit Projekt-Nr."
        Me.chkMitProjektNummer.UseVisualStyleBackColor = True
        Me.chkMitProjektNummer.Visible = False
        '
        'lblProjekt
        '
        Me.lblProjekt.AutoSize = True
        Me.lblProjekt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjekt.Location = New System.Drawing.Point(6, 77)
        Me.lblProjekt.Name = "lblProjekt"
        Me.lblProjekt.Size = New System.Drawing.Size(53, 13)
        Me.lblProjekt.TabIndex = 94
        Me.lblProjekt.Text = "Projekt:"
        Me.lblProjekt.Visible = False
        '
        'cmbProjekt
        '
        Me.cmbProjekt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProjekt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjekt.FormattingEnabled = True
        Me.cmbProjekt.ItemHeight = 13
        Me.cmbProjekt.Location = New System.Drawing.Point(128, 74)
        Me.cmbProjekt.Name = "cmbProjekt"
        Me.cmbProjekt.Size = New System.Drawing.Size(169, 21)
        Me.cmbProjekt.TabIndex = 89
        Me.cmbProjekt.Visible = False
        '
        'lblAdressKategorie
        '
        Me.lblAdressKategorie.AutoSize = True
        Me.lblAdressKategorie.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdressKategorie.Location = New System.Drawing.Point(6, 49)
        Me.lblAdressKategorie.Name = "lblAdressKategorie"
        Me.lblAdressKategorie.Size = New System.Drawing.Size(105, 13)
        Me.lblAdressKategorie.TabIndex = 92
        Me.lblAdressKategorie.Text = "Adresskategorie:"
        Me.lblAdressKategorie.Visible = False
        '
        'cmbKategorie
        '
        Me.cmbKategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKategorie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbKategorie.FormattingEnabled = True
        Me.cmbKategorie.ItemHeight = 13
        Me.cmbKategorie.Location = New System.Drawing.Point(128, 46)
        Me.cmbKategorie.Name = "cmbKategorie"
        Me.cmbKategorie.Size = New System.Drawing.Size(169, 21)
        Me.cmbKategorie.TabIndex = 88
        Me.cmbKategorie.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(6, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 14)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "SYNC-Einstellungen"
        '
        'butAdressfeldZuteilung
        '
        Me.butAdressfeldZuteilung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAdressfeldZuteilung.BackColor = System.Drawing.SystemColors.Control
        Me.butAdressfeldZuteilung.Enabled = False
        Me.butAdressfeldZuteilung.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butAdressfeldZuteilung.FlatAppearance.BorderSize = 0
        Me.butAdressfeldZuteilung.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butAdressfeldZuteilung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAdressfeldZuteilung.Location = New System.Drawing.Point(318, 128)
        Me.butAdressfeldZuteilung.Name = "butAdressfeldZuteilung"
        Me.butAdressfeldZuteilung.Size = New System.Drawing.Size(145, 24)
        Me.butAdressfeldZuteilung.TabIndex = 94
        Me.butAdressfeldZuteilung.Text = "Adressfeld&zuteilung"
        Me.butAdressfeldZuteilung.UseVisualStyleBackColor = True
        Me.butAdressfeldZuteilung.Visible = False
        '
        'butSynchronisationsModus
        '
        Me.butSynchronisationsModus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSynchronisationsModus.BackColor = System.Drawing.SystemColors.Control
        Me.butSynchronisationsModus.Enabled = False
        Me.butSynchronisationsModus.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butSynchronisationsModus.FlatAppearance.BorderSize = 0
        Me.butSynchronisationsModus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butSynchronisationsModus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSynchronisationsModus.Location = New System.Drawing.Point(318, 100)
        Me.butSynchronisationsModus.Name = "butSynchronisationsModus"
        Me.butSynchronisationsModus.Size = New System.Drawing.Size(145, 24)
        Me.butSynchronisationsModus.TabIndex = 93
        Me.butSynchronisationsModus.Text = "Synchronisations&modus"
        Me.butSynchronisationsModus.UseVisualStyleBackColor = True
        Me.butSynchronisationsModus.Visible = False
        '
        'tabPageUpdate
        '
        Me.tabPageUpdate.Controls.Add(Me.butUpdatesInstallieren)
        Me.tabPageUpdate.Controls.Add(Me.lblVersion_SYNC_Available)
        Me.tabPageUpdate.Controls.Add(Me.Label9)
        Me.tabPageUpdate.Controls.Add(Me.Label8)
        Me.tabPageUpdate.Controls.Add(Me.Label7)
        Me.tabPageUpdate.Controls.Add(Me.lblVersion_SYNC_Installed)
        Me.tabPageUpdate.Controls.Add(Me.Label1)
        Me.tabPageUpdate.Controls.Add(Me.butUpdatesSuchen)
        Me.tabPageUpdate.Location = New System.Drawing.Point(4, 24)
        Me.tabPageUpdate.Name = "tabPageUpdate"
        Me.tabPageUpdate.Size = New System.Drawing.Size(477, 158)
        Me.tabPageUpdate.TabIndex = 5
        Me.tabPageUpdate.Text = "Update"
        Me.tabPageUpdate.UseVisualStyleBackColor = True
        '
        'butUpdatesInstallieren
        '
        Me.butUpdatesInstallieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdatesInstallieren.BackColor = System.Drawing.SystemColors.Control
        Me.butUpdatesInstallieren.Enabled = False
        Me.butUpdatesInstallieren.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butUpdatesInstallieren.FlatAppearance.BorderSize = 0
        Me.butUpdatesInstallieren.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butUpdatesInstallieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butUpdatesInstallieren.Location = New System.Drawing.Point(9, 82)
        Me.butUpdatesInstallieren.Name = "butUpdatesInstallieren"
        Me.butUpdatesInstallieren.Size = New System.Drawing.Size(145, 24)
        Me.butUpdatesInstallieren.TabIndex = 111
        Me.butUpdatesInstallieren.Text = "&Updates installieren"
        Me.butUpdatesInstallieren.UseVisualStyleBackColor = True
        '
        'lblVersion_SYNC_Available
        '
        Me.lblVersion_SYNC_Available.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion_SYNC_Available.ForeColor = System.Drawing.Color.DimGray
        Me.lblVersion_SYNC_Available.Location = New System.Drawing.Point(288, 82)
        Me.lblVersion_SYNC_Available.Name = "lblVersion_SYNC_Available"
        Me.lblVersion_SYNC_Available.Size = New System.Drawing.Size(56, 13)
        Me.lblVersion_SYNC_Available.TabIndex = 104
        Me.lblVersion_SYNC_Available.Text = "-"
        Me.lblVersion_SYNC_Available.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(288, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 103
        Me.Label9.Text = "verfügbar"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(223, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "installiert"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label7.Location = New System.Drawing.Point(221, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 14)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "VERSION"
        '
        'lblVersion_SYNC_Installed
        '
        Me.lblVersion_SYNC_Installed.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion_SYNC_Installed.ForeColor = System.Drawing.Color.DimGray
        Me.lblVersion_SYNC_Installed.Location = New System.Drawing.Point(226, 82)
        Me.lblVersion_SYNC_Installed.Name = "lblVersion_SYNC_Installed"
        Me.lblVersion_SYNC_Installed.Size = New System.Drawing.Size(56, 13)
        Me.lblVersion_SYNC_Installed.TabIndex = 99
        Me.lblVersion_SYNC_Installed.Text = "-"
        Me.lblVersion_SYNC_Installed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 14)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "AKTUALISIERUNG"
        '
        'butUpdatesSuchen
        '
        Me.butUpdatesSuchen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdatesSuchen.BackColor = System.Drawing.SystemColors.Control
        Me.butUpdatesSuchen.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butUpdatesSuchen.FlatAppearance.BorderSize = 0
        Me.butUpdatesSuchen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butUpdatesSuchen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butUpdatesSuchen.Location = New System.Drawing.Point(9, 45)
        Me.butUpdatesSuchen.Name = "butUpdatesSuchen"
        Me.butUpdatesSuchen.Size = New System.Drawing.Size(145, 24)
        Me.butUpdatesSuchen.TabIndex = 87
        Me.butUpdatesSuchen.Text = "&Nach Updates suchen"
        Me.butUpdatesSuchen.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.BackColor = System.Drawing.SystemColors.Control
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLog.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLog.Location = New System.Drawing.Point(14, 235)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.ShortcutsEnabled = False
        Me.txtLog.Size = New System.Drawing.Size(481, 113)
        Me.txtLog.TabIndex = 87
        Me.txtLog.TabStop = False
        '
        'panLog
        '
        Me.panLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panLog.AutoScroll = True
        Me.panLog.BackColor = System.Drawing.Color.White
        Me.panLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLog.Location = New System.Drawing.Point(13, 234)
        Me.panLog.Name = "panLog"
        Me.panLog.Size = New System.Drawing.Size(483, 115)
        Me.panLog.TabIndex = 88
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(511, 361)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.panLog)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.butUebernehmen)
        Me.Controls.Add(Me.butAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "selnoTor SYNC-Einstellungen"
        Me.tabMain.ResumeLayout(False)
        Me.tabPageVerbindungsdaten.ResumeLayout(False)
        Me.tabPageVerbindungsdaten.PerformLayout()
        Me.tabPageEinstellungen.ResumeLayout(False)
        Me.tabPageEinstellungen.PerformLayout()
        Me.tabPageUpdate.ResumeLayout(False)
        Me.tabPageUpdate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butAbbrechen As System.Windows.Forms.Button
    Friend WithEvents butUebernehmen As System.Windows.Forms.Button
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblDatenbank As System.Windows.Forms.Label
    Friend WithEvents txtDatenbank As System.Windows.Forms.TextBox
    Friend WithEvents lblServerVerbindungsdaten As System.Windows.Forms.Label
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabPageVerbindungsdaten As System.Windows.Forms.TabPage
    Friend WithEvents butUpdatesSuchen As System.Windows.Forms.Button
    Friend WithEvents tabPageUpdate As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVersion_SYNC_Available As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblVersion_SYNC_Installed As System.Windows.Forms.Label
    Friend WithEvents butUpdatesInstallieren As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents panLog As System.Windows.Forms.Panel
    Friend WithEvents cmStandard As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents butVerbindungTesten As System.Windows.Forms.Button
    Friend WithEvents lblMySQLVersionValue As System.Windows.Forms.Label
    Friend WithEvents lblMySQLVersion As System.Windows.Forms.Label
    Friend WithEvents lblMySQLNotSupported As System.Windows.Forms.Label
    Friend WithEvents tabPageEinstellungen As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butAdressfeldZuteilung As System.Windows.Forms.Button
    Friend WithEvents butSynchronisationsModus As System.Windows.Forms.Button
    Friend WithEvents lblProjekt As System.Windows.Forms.Label
    Friend WithEvents cmbProjekt As System.Windows.Forms.ComboBox
    Friend WithEvents lblAdressKategorie As System.Windows.Forms.Label
    Friend WithEvents cmbKategorie As System.Windows.Forms.ComboBox
    Friend WithEvents chkMitProjektNummer As System.Windows.Forms.CheckBox
    Friend WithEvents txtZeitdifferenz As System.Windows.Forms.TextBox
    Friend WithEvents lblZeitdifferenz As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents cmbUser As System.Windows.Forms.ComboBox
    Friend WithEvents lblLoginInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblLoginInfo1 As System.Windows.Forms.Label
    Friend WithEvents txtSynchronisierungszeit As System.Windows.Forms.TextBox
    Friend WithEvents lblSynchronisierungszeit As System.Windows.Forms.Label

End Class
