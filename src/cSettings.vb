Module cSettings

    ' Pfad der SYNC.ini, gesetzt von frmMain.ReadSettings bzw. SaveSettings
    Public sINI_File As String = ""
    ' Wird gesetzt, wenn WriteIniItem nicht schreiben konnte
    Public bError As Boolean = False

    ' Programm-Ordner unter AppData (wird bei Bedarf angelegt), endet mit "\"; "" wenn er nicht angelegt werden kann.
    Public Function GetAppDataPath() As String
        Try
            Dim sPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "selnoTor", "SYNC")
            IO.Directory.CreateDirectory(sPath)
            Return sPath & "\"
        Catch
            Return ""
        End Try
    End Function

    ' Wert von sKey im Abschnitt [sSection] der sINI_File; "" wenn Datei oder Schlüssel fehlen.
    Public Function GetIniItem(ByVal sKey As String, ByVal sSection As String) As String
        If Not (IO.File.Exists(sINI_File)) Then
            Return ""
        End If

        Dim aLines As New List(Of String)(IO.File.ReadAllLines(sINI_File))
        Dim iInsert As Integer
        Dim i As Integer = FindIniItem(aLines, sKey, sSection, iInsert)
        If i < 0 Then
            Return ""
        End If
        Return aLines(i).Substring(aLines(i).IndexOf("=") + 1).Trim
    End Function

    ' Schreibt sKey=sValue in den Abschnitt [sSection]; Schlüssel und Abschnitt werden bei Bedarf angelegt.
    Public Sub WriteIniItem(ByVal sKey As String, ByVal sValue As String, ByVal sSection As String)
        Try
            Dim aLines As New List(Of String)
            If IO.File.Exists(sINI_File) Then
                aLines.AddRange(IO.File.ReadAllLines(sINI_File))
            End If

            Dim iInsert As Integer
            Dim i As Integer = FindIniItem(aLines, sKey, sSection, iInsert)
            If i >= 0 Then
                aLines(i) = sKey & "=" & sValue
            ElseIf iInsert >= 0 Then
                aLines.Insert(iInsert, sKey & "=" & sValue)
            Else
                aLines.Add("[" & sSection & "]")
                aLines.Add(sKey & "=" & sValue)
            End If

            IO.File.WriteAllLines(sINI_File, aLines)
        Catch
            bError = True
        End Try
    End Sub

    ' Zeile von sKey im Abschnitt sSection oder -1; iInsert: Zeile für einen neuen Schlüssel des Abschnitts (-1: Abschnitt fehlt).
    Private Function FindIniItem(ByVal aLines As List(Of String), ByVal sKey As String, ByVal sSection As String, ByRef iInsert As Integer) As Integer
        Dim bInSection As Boolean = False
        iInsert = -1

        For i As Integer = 0 To aLines.Count - 1
            Dim sLine As String = aLines(i).Trim
            If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                bInSection = (sLine.Substring(1, sLine.Length - 2).Trim.ToUpper = sSection.ToUpper)
                If bInSection Then
                    iInsert = i + 1
                End If
            ElseIf bInSection And sLine <> "" Then
                iInsert = i + 1
                If sLine.Split("="c)(0).Trim.ToUpper = sKey.ToUpper And sLine.Contains("=") Then
                    Return i
                End If
            End If
        Next

        Return -1
    End Function

End Module
