' Answers the dialogs that Form1 opens, as a user would, from a timer on the test's thread:
' the file dialog with File, the WorkSheet input box with Sheet, and each message box by
' noting its text and clicking its first button.
Friend Class DialogAnswers
    Implements IDisposable

    Friend ReadOnly Form As New Form1
    Friend File As String = IO.Path.GetFullPath("Contacts.xls")
    Friend Sheet As String = "Sheet1"
    Friend ReadOnly Messages As New List(Of String)
    Private WithEvents Timer As New Timer With {.Interval = 200}

    Friend Sub New()
        Form.Show()
        Timer.Start()
    End Sub

    Friend ReadOnly Property Fields As String()
        Get
            Return Form.CheckedListBox1.Items.Cast(Of String).ToArray()
        End Get
    End Property

    Private Sub Answer() Handles Timer.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o IsNot Form)
        If dialog Is Nothing Then Return
        Select Case dialog.GetType().Name
            Case "DialogForm"
                CType(Hidden(GetType(FileDialog), Form.OpenFileDialog1, "fileNameComboBox"), ComboBox).Text = File
                CType(Hidden(GetType(FileDialog), Form.OpenFileDialog1, "openSaveButton"), Button).PerformClick()
            Case "MessageBoxForm"
                Messages.Add(CStr(Hidden(dialog.GetType(), dialog, "msgbox_text")))
                CType(Hidden(dialog.GetType(), dialog, "buttons"), Button())(0).PerformClick()
            Case Else
                dialog.Controls.OfType(Of TextBox).Single().Text = Sheet
                dialog.AcceptButton.PerformClick()
        End Select
    End Sub

    Private Shared Function Hidden(ByVal type As Type, ByVal owner As Object, ByVal name As String) As Object
        Return type.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer.Stop()
        Form.Close()
    End Sub
End Class
