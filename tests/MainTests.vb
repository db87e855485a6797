''' <summary>
''' Runs Main, which blocks in its message loop; an Idle handler records the first open form's title
''' and closes it so Main returns, and is removed afterwards.
''' </summary>
Public Class MainTests

    <Fact>
    Public Sub MainOpensTheWindow()
        Dim title As String = Nothing
        Dim closeWindow As EventHandler =
            Sub(sender, e)
                Dim window As Form = Application.OpenForms(0)
                title = window.Text
                window.Close()
            End Sub
        AddHandler Application.Idle, closeWindow
        Try
            Global.Strings.Form1.Main()
        Finally
            RemoveHandler Application.Idle, closeWindow
        End Try
        Assert.Equal("Strings Sample App", title)
    End Sub

End Class
