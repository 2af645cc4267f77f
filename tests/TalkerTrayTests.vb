''' <summary>
''' Drives the running program through X and checks two behaviours end to end. One test puts a
''' wrapper script for espeak-ng first on PATH, which records its arguments and input and passes
''' them to the real espeak-ng to write a WAV file. The other hides the window to the tray and
''' double-clicks the icon, whose screen position is read from the xwininfo tree. PATH is restored
''' in Finally whatever the test's outcome.
''' </summary>
Public Class TalkerTrayTests
    <Fact>
    Public Sub TalkerHotkeySpeaksItsTextAtItsRate()
        ' espeak-ng, as the program finds it on the PATH, notes what it is asked and speaks to a file.
        Dim heard = IO.Path.Combine(IO.Path.GetTempPath(), "autotyper-espeak")
        IO.Directory.CreateDirectory(heard)
        ' Removes the WAV from an earlier run so that the wait below sees only this run's output;
        ' File.Delete does not fail when the file is absent.
        IO.File.Delete(IO.Path.Combine(heard, "said.wav"))
        ' The wrapper writes its arguments to args, copies stdin to text through tee, and forwards
        ' both to /usr/bin/espeak-ng with -w so the speech lands in said.wav.
        IO.File.WriteAllText(IO.Path.Combine(heard, "espeak-ng"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & heard & "/args""" & vbLf &
                             "tee """ & heard & "/text"" | /usr/bin/espeak-ng ""$@"" -w """ & heard & "/said.wav""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & heard & "/espeak-ng").WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' Prepending the folder makes the program find the wrapper before the real espeak-ng.
        Environment.SetEnvironmentVariable("PATH", heard & ":" & path)
        Try
            Dim main = OpenMain()
            Add(main, "Hello from the talker", "T", "Talker", "5")
            Xdotool("key ctrl+t")
            ' Waits up to 15 for a WAV over 1000 bytes, so that a file that has only just been
            ' started does not count.
            Assert.True(WaitFor(Function() IO.File.Exists(IO.Path.Combine(heard, "said.wav")) AndAlso New IO.FileInfo(IO.Path.Combine(heard, "said.wav")).Length > 1000, 15))
            ' The rate 5 given to the entry is expected to reach espeak-ng as speed 303, with the
            ' text arriving on stdin.
            Assert.Equal("--stdin -s 303", IO.File.ReadAllText(IO.Path.Combine(heard, "args")).Trim())
            Assert.Equal("Hello from the talker", IO.File.ReadAllText(IO.Path.Combine(heard, "text")))
            RunUi(Sub() main.Close())
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    ''' <summary>The middle of the tray icon on the screen, as X has it: the grandchild of trayer's "panel" window.</summary>
    Private Function TrayIconMiddle() As Drawing.Point?
        Dim xwininfo = Diagnostics.Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Keeps the tree from the line naming the panel window onward; with no such window the
        ' list is empty.
        Dim lines = xwininfo.StandardOutput.ReadToEnd().Split(ChrW(10)).SkipWhile(Function(line) Not line.Contains("""panel""")).ToList()
        If lines.Count = 0 Then Return Nothing
        Dim indent = Function(line As String) line.Length - line.TrimStart().Length
        ' Only lines indented deeper than the panel belong to its subtree, and the loop stops at
        ' the first line back at its level.
        For Each line In lines.Skip(1).TakeWhile(Function(l) indent(l) > indent(lines(0)))
            ' Groups 1 and 2 are the width and height; groups 3 and 4 are the absolute position
            ' that xwininfo prints after the relative one.
            Dim window = Text.RegularExpressions.Regex.Match(line, "^\s+0x\w+ .* (\d+)x(\d+)\+-?\d+\+-?\d+ +\+(-?\d+)\+(-?\d+)$")
            ' Requiring at least six more columns than the panel line skips its direct child and
            ' takes the first deeper window.
            If window.Success AndAlso indent(line) >= indent(lines(0)) + 6 Then
                Dim part = Function(n As Integer) CInt(window.Groups(n).Value)
                ' For example, 24x24 at +100+5 gives (112, 17).
                Return New Drawing.Point(part(3) + part(1) \ 2, part(4) + part(2) \ 2)
            End If
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub HideToSystemTrayAndADoubleClickOnTheIconBringsTheWindowBack()
        Dim main = OpenMain()
        ' The second round checks that the icon still works after the window has come back once.
        For round = 1 To 2
            RunUi(Sub() main.btnminimize.PerformClick())
            Assert.True(WaitFor(Function() Not main.Visible AndAlso main.NotifyIcon1.Visible))
            Dim icon As Drawing.Point? = Nothing
            Assert.True(WaitFor(Function()
                                    icon = TrayIconMiddle()
                                    Return icon.HasValue
                                End Function), "no tray icon on the display")
            Threading.Thread.Sleep(500) ' the tray lays its icon out
            ' The position found first may be stale, so it is read again.
            icon = TrayIconMiddle()
            ' Two left clicks 80 ms apart form the double-click.
            Xdotool(String.Format("mousemove {0} {1} click --repeat 2 --delay 80 1", icon.Value.X, icon.Value.Y))
            ' Bringing the window back must also hide the tray icon.
            Assert.True(WaitFor(Function() main.Visible AndAlso Not main.NotifyIcon1.Visible), "round " & round)
        Next
        RunUi(Sub() main.Close())
    End Sub
End Class
