' Stand-in for the Windows shell opening a page, Process.Start(url), which Mono 6.8 can't do (its
' shell-execute gives up before it runs xdg-open): Start hands the address, as one argument and
' without a shell, to xdg-open, which opens it in the desktop's browser. Compiled into the program
' only on non-Windows builds: a class in the program's namespace is found before
' System.Diagnostics.Process.
Public Class Process
    Public Shared Function Start(ByVal fileName As String) As Diagnostics.Process
        Return Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False})
    End Function
End Class
