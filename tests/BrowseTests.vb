''' <summary>
''' These tests check the Browse button (Button1), using DialogAnswers to pick the file and type the
''' worksheet name. A good worksheet puts its header-row names into CheckedListBox1 and only the
''' file name, not the full path, into TextBox1. Browsing again replaces the list. A worksheet that
''' is not in the file shows a single error message and leaves no fields. A blank name loads nothing
''' and shows no message.
''' </summary>
Public Class BrowseTests

    <Fact>
    Public Sub BrowseListsWorksheetColumns()
        Using user As New DialogAnswers
            user.Form.Button1.PerformClick()
            Assert.Equal("Contacts.xls", user.Form.TextBox1.Text)
            Assert.Equal({"FirstName", "LastName", "Email", "DisplayName"}, user.Fields)
            Assert.Empty(user.Messages)
            user.Sheet = "Sheet2"
            user.Form.Button1.PerformClick()
            Assert.Equal({"ContactId", "Email"}, user.Fields)
        End Using
    End Sub

    <Fact>
    Public Sub WorksheetNotInFileShowsError()
        Using user As New DialogAnswers With {.Sheet = "Sheet9"}
            user.Form.Button1.PerformClick()
            Assert.StartsWith("Error reading spreadsheet - Check the WorkSheet name", user.Messages.Single())
            Assert.Empty(user.Fields)
        End Using
    End Sub

    <Fact>
    Public Sub BlankWorksheetNameLoadsNothing()
        Using user As New DialogAnswers With {.Sheet = " "}
            user.Form.Button1.PerformClick()
            Assert.Empty(user.Fields)
            Assert.Empty(user.Messages)
        End Using
    End Sub

End Class
