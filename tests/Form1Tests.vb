' Drives Form1 as its own Sub Main builds it: shown, its fields set, its buttons clicked.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own form,
    ''' and Dispose releases it afterwards.
    ''' </summary>
    Private ReadOnly form As New Global.Strings.Form1()

    Public Sub New()
        ' Showing the form makes its controls visible, which Button.PerformClick needs before it
        ' will raise Click.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ' Clicks the named button and returns what it wrote to standard output.
    Private Function Click(buttonName As String) As String
        Dim output As New IO.StringWriter()
        ' The current writer is kept so the Finally block can restore it even if the click handler
        ' throws, leaving later tests writing to the real console.
        Dim standardOutput As IO.TextWriter = Console.Out
        Console.SetOut(output)
        Try
            ' The lookup is by control Name among the form's direct child controls.
            DirectCast(form.Controls(buttonName), Button).PerformClick()
        Finally
            Console.SetOut(standardOutput)
        End Try
        Return output.ToString()
    End Function

    ' Runs "Create String" in the given mode and returns the buffer length it shows.
    Private Function CreateString(mode As String, iterations As String) As Integer
        DirectCast(form.Controls(mode), RadioButton).Checked = True
        form.Controls("txtIterations").Text = iterations
        Click("btnBuild")
        Dim result As String = form.Controls("lblResults").Text
        ' Only the buffer length is captured; the anchors make any extra or missing text fail the
        ' match.
        Dim shown As Match = Regex.Match(result, "^Elapsed time \d{4} ms, buffer length: (\d+)$")
        ' The label text is the failure message, so a mismatch shows what the form actually
        ' displayed.
        Assert.True(shown.Success, result)
        Return CInt(shown.Groups(1).Value)
    End Function

    <Fact>
    Public Sub CreateStringByConcatShowsTheLengthOfTheText()
        ' For 3 iterations the expected 6 is two characters of text per iteration.
        Assert.Equal(6, CreateString("radString", "3"))
    End Sub

    <Fact>
    Public Sub CreateStringWithInitializedBufferShowsTheReservedCapacity()
        Assert.Equal(60000, CreateString("radSBInit", "10000"))
    End Sub

    <Fact>
    Public Sub CreateStringWithDefaultBufferShowsACapacityThatHoldsTheText()
        ' Only a lower bound is asserted, because a default-sized buffer can grow past the text
        ' length.
        Assert.InRange(CreateString("radSBDefault", "10000"), 48894, Integer.MaxValue)
    End Sub

    <Fact>
    Public Sub CreateStringWithNoIterationsReportsTheBadInput()
        form.Controls("txtIterations").Text = ""
        Click("btnBuild")
        Assert.Equal("Please enter a number of iterations", form.Controls("lblResults").Text)
    End Sub

    <Fact>
    Public Sub WinAPIsShowsTheUserAndTheMachine()
        Click("btnAPI")
        ' Both values come from Environment, so the expectation holds on any machine and account.
        Assert.Equal("UserName: " & Environment.UserName & ", WorkStation: " & Environment.MachineName,
                     form.Controls("lblUser").Text)
    End Sub

    <Fact>
    Public Sub StringsPrintsItsDemonstration()
        Dim output As String = Click("btnStrings")
        Assert.Contains("After Split, sArray has 2 elements, (0)=ABCXY and (1)=DEF", output)
        Assert.Contains("Remaining string after removal of 'ment': tence frag", output)
    End Sub

    <Fact>
    Public Sub StringBuilderPrintsItsDemonstration()
        Dim output As String = Click("btnStringBuilders")
        Assert.Contains("SB.Replace: build 2,31,07", output)
        Assert.Contains("Chars at pos 6: 2", output)
    End Sub

End Class
