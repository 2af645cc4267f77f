''' <summary>
''' Checks the very first start and a restart over a kept database. The first start must add one
''' line, ending with the user name, to the vendor site's log. The restart must still register the
''' saved hotkeys and list both snippets, with their modifiers and actions, in the grid.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub FirstStartTellsTheVendorSiteAndARestartListsTheSavedSnippets()
        Const notices = "/tmp/autotyper-vendor-site.log"
        ' Lines are counted before and after, since the log may already hold earlier runs.
        Dim before = If(IO.File.Exists(notices), IO.File.ReadAllLines(notices).Length, 0)
        Dim main = OpenMain(firstStart:=True)
        Dim lines = IO.File.ReadAllLines(notices)
        Assert.Equal(before + 1, lines.Length)
        Assert.EndsWith("new install: " & Environment.UserName, lines.Last())

        Dim dialog = FillNew(main, "first text", "J")
        RunUi(Sub()
                  dialog.chkshift.Checked = True
                  dialog.chkalt.Checked = True
                  dialog.btnok.PerformClick()
              End Sub)
        Add(main, "Second text", "F7", "Paste")
        ' The restart is a first start again, with the vendor site out of reach: the start goes on.
        Dim settings = Global.autotyper.My.MySettings.Default
        settings("vendor_site") = "127.0.0.1:9"
        Try
            main = OpenMain(fresh:=False, firstStart:=True)
        Finally
            ' Reload drops the unsaved vendor_site change, so later tests see the stored setting.
            settings.Reload()
        End Try
        ' Control+Shift+Alt+J is registered again: it is taken.
        Assert.Equal(0, RunUi(Function() frmautotyper.RegisterHotKey(main.Handle, 99, frmautotyper.MOD_CTRL + frmautotyper.MOD_SHIFT + frmautotyper.MOD_ALT, Asc("J"))))
        Dim shown = RunUi(Function() main.dgtext.Rows.Cast(Of DataGridViewRow).Select(Function(row) String.Join("|",
                              {"serial", "comments", "text1", "hot_control", "hot_shift", "hot_alt", "shortcut", "typer_talker"}.Select(Function(cell) CStr(row.Cells(cell).Value)))).ToList())
        ' Serials run 1 and 2 in saved order, and comments is empty for both snippets.
        Assert.Equal({"1||first text|True|True|True|J|Typer", "2||Second text|False|False|False|F7|Paste"}, shown)
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub AboutDialogShowsTheProgramName()
        Dim main = OpenMain()
        StartUi(Sub() main.AboutToolStripMenuItem.PerformClick())
        Dim about = Shown(Of frmabout)()
        ' lblproduct shows the assembly's product name, which here is autotyper.
        Assert.Equal("autotyper", RunUi(Function() about.lblproduct.Text))
        RunUi(Sub() about.btnok.PerformClick())
        Assert.True(WaitFor(Function() Not about.Visible))
        RunUi(Sub() main.Close())
    End Sub
End Class
