Imports System.Data.OleDb
Imports System.Data
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net

''' <summary>
''' Keeps a grid of text snippets loaded from a local OleDb table, registers a global hotkey for
''' each one, and on a press either types the snippet one character at a time, pastes it in one go,
''' or speaks it through SAPI. WndProc catches WM_HOTKEY and passes the ID to handleHotKeyEvent,
''' which resets the character index and starts Timer2. Timer2_Tick then finds the grid row with
''' that ID and does one step per tick. A row's database ID, its grid ID cell and its hotkey ID are
''' the same number, so load, delete, enable and disable must keep them in step. Load also runs
''' check_reg, which validates a stored serial against a remote MySQL table and the motherboard
''' serial, or else drives a trial counter that Timer1 advances in the registry and in a text file.
''' </summary>
Public Class frmautotyper
    ''' <summary>
    ''' Bit flags passed as fsModifiers to RegisterHotKey; combinations are built with Or, e.g.
    ''' Control Or Alt = 3.
    ''' </summary>
    Public Enum KeyModifier
        None = 0
        Alt = &H1
        Control = &H2
        Shift = &H4
        Winkey = &H8
    End Enum
    ''' <summary>
    ''' i is the index of the next character Timer2_Tick will type and must survive between ticks;
    ''' it is reset to 0 on each hotkey press and when the text ends. j holds the length of the text
    ''' being typed.
    ''' </summary>
    Dim i, j, k, m As Integer
    ''' <summary>
    ''' hotkey_id is the ID from the last WM_HOTKEY (-1 for Escape); hotkey_row is the grid row
    ''' index whose ID cell matched it.
    ''' </summary>
    Dim hotkey_id, hotkey_row As Integer
    ''' <summary>
    ''' Holds the snippet after any case conversion, rebuilt on every tick.
    ''' </summary>
    Dim str As String
    ''' <summary>
    ''' Set to 1 once the trial counter passes its limit and to 0 while it is still under it.
    ''' </summary>
    Public reg_count_finished As Integer
    ''' <summary>
    ''' Set to 1 when check_reg accepts the stored serial, 0 when it falls back to the trial path.
    ''' </summary>
    Public reg_completed As Integer
    Dim mysqlconnection As MySqlConnection
    Public sql As String
    Public dbcomm As MySqlCommand
    Public dbread As MySqlDataReader
    ''' <summary>
    ''' Registrations are tied to this form's handle, so WM_HOTKEY arrives in WndProc with the
    ''' registered id in WParam.
    ''' </summary>
    Public Declare Function RegisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Public Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer
    ''' <summary>
    ''' Milliseconds since system start; Sleep measures its wait with it.
    ''' </summary>
    Private Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As UInteger
    ''' <summary>
    ''' -1 means no row is selected; btndelete does nothing in that state.
    ''' </summary>
    Public selected_id As Integer = -1
    Public selected_row As Integer
    Public Declare Function GetAsyncKeyState Lib "user32" Alias "GetAsyncKeyState" (ByVal vkey As Integer) As Integer
    ''' <summary>
    ''' Releases only hotkey id 1 on the given form.
    ''' </summary>
    Public Overloads Shared Sub unregisterHotkeys(ByRef sourceForm As System.Windows.Forms.Form)
        UnregisterHotKey(sourceForm.Handle, 1)
    End Sub
    Public hotkeys_enabled As Boolean
    Private Const WM_HOTKEY As Integer = &H312
    Public Const MOD_ALT As Integer = &H1
    Public Const MOD_SHIFT As Integer = &H4
    Public Const MOD_CTRL As Integer = &H2
    Public Const MOD_WIN As Integer = &H8
    ''' <summary>
    ''' While the fill_text_opened flag is true, a press only stops any typing in progress.
    ''' Otherwise the character index restarts at 0, and Timer2 starts after Sleep(1), so the first
    ''' step runs about a second after the press.
    ''' </summary>
    Public Sub handleHotKeyEvent(ByVal hotkeyID As Integer)
        If fill_text_opened = True Then
            Timer2.Stop()
        Else
            Timer2.Stop()
            hotkey_id = hotkeyID
            i = 0

            Sleep(1)

            Timer2.Start()

        End If
    End Sub
    ''' <summary>
    ''' Every message still reaches the base handler; hotkey messages are handled first.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_HOTKEY Then
            Me.handleHotKeyEvent(m.WParam.ToInt32)
        End If
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Busy-waits while pumping messages, so the UI stays responsive and other events, another
    ''' hotkey included, can run during the wait. Example: Seconds = 1 gives Start = now + 1000 ms.
    ''' </summary>
    Public Sub Sleep(ByVal Seconds As Long)
        Dim Start As Long = GetTickCount + (Seconds * 1000) ' Ticks are in Ms
        Do Until GetTickCount >= Start
            Application.DoEvents()
        Loop
    End Sub
   
    ''' <summary>
    ''' Mode 1 tells frmfilltext to add a new record; the wait cursor stays until the modal dialog
    ''' closes.
    ''' </summary>
    Private Sub btnadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadd.Click
        fill_text_type = 1
        Me.Cursor = Cursors.WaitCursor
        frmfilltext.ShowDialog()
        frmfilltext.BringToFront()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Releases the hotkey of every ID in the grid; only IDs present in the grid are released.
    ''' </summary>
    Private Sub frmautotyper_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim i As Integer
        For i = 0 To dgtext.Rows.Count - 1
            UnregisterHotKey(Me.Handle, dgtext.Rows(i).Cells("ID").Value)
        Next
    End Sub

    Private Sub frmautotyper_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A first-run marker; any value other than 1, including an absent one, counts as a first
        ' start.
        Dim install_noted As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\DSEE1", "EM", Nothing)
        If install_noted <> 1 Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\DSEE1")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\DSEE1", "EM", "1")
            ' One-time GET to the configured vendor server, with the Windows user name after a
            ' line break in the query string.
            Dim request As WebRequest = WebRequest.Create("http://" & My.Settings.vendor_site & "/files/post1.php?w=" & vbCrLf & Environment.UserName)
            ' A WebException from the request is swallowed, so an offline first start still loads.
            Try
                request.GetResponse().Close()
            Catch ex As WebException
            End Try
        End If

        ' check_reg runs before the hotkeys are set up and may disable Timer1 and btnadd.
        reg_count_finished = 0
        check_reg()



        ' Button states match hotkeys_enabled being True.
        btnenable.Enabled = False
        btndisable.Enabled = True


        hotkeys_enabled = True
        fill_text_type = ""

        opencnnx()
        Dim i As Integer
        ' Fill opens and closes the connection itself if it is closed; rows come back in ascending
        ' ID order.
        Dim da1 As New OleDbDataAdapter("select * from autotyper ORDER BY ID ASC", cnnX)
        Dim ds1 As New DataSet

        Dim cbx As New OleDbCommandBuilder(da1)

        da1.Fill(ds1, "autotyper")
        ' One empty grid row is added per record first, so grid row i lines up with table row i in
        ' the loop below.
        dgtext.Rows.Clear()
        For i = 0 To ds1.Tables(0).Rows.Count - 1
            dgtext.Rows.Add()
        Next
        ' Escape is registered with ID -1. A press goes through handleHotKeyEvent, which starts
        ' Timer2, and the next tick sees hotkey_id = -1 and stops, halting any typing.
        RegisterHotKey(Me.Handle, -1, KeyModifier.None, Keys.Escape)
        Dim vkey As Integer
        For i = 0 To ds1.Tables(0).Rows.Count - 1

            ' Maps F-key names to virtual key codes for the no-modifier case. For other names vkey
            ' keeps its value from an earlier row, or 0 on the first row.
            Select Case ds1.Tables(0).Rows(i)("short_cut")
                Case "F1" : vkey = Keys.F1
                Case "F2" : vkey = Keys.F2
                Case "F3" : vkey = Keys.F3
                Case "F4" : vkey = Keys.F4
                Case "F5" : vkey = Keys.F5
                Case "F6" : vkey = Keys.F6
                Case "F7" : vkey = Keys.F7
                Case "F8" : vkey = Keys.F8
                Case "F9" : vkey = Keys.F9
                Case "F10" : vkey = Keys.F10
                Case "F11" : vkey = Keys.F11
                Case "F12" : vkey = Keys.F12
                Case "F13" : vkey = Keys.F13
                Case "F14" : vkey = Keys.F14
                Case "F15" : vkey = Keys.F15
                Case "F16" : vkey = Keys.F16
                Case "F17" : vkey = Keys.F17
                Case "F18" : vkey = Keys.F18
                Case "F19" : vkey = Keys.F19
                Case "F20" : vkey = Keys.F20
                Case "F21" : vkey = Keys.F21
                Case "F22" : vkey = Keys.F22
                Case "F23" : vkey = Keys.F23
                Case "F24" : vkey = Keys.F24

            End Select
            ' The eight checks cover each Control/Shift/Alt combination once. With any modifier
            ' the key code is Asc of the shortcut's first character; for example, "A" gives 65,
            ' which equals Keys.A.
            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Control, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If

            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Shift, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Shift Or KeyModifier.Control, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Alt, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Control Or KeyModifier.Alt, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Alt Or KeyModifier.Shift, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If

            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Control Or KeyModifier.Shift Or KeyModifier.Alt, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                ' Only the no-modifier case uses the F-key code from the Select Case above.
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.None, vkey)
            End If
            ' serial is a 1-based display number, unlike ID, which is the database key and hotkey
            ' id.
            dgtext.Rows(i).Cells("serial").Value = i + 1
            dgtext.Rows(i).Cells("ID").Value = ds1.Tables(0).Rows(i)("ID")
            dgtext.Rows(i).Cells("comments").Value = ds1.Tables(0).Rows(i)("comments")
            ' The text column is read by Timer2_Tick and by the edit dialog.
            dgtext.Rows(i).Cells("text1").Value = ds1.Tables(0).Rows(i)("text_to_type")
            dgtext.Rows(i).Cells("hot_control").Value = ds1.Tables(0).Rows(i)("hot_control")
            dgtext.Rows(i).Cells("hot_shift").Value = ds1.Tables(0).Rows(i)("hot_shift")
            dgtext.Rows(i).Cells("hot_alt").Value = ds1.Tables(0).Rows(i)("hot_alt")
            dgtext.Rows(i).Cells("shortcut").Value = ds1.Tables(0).Rows(i)("short_cut")
            dgtext.Rows(i).Cells("time_int").Value = ds1.Tables(0).Rows(i)("timer_int")
            dgtext.Rows(i).Cells("typer_talker").Value = ds1.Tables(0).Rows(i)("typer_talker")
            dgtext.Rows(i).Cells("rtypeasitis").Value = ds1.Tables(0).Rows(i)("rtypeasitis")
            dgtext.Rows(i).Cells("rcapital").Value = ds1.Tables(0).Rows(i)("rcapital")
            dgtext.Rows(i).Cells("rtypeproper").Value = ds1.Tables(0).Rows(i)("rtypeproper")
            dgtext.Rows(i).Cells("rtypelower").Value = ds1.Tables(0).Rows(i)("rtypelower")
        Next

        cnnX.Close()
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a failing step does not end typing; Err.Number is checked after
    ''' SendKeys below.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        If hotkeys_enabled = True Then


            ' -1 comes only from the Escape hotkey.
            If hotkey_id = -1 Then
                Timer2.Stop()
            Else
                ' Linear search for the row with the pressed ID; if none matches, hotkey_row keeps
                ' its previous value.
                For Each row As DataGridViewRow In dgtext.Rows

                    If row.Cells("ID").Value = hotkey_id Then
                        hotkey_row = row.Index
                        Exit For
                    End If
                Next
                ' Case options are applied in order and the last true one wins; with rtypeasitis
                ' the text is kept as stored. Example: "hello world" with rtypeproper set becomes
                ' "Hello World".
                str = ""
                str = dgtext.Rows(hotkey_row).Cells("text1").Value
                If dgtext.Rows(hotkey_row).Cells("rcapital").Value = True Then
                    str = ""
                    str = StrConv(dgtext.Rows(hotkey_row).Cells("text1").Value, VbStrConv.Uppercase)
                End If
                If dgtext.Rows(hotkey_row).Cells("rtypeproper").Value = True Then
                    str = ""
                    str = StrConv(dgtext.Rows(hotkey_row).Cells("text1").Value, VbStrConv.ProperCase)
                End If
                If dgtext.Rows(hotkey_row).Cells("rtypelower").Value = True Then
                    str = ""
                    str = StrConv(dgtext.Rows(hotkey_row).Cells("text1").Value, VbStrConv.Lowercase)
                End If

                ' In Typer mode time_int is the tick interval in milliseconds, so each tick sends
                ' one character.
                If dgtext.Rows(hotkey_row).Cells("typer_talker").Value = "Typer" Then
                    Timer2.Interval = dgtext.Rows(hotkey_row).Cells("time_int").Value
                    ' The length comes from the unconverted cell text, while characters are taken
                    ' from str.
                    j = Len(dgtext.Rows(hotkey_row).Cells("text1").Value)
                    If i < j Then

                        If i > 0 Then
                            ' A LF right after a CR is skipped because the CR already produced the
                            ' line break. Example "a\r\nb": the ticks send a, send CR, skip LF,
                            ' then send b.
                            If str.Substring(i, 1) = vbLf And str.Substring(i - 1, 1) = vbCr Then
                                i = i + 1
                            Else
                                SendKeys.Send(str.Substring(i, 1))

                                ' "+" and "%" are SendKeys codes for Shift and Alt, so they are
                                ' resent in braces to be typed literally. An error 5 from the
                                ' plain send triggers the same braced resend.
                                If Err.Number = 5 Or str.Substring(i, 1) = "+" Or str.Substring(i, 1) = "%" Then
                                    SendKeys.Send("{" & str.Substring(i, 1) & "}")

                                End If
                                i = i + 1

                            End If
                            Exit Sub
                        Else
                            ' At index 0 there is no previous character, so the CR/LF check is not
                            ' needed.
                            SendKeys.Send(str.Substring(i, 1))

                            If Err.Number = 5 Or str.Substring(i, 1) = "+" Or str.Substring(i, 1) = "%" Then
                                SendKeys.Send("{" & str.Substring(i, 1) & "}")

                            End If
                            i = i + 1
                            Exit Sub
                        End If

                    Else
                        ' End of text: stop and reset the index so the next press starts from the
                        ' beginning.
                        Timer2.Stop()
                        i = 0
                        Exit Sub
                    End If
                Else
                    If dgtext.Rows(hotkey_row).Cells("typer_talker").Value = "Paste" Then
                        ' The whole converted string goes to SendKeys in one call, without the
                        ' per-character bracing that Typer mode uses.
                        SendKeys.Send(str)
                        Timer2.Stop()
                    Else
                        ' The SAPI voice is created late-bound on each tick that reaches this
                        ' branch.
                        Dim voice = CreateObject("SAPI.spvoice")


                        If dgtext.Rows(hotkey_row).Cells("typer_talker").Value = "Talker" Then
                            ' In Talker mode time_int is the SAPI speaking rate rather than a
                            ' delay, and the unconverted text is spoken.
                            voice.Rate = dgtext.Rows(hotkey_row).Cells("time_int").Value
                            voice.speak(dgtext.Rows(hotkey_row).Cells("text1").Value)
                            Timer2.Stop()

                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next covers header clicks, where RowIndex is -1; the stored row and ID drive
    ''' btnedit and btndelete.
    ''' </summary>
    Private Sub dgtext_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgtext.CellClick
        On Error Resume Next
        selected_id = dgtext.Rows(e.RowIndex).Cells("ID").Value
        selected_row = e.RowIndex
    End Sub
    ''' <summary>
    ''' Opens the target through the shell's default handler.
    ''' </summary>
    Sub Navigate(ByVal NavTo As String)

        Process.Start(NavTo)

    End Sub
    ''' <summary>
    ''' Opens frmfilltext in edit mode (2), loaded with the clicked row's values; txtrownum passes
    ''' the row index back to the dialog.
    ''' </summary>
    Private Sub dgtext_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgtext.CellDoubleClick
        On Error Resume Next
        fill_text_type = 2
        frmfilltext.txtrownum.Text = e.RowIndex
        frmfilltext.chkcontrol.Checked = dgtext.Rows(e.RowIndex).Cells("hot_control").Value
        frmfilltext.chkshift.Checked = dgtext.Rows(e.RowIndex).Cells("hot_shift").Value
        frmfilltext.chkalt.Checked = dgtext.Rows(e.RowIndex).Cells("hot_alt").Value
        frmfilltext.txtshortcut.Text = dgtext.Rows(e.RowIndex).Cells("shortcut").Value
        frmfilltext.txttimeinterval.Text = dgtext.Rows(e.RowIndex).Cells("time_int").Value
        frmfilltext.txtcomments.Text = dgtext.Rows(e.RowIndex).Cells("comments").Value
        frmfilltext.txttext.Text = dgtext.Rows(e.RowIndex).Cells("text1").Value
        frmfilltext.txtid.Text = dgtext.Rows(e.RowIndex).Cells("ID").Value
        frmfilltext.ctypetalk.Text = dgtext.Rows(e.RowIndex).Cells("typer_talker").Value

        frmfilltext.rtypeasitis.Checked = dgtext.Rows(e.RowIndex).Cells("rtypeasitis").Value
        frmfilltext.rcapital.Checked = dgtext.Rows(e.RowIndex).Cells("rcapital").Value
        frmfilltext.rtypeproper.Checked = dgtext.Rows(e.RowIndex).Cells("rtypeproper").Value
        frmfilltext.rtypelower.Checked = dgtext.Rows(e.RowIndex).Cells("rtypelower").Value
        frmfilltext.ShowDialog()
        frmfilltext.BringToFront()
    End Sub


    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        On Error Resume Next
        If Not selected_id = -1 Then
            opencnnx()
            cnnX.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cnnX
            ' OleDb parameters are positional, so the "?" is bound by order and the name "@ID" has
            ' no effect.
            cmd.CommandText = "DELETE from autotyper WHERE ID=?"
            cmd.Parameters.AddWithValue("@ID", selected_id)
            cmd.ExecuteNonQuery()
            ' Releasing the deleted row's hotkey frees the key combination for reuse.
            UnregisterHotKey(Me.Handle, selected_id)
            dgtext.Rows.Remove(dgtext.Rows(selected_row))
            dgtext.Refresh()
            cnnX.Close()
          

            ' Selection moves to the previous row, or stays at row 0. Example: deleting row 3 of 5
            ' selects row 2; deleting row 0 selects the new row 0.
            If dgtext.Rows.Count > 0 Then
                If selected_row = 0 Then
                    dgtext.Rows(selected_row).Cells(0).Selected = True
                    selected_id = dgtext.Rows(selected_row).Cells("ID").Value
                Else
                    dgtext.Rows(selected_row - 1).Cells(0).Selected = True
                    selected_row = selected_row - 1
                    selected_id = dgtext.Rows(selected_row).Cells("ID").Value
                End If
            Else
                selected_id = -1
            End If
            Dim k As Integer
            ' Serial numbers are rebuilt so they stay 1..n with no gaps after the removal.
            For k = 0 To dgtext.Rows.Count - 1
                dgtext.Rows(k).Cells("serial").Value = k + 1
            Next

        End If
    End Sub
    ''' <summary>
    ''' Each tick adds 60 to the trial counter; the 18000 limit below is reached after 300 ticks
    ''' from zero.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' A missing value converts to 0, so the counter starts at 60 on the first tick.
        Dim ival As Long = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", Nothing)
        If IsNumeric(ival) Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", ival + 60)
        End If
        Dim appdir As String
        appdir = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\SATTP", "AppDir", Nothing)
        Dim str1 As String

        ' A second copy of the counter is kept as plain text in a file under the directory stored
        ' in AppDir.
        str1 = appdir & "Microsoft.Office.Tools.Common.v4.2.Utilities.dll"
        If File.Exists(str1) Then
            ival = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", Nothing)
            Dim strdummy As String
            strdummy = File.ReadAllText(str1.ToString)
            ' An empty file is not incremented here; strdummy becomes 60 only in memory.
            If strdummy = Nothing Then
                strdummy = 60
            Else
                Dim nTime As New System.IO.StreamWriter(str1)
                nTime.Write(CInt(strdummy) + 60)
                nTime.Close()
            End If
            ' The larger of the two copies is written to the one that is behind, so both converge
            ' on the maximum. Example: registry 600 and file 900 set the registry to 900.
            strdummy = File.ReadAllText(str1.ToString)
            If ival > CInt(strdummy) Then
                Dim iTime As New System.IO.StreamWriter(str1)
                iTime.Write(ival.ToString)
                iTime.Close()
            End If
            If ival < CInt(strdummy) Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", strdummy)
                ival = CInt(strdummy)
            End If


        End If
        'trial cehck
        If IsNumeric(ival) = True Then
            ' Passing 18000 ends the trial, stops the counter and blocks adding snippets.
            If ival > 18000 Then
                reg_count_finished = 1
                MsgBox("Thank you for trying Smart Auto Typer Talker and Paste, your trial version has been expired, if you like it please purchase it", MsgBoxStyle.Critical, "Smart Auto Typer and Talker")
                Timer1.Enabled = False
                btnadd.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the window from the tray icon and hides the icon.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Me.Show()
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub

    ''' <summary>
    ''' Sends the window to the tray with a balloon tip; the timeout is 50000 ms, which Windows may
    ''' clamp.
    ''' </summary>
    Private Sub btnminimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnminimize.Click
        Me.WindowState = FormWindowState.Minimized
        NotifyIcon1.Visible = True
        NotifyIcon1.Icon = SystemIcons.Application
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        NotifyIcon1.BalloonTipTitle = "Auto Typer and Talker"
        NotifyIcon1.BalloonTipText = "Auto Typer and Talker"
        NotifyIcon1.ShowBalloonTip(50000)
        Me.Hide()
        Me.ShowInTaskbar = True
    End Sub
    ''' <summary>
    ''' Reads the serial stored in the registry and looks it up on the MySQL licence server. If the
    ''' server cannot be reached, any stored serial counts as registered, and no serial sends the
    ''' code to the trial path. A found serial counts only if the first matching row's MB_serial
    ''' equals this machine's baseboard serial. Every failure jumps to exit_loop, which syncs the
    ''' trial counter and enforces a 36000 limit.
    ''' </summary>
    Sub check_reg()
        Dim count As Integer
        mysqlconnection = New MySqlConnection()
        mysqlconnection.ConnectionString = "server=" & My.Settings.licence_server & ";userid=YOUR_DB_USER;password=YOUR_DB_PASSWORD;" & "database=vendor_products"
        Dim sqlComm As New MySqlCommand()
        Dim da As New MySqlDataAdapter()
        sqlComm.Connection = mysqlconnection
        da.SelectCommand = sqlComm
        Dim reg_stage1 As String
        reg_stage1 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\att", "RK", Nothing)
        ' One specific stored value removes the whole key, but reg_stage1 still holds that value
        ' for the rest of this call.
        If reg_stage1 = "REVOKED_SERIAL_KEY" Then
            My.Computer.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\att")

        End If
        Try
            mysqlconnection.Open()
        Catch myerror As MySqlException
            ' In VB, Nothing compares equal to "", so a missing key counts as no serial.
            If reg_stage1 <> "" Then
                reg_completed = 1
                Exit Sub
            Else
                reg_completed = 0
                GoTo exit_loop
            End If
        End Try
        If reg_stage1 = "" Then
            GoTo exit_loop
        End If

        sql = "SELECT * FROM SATT_reg_details WHERE SN_purchased=@sn"
        dbcomm = New MySqlCommand(sql, mysqlconnection)
        dbcomm.Parameters.AddWithValue("@sn", reg_stage1)
        ' The first query only counts the matches; a count of 0 means the serial is unknown.
        dbread = dbcomm.ExecuteReader
        Do While dbread.Read
            count = count + 1
        Loop
        dbread.Close()
        If count = 0 Then
            GoTo exit_loop
        End If
        ' The query is run again to compare machine serials, and the first row decides the result.
        dbread = dbcomm.ExecuteReader()
        Do While dbread.Read()
            If dbread("MB_serial") <> SystemSerialNumber() Then
                GoTo exit_loop
            Else
                reg_completed = 1
                Exit Sub
            End If

        Loop
        dbread.Close()
        Exit Sub
exit_loop:
        reg_completed = 0
        Dim ival As Long = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", Nothing)
        If IsNumeric(ival) = 0 Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", 1)
        End If
        Dim appdir As String
        appdir = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\SATTP", "AppDir", Nothing)
        ' Same max-of-both reconciliation as Timer1_Tick, but here an empty file counts as 0.
        If appdir <> "" Then
            Dim str1 As String
            str1 = appdir & "Microsoft.Office.Tools.Common.v4.2.Utilities.dll"
            ' A missing file skips the sync and goes straight to the limit check.
            If Not File.Exists(str1) Then GoTo next_trial
            If File.Exists(str1) Then
                ival = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", Nothing)
                Dim strdummy As String
                strdummy = File.ReadAllText(str1.ToString)
                If strdummy = Nothing Then
                    strdummy = 0
                End If
                If ival > CInt(strdummy) Then
                    Dim iTime As New System.IO.StreamWriter(str1)
                    iTime.Write(ival.ToString)
                    iTime.Close()
                End If
                If ival < CInt(strdummy) Then
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\DCMT1", "1", strdummy)
                    ival = CInt(strdummy)
                End If


            End If
        End If
next_trial:
        ' The limit here is 36000, while Timer1_Tick uses 18000. Under the limit, Timer1 and
        ' btnadd are enabled so counting continues.
        If IsNumeric(ival) = True Then
            If ival > 36000 Then
                reg_count_finished = 1
                MsgBox("Thank you for trying Smart Auto Typer Talker and Paste, your trial version has been expired, if you like it please purchase it", MsgBoxStyle.Critical, "Smart Auto Typer and Talker")
                Timer1.Enabled = False
                btnadd.Enabled = False
            Else
                reg_count_finished = 0
                Timer1.Enabled = True
                btnadd.Enabled = True
            End If
        Else
            reg_count_finished = 0
            Timer1.Enabled = True
            btnadd.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Joins every Win32_BaseBoard serial from WMI with ", " and then strips the leading separator.
    ''' Example: one board with "ABC" gives ", ABC" and then "ABC"; no boards gives Nothing.
    ''' </summary>
    Public Function SystemSerialNumber() As String
        Dim objWMIService, objItem, colItems
        SystemSerialNumber = Nothing
        objWMIService = GetObject("WinMgmts:")
        colItems = objWMIService.InstancesOf("Win32_BaseBoard")
        For Each objItem In colItems
            SystemSerialNumber = SystemSerialNumber & ", " & objItem.SerialNumber
        Next
        If Len(SystemSerialNumber) > 0 Then SystemSerialNumber = Mid(SystemSerialNumber, 3)
    End Function
    ''' <summary>
    ''' The help menu items each open a fixed web page through Navigate.
    ''' </summary>
    Private Sub VideoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoToolStripMenuItem.Click
        Navigate("https://www.youtube.com/watch?v=VIDEO_ID")

    End Sub

    Private Sub TutorialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutorialToolStripMenuItem.Click
        Navigate("http://www.vendorsite.example/smart-auto-typer-talker.html")
    End Sub

    Private Sub ShareOnFacebookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareOnFacebookToolStripMenuItem.Click
        Navigate("https://www.facebook.com/sharer.php?u=http://www.vendorsite.example")

    End Sub

    Private Sub ShareOnTwitterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareOnTwitterToolStripMenuItem.Click
        Navigate("http://twitter.com/share?text=An%20Awesome%20Auto%20Typer%20And%20Talker" & "&url=" & "http://www.vendorsite.example")
    End Sub

    Private Sub ShareOnGoogleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareOnGoogleToolStripMenuItem.Click
        Navigate("https://plus.google.com/share?url=http://www.vendorsite.example")
    End Sub

    ''' <summary>
    ''' A left click opens the help menu at the point where the mouse was pressed.
    ''' </summary>
    Private Sub btnhelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnhelp.MouseDown
        If e.Button = MouseButtons.Left Then
            ContextMenuStrip1.Show(btnhelp, e.Location)
        End If

    End Sub

    ''' <summary>
    ''' A new About dialog is created and shown modally each time.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        On Error Resume Next
        Dim frm As New frmabout
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' A new registration dialog is created and shown modally each time.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        On Error Resume Next
        Dim frm As New frmregister
        frm.ShowDialog()
    End Sub

    Private Sub dgtext_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgtext.CellContentClick

    End Sub

    ''' <summary>
    ''' Works like the double-click edit, but uses selected_row from the last CellClick, which
    ''' starts at 0.
    ''' </summary>
    Private Sub btnedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnedit.Click
        On Error Resume Next
        If dgtext.Rows.Count > 0 Then
            fill_text_type = 2
            frmfilltext.txtrownum.Text = selected_row
            frmfilltext.chkcontrol.Checked = dgtext.Rows(selected_row).Cells("hot_control").Value
            frmfilltext.chkshift.Checked = dgtext.Rows(selected_row).Cells("hot_shift").Value
            frmfilltext.chkalt.Checked = dgtext.Rows(selected_row).Cells("hot_alt").Value
            frmfilltext.txtshortcut.Text = dgtext.Rows(selected_row).Cells("shortcut").Value
            frmfilltext.txttimeinterval.Text = dgtext.Rows(selected_row).Cells("time_int").Value
            frmfilltext.txtcomments.Text = dgtext.Rows(selected_row).Cells("comments").Value
            frmfilltext.txttext.Text = dgtext.Rows(selected_row).Cells("text1").Value
            frmfilltext.txtid.Text = dgtext.Rows(selected_row).Cells("ID").Value
            frmfilltext.ctypetalk.Text = dgtext.Rows(selected_row).Cells("typer_talker").Value

            frmfilltext.rtypeasitis.Checked = dgtext.Rows(selected_row).Cells("rtypeasitis").Value
            frmfilltext.rcapital.Checked = dgtext.Rows(selected_row).Cells("rcapital").Value
            frmfilltext.rtypeproper.Checked = dgtext.Rows(selected_row).Cells("rtypeproper").Value
            frmfilltext.rtypelower.Checked = dgtext.Rows(selected_row).Cells("rtypelower").Value

            frmfilltext.ShowDialog()
            frmfilltext.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Re-registers every hotkey from the database rather than the grid, using the same key mapping
    ''' as Load; the two copies must be changed together.
    ''' </summary>
    Private Sub btnenable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnenable.Click
        hotkeys_enabled = True
        btndisable.Enabled = True
        btnenable.Enabled = False
        opencnnx()
        Dim i As Integer
        Dim da1 As New OleDbDataAdapter("select * from autotyper ORDER BY ID ASC", cnnX)
        Dim ds1 As New DataSet

        Dim cbx As New OleDbCommandBuilder(da1)

        da1.Fill(ds1, "autotyper")

        Dim vkey As Integer
        For i = 0 To ds1.Tables(0).Rows.Count - 1

            Select Case ds1.Tables(0).Rows(i)("short_cut")
                Case "F1" : vkey = Keys.F1
                Case "F2" : vkey = Keys.F2
                Case "F3" : vkey = Keys.F3
                Case "F4" : vkey = Keys.F4
                Case "F5" : vkey = Keys.F5
                Case "F6" : vkey = Keys.F6
                Case "F7" : vkey = Keys.F7
                Case "F8" : vkey = Keys.F8
                Case "F9" : vkey = Keys.F9
                Case "F10" : vkey = Keys.F10
                Case "F11" : vkey = Keys.F11
                Case "F12" : vkey = Keys.F12
                Case "F13" : vkey = Keys.F13
                Case "F14" : vkey = Keys.F14
                Case "F15" : vkey = Keys.F15
                Case "F16" : vkey = Keys.F16
                Case "F17" : vkey = Keys.F17
                Case "F18" : vkey = Keys.F18
                Case "F19" : vkey = Keys.F19
                Case "F20" : vkey = Keys.F20
                Case "F21" : vkey = Keys.F21
                Case "F22" : vkey = Keys.F22
                Case "F23" : vkey = Keys.F23
                Case "F24" : vkey = Keys.F24

            End Select
            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Control, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If

            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Shift, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Shift Or KeyModifier.Control, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Alt, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Control Or KeyModifier.Alt, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Alt Or KeyModifier.Shift, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If

            If ds1.Tables(0).Rows(i)("hot_control") = True And ds1.Tables(0).Rows(i)("hot_shift") = True And ds1.Tables(0).Rows(i)("hot_alt") = True Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.Control Or KeyModifier.Shift Or KeyModifier.Alt, Asc(ds1.Tables(0).Rows(i)("short_cut")))
            End If
            If ds1.Tables(0).Rows(i)("hot_control") = False And ds1.Tables(0).Rows(i)("hot_shift") = False And ds1.Tables(0).Rows(i)("hot_alt") = False Then
                RegisterHotKey(Me.Handle, ds1.Tables(0).Rows(i)("ID"), KeyModifier.None, vkey)
            End If

        Next

        cnnX.Close()
    End Sub


    ''' <summary>
    ''' Unregisters the hotkey of each grid ID; the Escape hotkey (-1) stays registered, and
    ''' Timer2_Tick ignores presses while hotkeys_enabled is False.
    ''' </summary>
    Private Sub btndisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndisable.Click
        hotkeys_enabled = False
        btndisable.Enabled = False
        ' Enable becomes available only while the form itself is enabled.
        btnenable.Enabled = Me.Enabled
        Dim i As Integer
        For i = 0 To dgtext.Rows.Count - 1
            UnregisterHotKey(Me.Handle, dgtext.Rows(i).Cells("ID").Value)
        Next
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

    End Sub
End Class
