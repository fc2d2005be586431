Imports System.IO

' The start (Sub Main) with the built program run as a process, its AppData below a temporary XDG_CONFIG_HOME.
Public Class StartTests

    ' The built program copied into a folder of its own, as it is installed
    Private Function InstallProgram() As String
        Dim sFolder As String = NewTempFolder()
        ' Copying the whole build output gives the program the same files beside it as in the
        ' build folder.
        For Each sFile As String In Directory.GetFiles(RepoPath("src/bin/Debug/net48"))
            File.Copy(sFile, Path.Combine(sFolder, Path.GetFileName(sFile)))
        Next
        Return Path.Combine(sFolder, "selnoTorSYNCSettings.exe")
    End Function

    Private Function AppDataFolder(ByVal sConfigHome As String) As String
        ' Mono puts ApplicationData at XDG_CONFIG_HOME, so this is the folder the started program
        ' uses for its AppData copy.
        Return Directory.CreateDirectory(Path.Combine(sConfigHome, "selnoTor", "SYNC")).FullName
    End Function

    Private Function Version(ByVal sFile As String) As String
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(sFile)
        ' Only the major and minor parts count, which is what the version checks compare, such as
        ' 1.0 against 1.1.
        Return fvi.ProductMajorPart & "." & fvi.ProductMinorPart
    End Function

    ' Waits until the program runs with its window open, then ends it.
    Private Sub AssertWindowOpensAndClose(ByVal sExe As String)
        ' The fixed wait gives the program time to start; the first CloseProcess only checks, the
        ' second ends it and waits.
        Threading.Thread.Sleep(3000)
        Assert.True(cFunctions.CloseProcess(Path.GetFileName(sExe), True), "the program's window is not open")
        cFunctions.CloseProcess(Path.GetFileName(sExe), False)
    End Sub

    <Fact>
    Public Sub NewerCopyInAppDataReplacesTheProgramAndRestartsIt()
        Dim sExe As String = InstallProgram()
        Dim sConfigHome As String = NewTempFolder()
        Dim sLocalCopy As String = Path.Combine(AppDataFolder(sConfigHome), "zalviRio.exe")
        File.Copy(RepoPath("stubs/UpdateServer/files/zalviRio.exe"), sLocalCopy)
        Assert.Equal("1.0", Version(sExe))

        StartProcess(sExe, sConfigHome)
        ' The copy vanishing shows it was taken up; the installed file must then carry the copy's
        ' 1.1.
        Assert.True(WaitFor(Function() Not File.Exists(sLocalCopy)), "the AppData copy was not taken up")
        Assert.Equal("1.1", Version(sExe))
        AssertWindowOpensAndClose(sExe)
    End Sub

    <Fact>
    Public Sub SameOrOlderCopyInAppDataIsDeletedAndTheWindowOpens()
        Dim sExe As String = InstallProgram()
        Dim sConfigHome As String = NewTempFolder()
        Dim sLocalCopy As String = Path.Combine(AppDataFolder(sConfigHome), "zalviRio.exe")
        ' The same version, then 0.30, which is older than 1.0
        For Each sCopy As String In {sExe, RepoPath("build/sync030/selnoTor_SYNC.exe")}
            File.Copy(sCopy, sLocalCopy)

            StartProcess(sExe, sConfigHome)
            ' In both cases the copy is deleted and the installed file keeps 1.0, since only a
            ' newer copy replaces it.
            Assert.True(WaitFor(Function() Not File.Exists(sLocalCopy)))
            Assert.Equal("1.0", Version(sExe))
            AssertWindowOpensAndClose(sExe)
        Next
    End Sub

    <Fact>
    Public Sub StartEndsAtOnceWhileTheAppDataCopyRuns()
        Dim sRunning As String = Path.Combine(NewTempFolder(), "zalviRio.exe")
        ' The SYNC build runs under the AppData copy's name zalviRio.exe; CloseProcess finds it by
        ' the file name on Mono's command line.
        File.Copy(RepoPath("src/bin/Debug/net48/selnoTor_SYNC.exe"), sRunning)
        Dim running As Process = StartProcess(sRunning, NewTempFolder())
        Try
            Assert.True(WaitFor(Function() cFunctions.CloseProcess("zalviRio.exe", True)))
            Dim program As Process = StartProcess(InstallProgram(), NewTempFolder())
            ' WaitForExit returns False after 20 seconds, failing the test if the program does not
            ' end on its own.
            Assert.True(program.WaitForExit(20000), "the program did not end")
        Finally
            running.Kill()
        End Try
    End Sub

End Class
