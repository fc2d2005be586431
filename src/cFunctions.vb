Module cFunctions

    ' Prüft, ob ein anderer Prozess des Programms sFile (z.B. "selnoTor_SYNC.exe") läuft (bOnlyCheck = True),
    ' oder beendet einen solchen Prozess und wartet auf sein Ende (bOnlyCheck = False).
    ' Der aufrufende Prozess selbst zählt nie mit.
    Public Function CloseProcess(ByVal sFile As String, ByVal bOnlyCheck As Boolean) As Boolean
        Dim iOwnId As Integer = Process.GetCurrentProcess().Id

        For Each oProcess As Process In Process.GetProcesses()
            If oProcess.Id <> iOwnId AndAlso IsProcessOf(oProcess, sFile) Then
                If Not (bOnlyCheck) Then
                    Try
                        oProcess.Kill()
                        oProcess.WaitForExit()
                    Catch
                    End Try
                End If
                Return True
            End If
        Next

        Return False
    End Function

    ' Läuft in oProcess das Programm sFile? Unter Mono heißen andere Programme "mono-sgen": dort zählt die Datei,
    ' die Mono laut Befehlszeile ausführt.
    Private Function IsProcessOf(ByVal oProcess As Process, ByVal sFile As String) As Boolean
        Try
            If oProcess.ProcessName.ToUpper = IO.Path.GetFileNameWithoutExtension(sFile).ToUpper Then
                Return True
            End If
            If oProcess.ProcessName.StartsWith("mono") Then
                For Each sArg As String In IO.File.ReadAllText("/proc/" & oProcess.Id & "/cmdline").Split(ChrW(0)).Skip(1)
                    If Not (sArg.StartsWith("-")) Then
                        Return IO.Path.GetFileName(sArg).ToUpper = sFile.ToUpper
                    End If
                Next
            End If
        Catch
        End Try
        Return False
    End Function

    Public Function ConvertToLong(ByVal oValue As Object) As Long
        Try
            Return CLng(oValue)
        Catch
            Return 0
        End Try
    End Function

    Public Function ConvertToString(ByVal oValue As Object) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then
            Return ""
        End If
        Return CStr(oValue)
    End Function

    Public Function ConvertToBoolean(ByVal oValue As Object) As Boolean
        Try
            Return CBool(oValue)
        Catch
            Return False
        End Try
    End Function

    ' Entschlüsselung des im Code hinterlegten Datenbank-Kennworts.
    ' Hier bewusst ohne Entschlüsselung: sText wird unverändert zurückgegeben, das Programm meldet sich
    ' also mit dem im Code stehenden Kennwort-Text an (so ist auch der Datenbank-Benutzer eingerichtet).
    Public Function DCP(ByVal sText As String, ByVal sKey As String) As String
        Return sText
    End Function

End Module
