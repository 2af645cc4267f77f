''' <summary>
''' Adds snippets through the Add New dialog, focuses a plain text box, presses the snippets'
''' hotkeys with xdotool and reads back what reached the box. Each test opens the main window on a
''' fresh database and closes it at the end.
''' </summary>
Public Class HotkeyTests
    ''' <summary>Presses a hotkey and gives what reached the text box once it has length characters.</summary>
    Private Function Fire(ByVal box As TextBox, ByVal hotkey As String, ByVal length As Integer) As String
        RunUi(Sub() box.Clear())
        Xdotool("key " & hotkey)
        ' The wait's result is ignored, so a hotkey that types nothing still returns, after eight
        ' seconds, with an empty text; the Disable test relies on this.
        WaitFor(Function() box.TextLength >= length, 8)
        ' The pause catches characters typed after length is reached, so any extra text shows in
        ' the result.
        Threading.Thread.Sleep(300)
        Return RunUi(Function() box.Text)
    End Function

    <Fact>
    Public Sub TyperHotkeysTypeTheirOwnSnippetInItsCase()
        Dim main = OpenMain()
        Add(main, "mIxed Case one", "J")
        Add(main, "mIxed Case two", "K", textCase:="rcapital")
        Add(main, "mIxed Case three", "L", textCase:="rtypeproper")
        Add(main, "mIxed Case four", "M", textCase:="rtypelower")
        Dim box = TypingTarget()
        ' A letter key saved through Add New gets Control, as hot_control True in SnippetTests
        ' shows, so each hotkey is pressed as ctrl plus the letter.
        Assert.Equal("MIXED CASE TWO", Fire(box, "ctrl+k", 14))
        Assert.Equal("Mixed Case Three", Fire(box, "ctrl+l", 16))
        Assert.Equal("mixed case four", Fire(box, "ctrl+m", 15))
        Assert.Equal("mIxed Case one", Fire(box, "ctrl+j", 14))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub EscStopsTypingAndTheNextHotkeyTypesTheWholeText()
        Dim main = OpenMain()
        Add(main, "a long text that takes a while to type", "J", delay:="150")
        Dim box = TypingTarget()
        Xdotool("key ctrl+j")
        Assert.True(WaitFor(Function() box.TextLength >= 3))
        Xdotool("key Escape")
        Threading.Thread.Sleep(500)
        Dim stopped = RunUi(Function() box.TextLength)
        Threading.Thread.Sleep(1500)
        Assert.Equal(stopped, RunUi(Function() box.TextLength))
        ' With a delay of 150 between characters, a count from 3 to 20 means Esc stopped typing
        ' early, and an unchanged count after 1.5 s shows that it stayed stopped.
        Assert.InRange(stopped, 3, 20)
        Assert.Equal("a long text that takes a while to type", Fire(box, "ctrl+j", 38))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub PasteHotkeySendsTheWholeTextAtOnce()
        Dim main = OpenMain()
        Add(main, "Pasted in one go", "F6", "Paste")
        Dim box = TypingTarget()
        Assert.Equal("Pasted in one go", Fire(box, "F6", 16))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub DisableStopsEveryHotkeyAndEnableBringsThemBack()
        Dim main = OpenMain()
        Add(main, "typed", "J")
        RunUi(Sub() main.btndisable.PerformClick())
        Dim box = TypingTarget()
        Assert.Equal("", Fire(box, "ctrl+j", 5))
        RunUi(Sub() main.btnenable.PerformClick())
        box = TypingTarget()
        Assert.Equal("typed", Fire(box, "ctrl+j", 5))
        RunUi(Sub() main.Close())
    End Sub
End Class
