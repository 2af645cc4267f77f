''' <summary>
''' Exercises the register dialog and the trial limit, whose counter the tests write straight into
''' the registry under Software\DCMT1, value 1. The first test expects every serial tried to be
''' refused with one message while the program stays usable. The second expects the expiry message
''' both at start and on the timer's tick, then writes the counter back.
''' </summary>
Public Class LicenceTests
    ''' <summary>Sets the trial's minute counter and writes it out at once.</summary>
    Private Sub SetCounter(ByVal value As Object)
        ' Flush writes the value out before the form that reads it is opened.
        Using key = My.Computer.Registry.CurrentUser.CreateSubKey("Software\DCMT1")
            key.SetValue("1", value)
            key.Flush()
        End Using
    End Sub

    <Fact>
    Public Sub RegisterDialogShowsTheTrialAndTheServerRefusesEverySerial()
        Dim main = OpenMain()
        StartUi(Sub() main.RegisterToolStripMenuItem.PerformClick())
        Dim register = Shown(Of frmregister)()
        Assert.StartsWith("  This is not a registered version", RunUi(Function() register.txtregisterynote.Text))
        Assert.Equal({True, True, True}, RunUi(Function() {register.txtSN.Visible, register.btnregister.Visible, register.btnpurchase.Visible}))
        For Each serial In {"SHORT-SERIAL", "ABCDE-FGHIJ-KLMNO-PQRST-U"}
            RunUi(Sub() register.txtSN.Text = serial)
            StartUi(Sub() register.btnregister.PerformClick())
            Assert.Equal("Serial Number is not valid", Message())
        Next
        RunUi(Sub() register.btncancel.PerformClick())
        Settle()
        Assert.Equal(0, main.reg_completed)
        Assert.True(RunUi(Function() main.btnadd.Enabled))
        RunUi(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub PastItsLimitTheTrialExpiresAtStartAndOnItsMinuteTick()
        ' When the value is absent, GetValue gives 0, so the Finally writes 0 back.
        Dim before = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", 0)
        Try
            SetCounter(36060)
            OpenMain(show:=False)
            ' Shown through StartUi because the expiry message box is modal and would block RunUi.
            StartUi(Sub() Global.autotyper.My.MyProject.Forms.frmautotyper.Show())
            Assert.StartsWith("Thank you for trying", Message())
            Dim main = Shown(Of frmautotyper)()
            Assert.False(RunUi(Function() main.btnadd.Enabled))

            SetCounter(18060)
            main = OpenMain()
            Assert.True(RunUi(Function() main.btnadd.Enabled))
            ' The minute passes in a second.
            RunUi(Sub() main.Timer1.Interval = 1000)
            Assert.StartsWith("Thank you for trying", Message())
            Assert.True(WaitFor(Function() Not main.btnadd.Enabled))
            ' One tick adds 60 to the counter, so 18060 becomes 18120; it is read back as a Long.
            Assert.Equal(18120L, CLng(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", 0)))
            RunUi(Sub() main.Close())
        Finally
            SetCounter(before)
        End Try
    End Sub
End Class
