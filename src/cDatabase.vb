Module cDatabase

    ' Fehlermeldungen für das Protokoll (frmMain.Log)
    Public Event Log(ByVal sLog As String)

    Public m_con As CoreLab.MySql.MySqlConnection
    Public m_Database As String = ""
    Public m_ConnectionString As String = ""

    ' Übernimmt die geöffnete Verbindung und wählt die Datenbank aus.
    Public Function Init(ByVal con As CoreLab.MySql.MySqlConnection, ByVal sDatabase As String, ByVal sConnectionString As String) As Boolean
        m_con = con
        m_Database = sDatabase
        m_ConnectionString = sConnectionString

        Try
            m_con.ChangeDatabase(sDatabase)
            ' Die Abfragen des Programms verketten Texte mit ||
            ExecuteQuery("SET SESSION sql_mode = CONCAT_WS(',', NULLIF(@@SESSION.sql_mode, ''), 'PIPES_AS_CONCAT')")
        Catch ex As Exception
            RaiseEvent Log("Verbindung zur Datenbank '" & sDatabase & "' konnte nicht hergestellt werden: " & ex.Message)
            Return False
        End Try

        Return True
    End Function

    ' Ergebnis von sSQL als DataTable; bei einem Fehler eine leere DataTable.
    Public Function CreateDataTable(ByVal sSQL As String) As DataTable
        Dim dt As New DataTable

        Try
            Using cmd As New CoreLab.MySql.MySqlCommand(sSQL, m_con)
                Using dr As IDataReader = cmd.ExecuteReader()
                    dt.Load(dr)
                End Using
            End Using
        Catch ex As Exception
            RaiseEvent Log("Fehler beim Lesen aus der Datenbank: " & ex.Message)
        End Try

        Return dt
    End Function

    ' Führt sSQL aus; Fehler gehen an den Aufrufer.
    Public Sub ExecuteQuery(ByVal sSQL As String)
        Using cmd As New CoreLab.MySql.MySqlCommand(sSQL, m_con)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Module
