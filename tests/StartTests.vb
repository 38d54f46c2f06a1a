''' <summary>
''' These tests start the application through My.MyApplication.Run, which blocks on the test thread
''' until the main form closes. A 200 ms timer finds the first open Form1 and passes it once to the
''' test's action. If the form is still open on a later tick, the timer closes it and marks the run
''' as forced. A test passes only if its action ends the program by itself. The tests check Label1's
''' instructions against the form's resources and check that Button3 ends the program.
''' </summary>
Public Class StartTests

    ' Runs the program's own start and hands its main window to onShown; True when the window
    ' showed and the program ended without the test forcing the window shut.
    Private Shared Function RunProgram(ByVal onShown As Action(Of Form1)) As Boolean
        Dim shown As Form1 = Nothing
        Dim forced As Boolean = False
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If shown Is Nothing Then
                                       shown = Application.OpenForms.OfType(Of Form1).FirstOrDefault()
                                       If shown IsNot Nothing Then onShown(shown)
                                   ElseIf Not shown.IsDisposed Then
                                       forced = True
                                       shown.Close()
                                   End If
                               End Sub
        timer.Start()
        Call New My.MyApplication().Run(New String() {})
        timer.Stop()
        Return shown IsNot Nothing And Not forced
    End Function

    <Fact>
    Public Sub StartShowsForm1WithInstructions()
        Dim instructions As String = Nothing
        Assert.True(RunProgram(Sub(form)
                                   instructions = form.Label1.Text
                                   form.Close()
                               End Sub))
        Assert.Equal(New ComponentModel.ComponentResourceManager(GetType(Form1)).GetString("Label1.Text"), instructions)
        Assert.Contains("Browse", instructions)
    End Sub

    <Fact>
    Public Sub CloseButtonEndsProgram()
        Assert.True(RunProgram(Sub(form) form.Button3.PerformClick()))
    End Sub

End Class
