''' <summary>
''' Checks that the Tutorial and Share on Twitter menu items and the register dialog's Purchase
''' button each pass one whole address to the browser. BROWSER points at a shell script that appends
''' each argument it gets as one line of a file. The test then compares that file's lines, in click
''' order, with the expected addresses.
''' </summary>
Public Class HelpLinkTests
    <Fact>
    Public Sub HelpLinksAndPurchaseHandTheirWholeAddressToTheBrowser()
        ' The browser that xdg-open finds through BROWSER notes each address it is given.
        Dim browsed = IO.Path.Combine(IO.Path.GetTempPath(), "autotyper-browser")
        Dim pages = IO.Path.Combine(browsed, "pages")
        IO.Directory.CreateDirectory(browsed)
        ' Deleting the notes file first means opened counts only this run's addresses.
        IO.File.Delete(pages)
        IO.File.WriteAllText(IO.Path.Combine(browsed, "browser"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" >> """ & pages & """" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & browsed & "/browser").WaitForExit()
        ' opened(n) waits until the file holds exactly n lines, so an address split into several
        ' arguments would show up as extra lines and fail the count.
        Dim opened = Function(count As Integer) WaitFor(Function() IO.File.Exists(pages) AndAlso IO.File.ReadAllLines(pages).Length = count)
        Dim before = Environment.GetEnvironmentVariable("BROWSER")
        Environment.SetEnvironmentVariable("BROWSER", browsed & "/browser")
        Try
            Dim main = OpenMain()
            RunUi(Sub() main.TutorialToolStripMenuItem.PerformClick())
            Assert.True(opened(1))
            RunUi(Sub() main.ShareOnTwitterToolStripMenuItem.PerformClick())
            Assert.True(opened(2))
            StartUi(Sub() main.RegisterToolStripMenuItem.PerformClick())
            Dim register = Shown(Of frmregister)()
            RunUi(Sub() register.btnpurchase.PerformClick())
            Assert.True(opened(3))
            Assert.Equal({"http://www.vendorsite.example/smart-auto-typer-talker.html",
                          "http://twitter.com/share?text=An%20Awesome%20Auto%20Typer%20And%20Talker&url=http://www.vendorsite.example",
                          RunUi(Function() register.Label10.Text)}, IO.File.ReadAllLines(pages))
            RunUi(Sub() register.btncancel.PerformClick())
            Settle()
            Assert.True(RunUi(Function() main.Visible))
            RunUi(Sub() main.Close())
        Finally
            Environment.SetEnvironmentVariable("BROWSER", before)
        End Try
    End Sub
End Class
