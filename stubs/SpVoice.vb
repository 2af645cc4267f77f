' Stand-in for the SAPI voice (CreateObject("SAPI.spvoice")): a class with SAPI's ProgId and the
' two members that Timer2_Tick calls, speaking through espeak-ng. Compiled into the program only
' on non-Windows builds: the VB runtime here makes the class whose ProgId fits.
Imports System.Runtime.InteropServices

<ProgId("SAPI.SpVoice")>
Public Class SpVoice
    ''' <summary>SAPI's rate: 0 is the normal speed, +10 about three times as fast, -10 about a third.</summary>
    Public Property Rate() As Integer

    ''' <summary>Speaks the text and returns once it is spoken, as Speak does by default.</summary>
    Public Function Speak(ByVal Text As String) As Integer
        Dim wordsPerMinute = CInt(175 * 3 ^ (Rate / 10))
        Dim espeak = Diagnostics.Process.Start(New ProcessStartInfo("espeak-ng", "--stdin -s " & wordsPerMinute) With {.UseShellExecute = False, .RedirectStandardInput = True})
        espeak.StandardInput.Write(Text)
        espeak.StandardInput.Close()
        espeak.WaitForExit()
        Return 0
    End Function
End Class
