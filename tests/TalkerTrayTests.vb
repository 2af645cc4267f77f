Public Class TalkerTrayTests
    <Fact>
    Public Sub TalkerHotkeySpeaksItsTextAtItsRate()
        ' espeak-ng, as the program finds it on the PATH, notes what it is asked and speaks to a file.
        Dim heard = IO.Path.Combine(IO.Path.GetTempPath(), "autotyper-espeak")
        IO.Directory.CreateDirectory(heard)
        IO.File.Delete(IO.Path.Combine(heard, "said.wav"))
        IO.File.WriteAllText(IO.Path.Combine(heard, "espeak-ng"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & heard & "/args""" & vbLf &
                             "tee """ & heard & "/text"" | /usr/bin/espeak-ng ""$@"" -w """ & heard & "/said.wav""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & heard & "/espeak-ng").WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", heard & ":" & path)
        Try
            Dim main = OpenMain()
            Add(main, "Hello from the talker", "T", "Talker", "5")
            Xdotool("key ctrl+t")
            Assert.True(WaitFor(Function() IO.File.Exists(IO.Path.Combine(heard, "said.wav")) AndAlso New IO.FileInfo(IO.Path.Combine(heard, "said.wav")).Length > 1000, 15))
            Assert.Equal("--stdin -s 303", IO.File.ReadAllText(IO.Path.Combine(heard, "args")).Trim())
            Assert.Equal("Hello from the talker", IO.File.ReadAllText(IO.Path.Combine(heard, "text")))
            RunUi(Sub() main.Close())
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    <Fact>
    Public Sub HideToSystemTrayHidesTheWindowAndShowsTheIcon()
        Dim main = OpenMain()
        RunUi(Sub() main.btnminimize.PerformClick())
        Assert.True(WaitFor(Function() Not main.Visible AndAlso main.NotifyIcon1.Visible))
        RunUi(Sub()
                  main.NotifyIcon1.Visible = False
                  main.Close()
              End Sub)
    End Sub
End Class
