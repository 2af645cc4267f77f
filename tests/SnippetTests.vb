''' <summary>
''' Covers Add New, Edit, double-click and Delete through the snippet dialog. Each result is checked
''' twice: in the SQLite table read by SavedRows and in the main grid. Every test opens the main
''' window on a fresh database, so counts start from an empty table. Steps that end in a message box
''' run through StartUi, and Message reads and closes the box, because a modal box would block
''' RunUi.
''' </summary>
Public Class SnippetTests
    <Fact>
    Public Sub AddNewSavesTheSnippetAndShowsItWithItsIdAndSerial()
        Dim main = OpenMain()
        Add(main, "Hello there", "J", "Typer", "35", "rcapital")
        Add(main, "Goodbye", "K")
        Dim saved = SavedRows()
        Assert.Equal(2, saved.Count)
        ' The columns are read back as strings. The key J gives hot_control True with the other
        ' modifiers False, and only rcapital of the four case options is True.
        Assert.Equal({"Hello there", "35", "True", "False", "False", "J", "Typer", "False", "True", "False", "False"},
                     {"text_to_type", "timer_int", "hot_control", "hot_shift", "hot_alt", "short_cut", "typer_talker", "rtypeasitis", "rcapital", "rtypeproper", "rtypelower"}.Select(Function(column) CStr(saved(0)(column))))
        Dim last = RunUi(Function() main.dgtext.Rows(1))
        ' serial is the grid's running number from 1, while ID is the database's own key, so the
        ' expected ID is taken from the saved row.
        Assert.Equal({"2", CStr(saved(1)("ID")), "Goodbye"}, RunUi(Function() {CStr(last.Cells("serial").Value), CStr(last.Cells("ID").Value), CStr(last.Cells("text1").Value)}))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub OkRefusesAnEmptyFieldAndAHotkeyThatIsUsedBefore()
        Dim main = OpenMain()
        Add(main, "taken", "J")
        ' Each pass opens a fresh dialog with key K, blanks one of the three fields and expects
        ' the same refusal before closing it.
        For Each missing In {"txttext", "txtshortcut", "txttimeinterval"}
            Dim dialog = FillNew(main, "text", "K")
            RunUi(Sub() dialog.Controls.Find(missing, True)(0).Text = "")
            StartUi(Sub() dialog.btnok.PerformClick())
            Assert.Equal("Please fill in all fields", Message())
            RunUi(Sub() dialog.Close())
        Next
        Dim again = FillNew(main, "other", "J")
        StartUi(Sub() again.btnok.PerformClick())
        Assert.Equal("Hotkey is used before, use a new one", Message())
        RunUi(Sub() again.Close())
        ' A delay that is no number is not saved, and OK says so.
        Dim notNumber = FillNew(main, "other", "K", delay:="abc")
        StartUi(Sub() notNumber.btnok.PerformClick())
        ' Only timer_int is matched, not the whole text, and the dialog must stay open after the
        ' message.
        Assert.Contains("timer_int", Message())
        Assert.True(RunUi(Function() notNumber.Visible))
        RunUi(Sub() notNumber.Close())
        ' After all these refusals, only the first snippet exists, in the table and in the grid
        ' alike.
        Assert.Equal(1, SavedRows().Count)
        Assert.Equal(1, RunUi(Function() main.dgtext.Rows.Count))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub EditAndDoubleClickChangeTheSnippetKeepingItsOwnHotkey()
        Dim main = OpenMain()
        Add(main, "one", "J")
        Add(main, "two", "K")
        ' Clicking row 1 selects "two", which Edit then loads into the dialog.
        ClickRow(main, 1)
        StartUi(Sub() main.btnedit.PerformClick())
        Dim dialog = Shown(Of frmfilltext)()
        Assert.Equal("two", RunUi(Function() dialog.txttext.Text))
        RunUi(Sub()
                  dialog.txttext.Text = "two edited"
                  dialog.btnok.PerformClick()
              End Sub)
        Assert.True(WaitFor(Function() Not dialog.Visible))
        ' The edit keeps key K, which the duplicate check must not count against the row being
        ' edited.
        Assert.False(RunUi(Function() MessageShows()), "its own hotkey is no duplicate")

        ClickRow(main, 0, clicks:=2)
        dialog = Shown(Of frmfilltext)()
        RunUi(Sub()
                  dialog.txttext.Text = "one edited"
                  dialog.chkshift.Checked = True
                  dialog.btnok.PerformClick()
              End Sub)
        Assert.True(WaitFor(Function() Not dialog.Visible))
        ' This edit fails on a delay that is no number, so its new text must reach neither the
        ' table nor the grid.
        ClickRow(main, 1, clicks:=2)
        dialog = Shown(Of frmfilltext)()
        RunUi(Sub()
                  dialog.txttext.Text = "not saved"
                  dialog.txttimeinterval.Text = "abc"
              End Sub)
        StartUi(Sub() dialog.btnok.PerformClick())
        Assert.Contains("timer_int", Message())
        RunUi(Sub() dialog.Close())

        ' Rows come back in ID order, so the first pair is the double-clicked row 0 and the second
        ' is the row changed through Edit.
        Assert.Equal({"one edited|True", "two edited|False"}, SavedRows().Cast(Of DataRow).Select(Function(row) row("text_to_type") & "|" & row("hot_shift")))
        Assert.Equal({"one edited|True", "two edited|False"}, RunUi(Function() main.dgtext.Rows.Cast(Of DataGridViewRow).Select(Function(row) row.Cells("text1").Value & "|" & row.Cells("hot_shift").Value).ToList()))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedSnippetAndItsHotkeyAndRenumbers()
        Dim main = OpenMain()
        Add(main, "one", "J")
        Add(main, "two", "K")
        Add(main, "three", "L")
        ' Delete before a row is clicked: the grid and the database stay alike.
        RunUi(Sub() main.btndelete.PerformClick())
        Assert.Equal(SavedRows().Count, RunUi(Function() main.dgtext.Rows.Count))
        ClickRow(main, 1)
        RunUi(Sub() main.btndelete.PerformClick())
        Assert.Equal({"one", "three"}, SavedRows().Cast(Of DataRow).Select(Function(row) CStr(row("text_to_type"))))
        ' The serial column is renumbered 1, 2 once the middle row is gone.
        Assert.Equal({"1 one", "2 three"}, RunUi(Function() main.dgtext.Rows.Cast(Of DataGridViewRow).Select(Function(row) row.Cells("serial").Value & " " & row.Cells("text1").Value).ToList()))
        ' Control+K is free again.
        Assert.NotEqual(0, RunUi(Function() frmautotyper.RegisterHotKey(main.Handle, 99, frmautotyper.MOD_CTRL, Asc("K"))))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub TheShortcutBoxTakesThePressedKeyAndTheActionSetsTheDelay()
        Dim main = OpenMain()
        StartUi(Sub() main.btnadd.PerformClick())
        Dim dialog = Shown(Of frmfilltext)()
        RunUi(Sub() dialog.chkshift.Checked = True)
        ' F5 is no letter, so taking it clears the Shift box ticked before; a held q then gives Q
        ' with Control alone ticked.
        Xdotool("key F5")
        Assert.True(WaitFor(Function() dialog.txtshortcut.Text = "F5"))
        Assert.Equal({False, False, False}, RunUi(Function() {dialog.chkcontrol.Checked, dialog.chkshift.Checked, dialog.chkalt.Checked}))
        Xdotool("keydown q sleep 0.3 keyup q")
        Assert.True(WaitFor(Function() dialog.txtshortcut.Text = "Q"))
        Assert.Equal({True, False, False}, RunUi(Function() {dialog.chkcontrol.Checked, dialog.chkshift.Checked, dialog.chkalt.Checked}))

        ' Choosing an action resets the delay box: Talker sets 0, Paste disables it and Typer sets
        ' 50, each read right after the change on the forms' thread.
        Assert.Equal("0", RunUi(Function()
                                    dialog.ctypetalk.Text = "Talker"
                                    Return dialog.txttimeinterval.Text
                                End Function))
        Assert.False(RunUi(Function()
                               dialog.ctypetalk.Text = "Paste"
                               Return dialog.txttimeinterval.Enabled
                           End Function))
        Assert.Equal("50", RunUi(Function()
                                     dialog.ctypetalk.Text = "Typer"
                                     Return dialog.txttimeinterval.Text
                                 End Function))
        RunUi(Sub()
                  dialog.Close()
                  main.Close()
              End Sub)
    End Sub
End Class
