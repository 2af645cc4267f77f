Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives the program's forms on one thread, as the program runs them: a default instance
''' (frmautotyper, frmfilltext) belongs to the thread that makes it. Needs the X display, the
''' window manager and the stand-ins that stubs/start.sh starts.
''' </summary>
Module Desktop
    Private ReadOnly invoker As Control = StartUiThread()

    Private Function StartUiThread() As Control
        IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Dim made As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 ' A fault in a handler ends the run instead of waiting in an error dialog.
                                 Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                                 made = New Control()
                                 made.CreateControl()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne()
        Return made
    End Function

    ''' <summary>Runs a step on the forms' thread and waits for it; a thread that a fault ended fails the test.</summary>
    Sub RunUi(ByVal [step] As Action)
        Dim running = invoker.BeginInvoke([step])
        Assert.True(running.AsyncWaitHandle.WaitOne(60000), "the forms' thread does not answer")
        invoker.EndInvoke(running)
    End Sub

    Function RunUi(Of T)(ByVal read As Func(Of T)) As T
        Dim result As T
        RunUi(Sub() result = read())
        Return result
    End Function

    Private ReadOnly started As New List(Of IAsyncResult)
    Private fault As Exception

    ''' <summary>Starts a step on the forms' thread without waiting: one that opens a modal dialog.</summary>
    Sub StartUi(ByVal [step] As Action)
        started.Add(invoker.BeginInvoke(New Action(Sub()
                                                       Try
                                                           [step]()
                                                       Catch ex As Exception
                                                           fault = ex
                                                       End Try
                                                   End Sub)))
    End Sub

    ''' <summary>Waits until every started step has ended, its dialogs closed, and none failed.</summary>
    Sub Settle()
        Assert.True(WaitFor(Function() started.All(Function(s) s.IsCompleted)), "a dialog is still open")
        started.Clear()
        If fault IsNot Nothing Then
            Dim failed = fault
            fault = Nothing
            Throw New Exception("a step failed", failed)
        End If
    End Sub

    ''' <summary>Waits, with the forms' thread running, until done says yes or the time is up.</summary>
    Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim limit = Date.Now.AddSeconds(seconds)
        Do
            If RunUi(done) Then Return True
            Thread.Sleep(50)
        Loop While Date.Now < limit
        Return False
    End Function

    ''' <summary>The first shown form of type T (that fits), once it shows.</summary>
    Function Shown(Of T As Form)(Optional ByVal fits As Func(Of T, Boolean) = Nothing) As T
        Dim found As T = Nothing
        Dim showed = WaitFor(Function()
                                 found = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible AndAlso (fits Is Nothing OrElse fits(f)))
                                 Return found IsNot Nothing
                             End Function)
        Assert.True(showed, GetType(T).Name & " did not show")
        Thread.Sleep(150) ' a dialog shows before its modal loop runs
        Return found
    End Function

    Function MessageShows() As Boolean
        Return Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
    End Function

    ''' <summary>The text of the message box that shows; the box is closed.</summary>
    Function Message() As String
        Dim box = Shown(Of Form)(Function(f) f.GetType().Name = "MessageBoxForm")
        Dim shownText = RunUi(Function()
                         Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                         box.Close()
                         Return text
                     End Function)
        ' The step that showed it goes on once its modal loop has ended.
        If started.Count > 0 Then Assert.True(WaitFor(Function() started.Last().IsCompleted))
        Return shownText
    End Function

    ''' <summary>
    ''' Opens the main window as My.Application does, after closing what a test left open; fresh
    ''' gives it a new database in the working folder, firstStart makes it the very first start.
    ''' </summary>
    Function OpenMain(Optional ByVal fresh As Boolean = True, Optional ByVal firstStart As Boolean = False, Optional ByVal show As Boolean = True) As frmautotyper
        RunUi(Sub()
                  For Each open In Application.OpenForms.Cast(Of Form).ToList()
                      open.Close()
                  Next
              End Sub)
        Settle()
        If fresh Then IO.File.Delete("autotyper.accdb")
        If firstStart Then My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\DSEE1").DeleteValue("EM", False)
        If Not show Then Return Nothing
        Return RunUi(Function()
                         Dim main = Global.autotyper.My.MyProject.Forms.frmautotyper
                         main.Show()
                         main.Activate()
                         Return main
                     End Function)
    End Function

    ''' <summary>Opens the snippet dialog from Add New and fills it as a user does, not yet pressing OK.</summary>
    Function FillNew(ByVal main As frmautotyper, ByVal text As String, ByVal key As String, Optional ByVal action As String = "Typer",
                     Optional ByVal delay As String = "20", Optional ByVal textCase As String = "rtypeasitis") As frmfilltext
        Settle()
        StartUi(Sub() main.btnadd.PerformClick())
        Dim dialog = Shown(Of frmfilltext)()
        Thread.Sleep(200) ' its timer takes any key pressed before, as a user's dialog would
        RunUi(Sub()
                  dialog.ctypetalk.Text = action
                  dialog.txtshortcut.Text = key
                  dialog.txttimeinterval.Text = delay
                  dialog.txttext.Text = text
                  DirectCast(dialog.Controls.Find(textCase, True)(0), RadioButton).Checked = True
              End Sub)
        Thread.Sleep(200) ' the dialog's timer applies its modifier rules to the key
        Return dialog
    End Function

    ''' <summary>Adds a snippet with Add New, the dialog and OK.</summary>
    Sub Add(ByVal main As frmautotyper, ByVal text As String, ByVal key As String, Optional ByVal action As String = "Typer",
            Optional ByVal delay As String = "20", Optional ByVal textCase As String = "rtypeasitis")
        Dim dialog = FillNew(main, text, key, action, delay, textCase)
        RunUi(Sub() dialog.btnok.PerformClick())
        Assert.True(WaitFor(Function() Not dialog.Visible))
    End Sub

    ''' <summary>Runs xdotool with these commands: keys and the mouse used as a user uses them.</summary>
    Sub Xdotool(ByVal commands As String)
        Diagnostics.Process.Start(New ProcessStartInfo("xdotool", commands) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>Clicks (or double-clicks) a grid row as a user does.</summary>
    Sub ClickRow(ByVal main As frmautotyper, ByVal row As Integer, Optional ByVal clicks As Integer = 1)
        Dim point = RunUi(Function() main.dgtext.PointToScreen(main.dgtext.GetCellDisplayRectangle(main.dgtext.Columns("text1").Index, row, False).Location))
        Xdotool(String.Format("mousemove {0} {1} click --repeat {2} --delay 80 1", point.X + 5, point.Y + 5, clicks))
    End Sub

    ''' <summary>A plain form with a text box, in place of the program a user types into.</summary>
    Function TypingTarget() As TextBox
        Dim box = RunUi(Function()
                            Dim form As New Form With {.Text = "target"}
                            Dim typed As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill}
                            form.Controls.Add(typed)
                            form.Show()
                            form.Activate()
                            typed.Focus()
                            Return typed
                        End Function)
        Assert.True(WaitFor(Function() Form.ActiveForm Is box.FindForm()))
        Return box
    End Function

    ''' <summary>The table's rows, as the database holds them.</summary>
    Function SavedRows() As DataRowCollection
        Dim saved As New DataTable
        Using database As New Mono.Data.Sqlite.SqliteConnection("Data Source=autotyper.accdb")
            Call New Mono.Data.Sqlite.SqliteDataAdapter("select * from autotyper ORDER BY ID ASC", database).Fill(saved)
        End Using
        Return saved.Rows
    End Function
End Module
