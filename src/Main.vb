''' <summary>
''' Starts the settings program and keeps a copy of its executable in the application data folder in
''' step with the running one, handing control between the two copies through command-line
''' arguments. An instance outside that folder launches a newer copy there, passing its own path. An
''' instance inside that folder copies itself over that path and restarts it with AFTER_UPDATE,
''' which makes it delete the copy. Any path that does not hand off ends in the modal main form,
''' after which the process ends.
''' </summary>
Module Main

    ' ##############################################################################################################################
    ' WICHTICHER HINWEIS !!!!!!!!!!!!!!!!!!!!!!!!!!!
    ' NIEMALS VB-ELEMENTE VERWENDEN, DIE MICROSOFT SELBST ALS VERALTET MARKIERT HAT! AUCH WENN DU BEIM KOMPILIEREN 
    ' WARNHINWEISE ERHÄLST => DIESE ELEMENTE WERDEN IN DER ZUKÜNTFIGEN BASISBIBLIOTHEK NICHT MEHR UNTERSTÜTZT UND FÜHREN 
    ' DANN ZU ABSTÜRZEN!!!!
    ' ##############################################################################################################################

    Public Const sAppTitle As String = "selnoTor SYNC-Einstellungen"

    <STAThread>
    Public Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()

        ' If CloseProcess returns True, the program stops here before any version check or window.
        If cFunctions.CloseProcess("zalviRio.exe", True) Then End

        ' Sorgt dafür, daß die Anwendung immer aus dem Startup-Pfad heraus ausgeführt wird, da dort auch immer die registry.ini stehen sollte.
        Dim bStartProgramm As Boolean
        Dim ffvi As FileVersionInfo
        Dim sStartPathMain As String = cSettings.GetAppDataPath()
        If sStartPathMain <> "" Then
            ' The comparison ignores case. A match means this instance runs from the app-data
            ' folder and takes the Else branch.
            If System.Windows.Forms.Application.StartupPath.ToUpper & "\" <> sStartPathMain.ToUpper Then
                Try
                    bStartProgramm = True

                    Dim sLocalProg As String = sStartPathMain & "zalviRio.exe"
                    If Environment.GetCommandLineArgs.GetLength(0) > 1 Then
                        ' AFTER_UPDATE means this executable was just overwritten by the app-data
                        ' copy. That copy is removed, no handoff is tried, and a failed delete is
                        ' ignored.
                        If Environment.GetCommandLineArgs()(1) = "AFTER_UPDATE" Then
                            bStartProgramm = False
                            Try
                                IO.File.Delete(sLocalProg)
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    If bStartProgramm Then
                        If IO.File.Exists(sLocalProg) Then
                            ffvi = FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
                            ' Only the major and minor parts count. For example, with current 2.3,
                            ' a local 2.4 is launched while a local 2.3 is deleted.
                            Dim sAppVersionCurrent As String = ffvi.ProductMajorPart & "." & ffvi.ProductMinorPart
                            ffvi = FileVersionInfo.GetVersionInfo(sLocalProg)
                            Dim sAppVersionLocal As String = ffvi.ProductMajorPart & "." & ffvi.ProductMinorPart

                            ' Versions are compared part by part, e.g. 1.10 is newer than 1.9.
                            If New Version(sAppVersionLocal) <= New Version(sAppVersionCurrent) Then
                                ' Lokal kopierte Datei ist GLEICH oder AELTER als das aktuelle Programm,
                                ' kann also ruhigen Gewissens gelöscht werden
                                Try
                                    IO.File.Delete(sLocalProg)
                                Catch ex As Exception

                                End Try
                                ' Leaves the outer Try, so the main form opens from this
                                ' executable.
                                Exit Try
                            End If

                            Try
                                Dim Prog As New Process
                                Prog.StartInfo.FileName = sLocalProg
                                ' Quoted so a path with spaces reaches the copy as one argument,
                                ' which the copy uses as its copy target.
                                Prog.StartInfo.Arguments = """" & System.Windows.Forms.Application.ExecutablePath & """"
                                Prog.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                                Prog.Start()
                                ' If starting fails, the error is swallowed and this instance goes
                                ' on to the main form.
                                System.Windows.Forms.Application.Exit()
                                End
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                Catch ex As Exception

                End Try
            Else
                Try
                    If Environment.GetCommandLineArgs.GetLength(0) > 1 Then
                        ' Overwrites the caller's executable with this one. With no argument,
                        ' nothing is copied and the program just exits.
                        System.IO.File.Copy(System.Windows.Forms.Application.ExecutablePath, Environment.GetCommandLineArgs()(1), True)
                        Dim Prog As New Process
                        Prog.StartInfo.FileName = Environment.GetCommandLineArgs()(1)
                        Prog.StartInfo.Arguments = "AFTER_UPDATE"
                        Prog.Start()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, sAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                System.Windows.Forms.Application.Exit()
                End
            End If
        End If

        ' Reached when no app-data path is returned, or when no handoff took place.
        Dim oFrmMain As New frmMain
        oFrmMain.ShowDialog()
        oFrmMain.Dispose()
        System.Windows.Forms.Application.Exit()
        End
    End Sub

End Module
