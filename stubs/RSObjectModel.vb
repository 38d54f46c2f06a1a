' Stand-in for RSObjectModel, the object model of the CRM host program that this tool runs
' beside. Only the members Form1 calls: Application.DataService.Datasave.SQLNonQuery(sql),
' which runs the SQL against the SQLite database file named by the CONTACTS_DB environment
' variable (default contacts.db in the working directory). Contacts.sql creates its table.
Imports Mono.Data.Sqlite

Namespace Global.RSObjectModel

    Public Class Application
        Public Shared ReadOnly DataService As New DataService
    End Class

    Public Class DataService
        Public ReadOnly Datasave As New Datasave
    End Class

    Public Class Datasave
        Public Function SQLNonQuery(ByVal sql As String) As Integer
            Dim file As String = Environment.GetEnvironmentVariable("CONTACTS_DB")
            If String.IsNullOrEmpty(file) Then file = "contacts.db"
            Using con As New SqliteConnection("Data Source=" & file)
                con.Open()
                Using cmd As New SqliteCommand(sql, con)
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function
    End Class

End Namespace
