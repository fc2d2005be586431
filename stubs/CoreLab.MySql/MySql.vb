' Stand-in for the CoreLab MySQL driver, which no registry here serves: only the classes and members that the
' program calls, handed on to the MySqlConnector package.
Imports System.Data.Common

Public Class MySqlConnection

    Friend ReadOnly Connection As MySqlConnector.MySqlConnection

    ' Takes the driver's connection string; "unicode=true" becomes MySqlConnector's UTF-8 character set.
    Public Sub New(ByVal sConnectionString As String)
        Dim csb As New DbConnectionStringBuilder With {.ConnectionString = sConnectionString}
        If csb.ContainsKey("unicode") Then
            If CBool(csb("unicode")) Then
                csb("CharacterSet") = "utf8mb4"
            End If
            csb.Remove("unicode")
        End If
        Connection = New MySqlConnector.MySqlConnection(csb.ConnectionString)
    End Sub

    Public ReadOnly Property State As ConnectionState
        Get
            Return Connection.State
        End Get
    End Property

    Public Sub Open()
        Connection.Open()
    End Sub

    Public Sub ChangeDatabase(ByVal sDatabase As String)
        Connection.ChangeDatabase(sDatabase)
    End Sub

End Class

Public Class MySqlCommand
    Implements IDisposable

    Private ReadOnly m_Command As MySqlConnector.MySqlCommand

    Public Sub New(ByVal sSQL As String, ByVal con As MySqlConnection)
        m_Command = New MySqlConnector.MySqlCommand(sSQL, con.Connection)
    End Sub

    Public Function ExecuteNonQuery() As Integer
        Return m_Command.ExecuteNonQuery()
    End Function

    Public Function ExecuteReader() As IDataReader
        Return m_Command.ExecuteReader()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Command.Dispose()
    End Sub
End Class
