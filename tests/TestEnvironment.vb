Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shared helpers: a fresh main window as a new program start has it, the test database and the files around the program.
Module TestEnvironment

    Public Const sTestDatabase As String = "selnotor_test"

    ' Root of the checkout (where stubs/ lies)
    Public Function RepoPath(ByVal sRelative As String) As String
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(sDir, "stubs"))
            sDir = Path.GetDirectoryName(sDir)
        Loop
        Return Path.Combine(sDir, sRelative)
    End Function

    ' A file in the program's folder as the program sees it in the test host (Application.StartupPath).
    Public Function ProgramFile(ByVal sName As String) As String
        Return Path.Combine(Application.StartupPath, sName)
    End Function

    ' Puts the SYNC stand-in (2.0) into the program's folder, as the build puts it beside the program.
    Public Sub InstallSyncStandIn()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "selnoTor_SYNC.exe"), ProgramFile("selnoTor_SYNC.exe"), True)
    End Sub

    ' Takes away what the tests put into the program's folder.
    Public Sub RemoveFromProgramFolder()
        For Each sName As String In {"selnoTor_SYNC.exe", "selnoTor SYNC Handbuch.pdf"}
            File.Delete(ProgramFile(sName))
        Next
    End Sub

    Public Function IniFile() As String
        Return Path.Combine(cSettings.GetAppDataPath().TrimEnd("\"c), "SYNC.ini")
    End Function

    ' Writes SYNC.ini as the program finds it at its start, then opens the window.
    Public Function OpenWindow(Optional ByVal sServer As String = "127.0.0.1", Optional ByVal sDatabase As String = sTestDatabase) As frmMain
        File.WriteAllText(IniFile(), "[Server]" & vbCrLf & "Server=" & sServer & vbCrLf & "Port=" & vbCrLf & "Database=" & sDatabase & vbCrLf)
        ' Each window registers its log for cDatabase; a new program start holds only its own.
        GetType(frmMain).Assembly.GetType("selnoTor.SYNC_Settings.cDatabase").GetField("LogEvent", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Dim frm As New frmMain
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ' Logs in on the tab "Einstellungen".
    Public Sub Login(ByVal frm As frmMain, ByVal sUser As String, ByVal sPassword As String)
        frm.tabMain.SelectedIndex = 1
        Application.DoEvents()
        frm.cmbUser.SelectedIndex = frm.cmbUser.FindStringExact(sUser)
        frm.txtPassword.Text = sPassword
        frm.butOK.PerformClick()
        Application.DoEvents()
    End Sub

    Public Function NewTempFolder() As String
        Dim sPath As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sPath)
        Return sPath
    End Function

    ' Starts a program under Mono as a user does, with its AppData below sConfigHome.
    Public Function StartProcess(ByVal sExe As String, ByVal sConfigHome As String) As Process
        Dim psi As New ProcessStartInfo("mono", """" & sExe & """") With {.UseShellExecute = False}
        psi.EnvironmentVariables("XDG_CONFIG_HOME") = sConfigHome
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(psi)
    End Function

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal iSeconds As Integer = 30) As Boolean
        Dim tEnd As Date = Now.AddSeconds(iSeconds)
        Do Until condition()
            If Now > tEnd Then Return False
            Threading.Thread.Sleep(200)
            Application.DoEvents()
        Loop
        Return True
    End Function

End Module
