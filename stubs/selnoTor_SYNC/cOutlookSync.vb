' Plain stand-in of the SYNC program selnoTor_SYNC.exe (the maker's own program, not rebuilt): its start shows a
' small window, and its two dialogs only show the database and the state of the connection they are handed.
Module Program
    Public Sub Main()
        Application.Run(New Form With {.Text = "selnoTor SYNC (Stand-in)"})
    End Sub
End Module

Public Class cOutlookSync

    Public Sub OpenSyncModusEinstellungen(ByVal con As Object, ByVal sDatabase As String, ByVal sConnectionString As String)
        ShowStandInDialog("Synchronisationsmodus", con, sDatabase)
    End Sub

    Public Sub OpenAdressfeldZuteilung(ByVal con As Object, ByVal sDatabase As String, ByVal sConnectionString As String)
        ShowStandInDialog("Adressfeldzuteilung", con, sDatabase)
    End Sub

    Private Sub ShowStandInDialog(ByVal sTitle As String, ByVal con As Object, ByVal sDatabase As String)
        Dim sState As String = "geschlossen"
        If con IsNot Nothing AndAlso con.State = ConnectionState.Open Then
            sState = "offen"
        End If
        Using frm As New Form With {.Text = sTitle}
            frm.Controls.Add(New Label With {.Name = "lblInfo", .AutoSize = True, .Text = "Datenbank: " & sDatabase & vbCrLf & "Verbindung: " & sState})
            frm.ShowDialog()
        End Using
    End Sub

End Class
