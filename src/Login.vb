Imports System.Security.Cryptography
Imports System.Text

' Anmeldung eines selnoTor-Benutzers: personen.passwort enthält den SHA-256-Hash des Passworts (UTF-8),
' hexadezimal in Kleinbuchstaben.
Public Class Login

    Public Function VerifyPassword(ByVal sPassword As String, ByVal sHash As Object) As Boolean
        ' ConvertToString turns Nothing and DBNull into an empty string, so a user with no stored
        ' hash is refused before any hashing.
        Dim sStoredHash As String = cFunctions.ConvertToString(sHash)
        If sStoredHash = "" Then
            Return False
        End If

        Dim sbHash As New StringBuilder
        Using oSHA256 As SHA256 = SHA256.Create()
            For Each b As Byte In oSHA256.ComputeHash(Encoding.UTF8.GetBytes(sPassword))
                sbHash.Append(b.ToString("x2"))
            Next
        End Using

        ' Only the stored side is lowercased: x2 already writes lowercase hex, two digits per
        ' byte, 64 in all.
        Return sbHash.ToString() = sStoredHash.ToLower
    End Function

End Class
