' These tests check the Run button (Button2), which writes checked worksheet fields into matching
' contacts through Datasave.SQLNonQuery. The constructor points that call at a temporary SQLite
' file seeded with three contacts, and Dispose deletes the file. Each test drives the form through
' DialogAnswers and the Run helper, then reads the stored emails back. By default rows match
' contacts by display name; checking RadioButton1 matches them by ContactId, which the worksheet
' must then contain.
Imports Mono.Data.Sqlite

' Each test runs on a fresh contacts database made from stubs/Contacts.sql.
Public Class RunTests
    Implements IDisposable

    ''' <summary>
    ''' GetTempFileName creates an empty file, and SQLite opens a zero-length file as an empty
    ''' database.
    ''' </summary>
    Private ReadOnly database As String = IO.Path.GetTempFileName()

    Public Sub New()
        ' SQLNonQuery reads this variable on every call, so the form's updates land in this test's
        ' file.
        Environment.SetEnvironmentVariable("CONTACTS_DB", database)
        Using con As New SqliteConnection("Data Source=" & database)
            con.Open()
            Call New SqliteCommand(IO.File.ReadAllText("Contacts.sql"), con).ExecuteNonQuery()
            For Each contact As String() In {({"1", "Ann", "Smith"}), ({"2", "Bob", "Jones"}), ({"3", "Cy", "Young"})}
                Dim cmd As New SqliteCommand("Insert Into Contacts (ContactId, FirstName, LastName, DisplayName, Email) Values (@id, @first, @last, @first || ' ' || @last, lower(@first) || '@old.example')", con)
                cmd.Parameters.AddWithValue("@id", contact(0))
                cmd.Parameters.AddWithValue("@first", contact(1))
                cmd.Parameters.AddWithValue("@last", contact(2))
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Ordering by ContactId lets the tests compare the result with a fixed array, position by
    ''' position.
    ''' </summary>
    Private Function Emails() As String()
        Dim found As New List(Of String)
        Using con As New SqliteConnection("Data Source=" & database)
            con.Open()
            Using reader As SqliteDataReader = New SqliteCommand("Select Email From Contacts Order By ContactId", con).ExecuteReader()
                While reader.Read()
                    found.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return found.ToArray()
    End Function

    ' Loads tests/Contacts.xls through Browse, checks the named fields and clicks Run.
    Private Shared Function Run(ByVal user As DialogAnswers, ByVal ParamArray fields As String()) As String
        user.Form.Button1.PerformClick()
        For Each field As String In fields
            ' IndexOf gives -1 for a name that Browse did not list, and SetItemChecked then
            ' throws, so a missing field fails the test here.
            user.Form.CheckedListBox1.SetItemChecked(user.Form.CheckedListBox1.Items.IndexOf(field), True)
        Next
        user.Form.Button2.PerformClick()
        ' Single fails unless exactly one message box appeared, so this is the outcome message
        ' that Run reports.
        Return user.Messages.Single()
    End Function

    <Fact>
    Public Sub RunUpdatesMatchingContactsByDisplayName()
        Using user As New DialogAnswers
            ' Sheet1 names Ann Smith and Bob Jones, so two of the three contacts change and Cy
            ' keeps the old address.
            Assert.Equal("Completed 2 updated", Run(user, "Email"))
        End Using
        Assert.Equal({"ann@new.example", "bob@new.example", "cy@old.example"}, Emails())
    End Sub

    <Fact>
    Public Sub MissingContactIdColumnUpdatesNothing()
        Using user As New DialogAnswers
            user.Form.RadioButton1.Checked = True
            ' Sheet1 has FirstName, LastName, Email and DisplayName but no ContactId, so matching
            ' by id stops before any update.
            Assert.Equal("Input data does not contain ContactId", Run(user, "Email"))
        End Using
        Assert.Equal({"ann@old.example", "bob@old.example", "cy@old.example"}, Emails())
    End Sub

    <Fact>
    Public Sub RunByContactIdNeedsNoNames()
        Using user As New DialogAnswers With {.Sheet = "Sheet2"}
            user.Form.RadioButton1.Checked = True
            ' Sheet2 has only ContactId and Email columns, and its one matching row is ContactId
            ' 3, so only Cy changes.
            Assert.Equal("Completed 1 updated", Run(user, "Email"))
        End Using
        Assert.Equal({"ann@old.example", "bob@old.example", "cy@new.example"}, Emails())
    End Sub

    <Fact>
    Public Sub RunBeforeBrowseAsksForSpreadsheet()
        Using user As New DialogAnswers
            ' Clicked without Browse, so there is no spreadsheet loaded yet.
            user.Form.Button2.PerformClick()
            Assert.Equal("Please Browse for a spreadsheet first", user.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub NoCheckedFieldAsksForOne()
        Using user As New DialogAnswers
            ' Run is given no fields, so nothing gets checked before Button2 is clicked.
            Assert.Equal("Please select one or more Contact record fields to update", Run(user))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so every test's temporary database is removed.
        IO.File.Delete(database)
    End Sub

End Class
