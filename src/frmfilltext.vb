' Lets the user add (mode 1) or edit (mode 2) one autotyper entry: text, comments, a delay, a
' Typer/Talker/Paste choice, four option buttons and a hotkey. While the shortcut box has focus,
' Timer1 polls the keyboard, writes the pressed key into that box and keeps the Ctrl/Shift/Alt
' boxes consistent with it. OK checks the autotyper table for the same hotkey and saves through
' the shared cnnX connection. It then copies the values into frmautotyper.dgtext and registers the
' hotkey on frmautotyper's window, using the row's ID as the hotkey id. fill_text_type must be set
' before the form is shown, and edit mode also needs txtid and txtrownum filled.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

''' <summary>
''' The ID of each database row also serves as its hotkey id, so a later edit can unregister the old
''' combination by reading the ID from the grid.
''' </summary>
Public Class frmfilltext
    ''' <summary>
    ''' Set by txtshortcut's GotFocus and LostFocus handlers; Timer1_Tick captures keys only while
    ''' it is True, so typing in other boxes never changes the shortcut.
    ''' </summary>
    Public hasfocus As Boolean
    ''' <summary>
    ''' The message number Windows sends to a window when one of its registered hotkeys is pressed.
    ''' </summary>
    Private Const WM_HOTKEY As Integer = &H312
    ''' <summary>
    ''' Hotkey modifier bits; RegisterHotKey below takes the checked ones joined with Or.
    ''' </summary>
    Public Const MOD_ALT As Integer = 1
    Public Const MOD_SHIFT As Integer = 4
    Public Const MOD_CTRL As Integer = 2
    Public Const MOD_WIN As Integer = 8
    ''' <summary>
    ''' Polls one virtual key regardless of which window has focus. The high bit of the 16-bit
    ''' result means the key is down, and the low bit means it was pressed since the previous call.
    ''' The Declare returns it as an Integer, which Timer1_Tick compares against -32767.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vkey As Integer) As Integer
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Moving focus to the shortcut box raises its GotFocus handler, which sets hasfocus, so key
    ''' capture starts as soon as the dialog becomes active.
    ''' </summary>
    Private Sub frmfilltext_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtshortcut.Focus()
    End Sub

    Private Sub frmfilltext_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, including the Me.Close calls after a successful save.
        fill_text_opened = False
    End Sub

    ''' <summary>
    ''' Only mode 1 resets the fields. In any other mode they keep whatever values were set before
    ''' the form was shown.
    ''' </summary>
    Private Sub frmfilltext_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fill_text_opened = True
        ' fill_text_type is a String, so this comparison converts it and treats "1" as add mode.
        If fill_text_type = 1 Then
            txtshortcut.Text = ""
            chkcontrol.Checked = True
            chkshift.Checked = False
            chkalt.Checked = False
            ' The number is converted to the text "50", the same default that choosing Typer sets.
            txttimeinterval.Text = 50
            rtypeasitis.Checked = True
            txttext.Text = ""
            txtcomments.Text = ""
            ctypetalk.Text = "Typer"
        End If
    End Sub

    ''' <summary>
    ''' Mode 1 inserts a row and mode 2 updates the row whose ID is in txtid. Both modes follow the
    ''' same steps: validate, reject a duplicate hotkey, save, mirror the values into the main grid,
    ''' register the hotkey, then close.
    ''' </summary>
    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click
        ' From here on a failing statement is skipped and the next one runs, so a failed query,
        ' conversion or registration neither stops the handler nor shows an error; only a save
        ' that failed is shown, and then the dialog stays open.
        On Error Resume Next
        If fill_text_type = 1 Then
            ' And does not short-circuit, and all three fields must be non-empty. Comments may
            ' stay empty. The delay box is checked even when Paste has disabled it.
            If txttext.Text <> "" And txtshortcut.Text <> "" And txttimeinterval.Text <> "" Then

                'CHECK IF THE HOT KEY IS USED BEFORE, OTHERWISE ALERT THE USER
                opencnnx()
                ' The checkbox states are concatenated into the SQL as the words True and False,
                ' while the shortcut text is bound to the ? placeholder. A duplicate means the
                ' same three modifier flags and the same key, so an existing Ctrl+A blocks Ctrl+A
                ' but not Ctrl+Shift+A.
                Dim hotkeyAdapter As New OleDbDataAdapter("select * from autotyper where hot_control=" & chkcontrol.Checked & " AND hot_shift=" & chkshift.Checked & " AND hot_alt=" & chkalt.Checked & " AND short_cut=?", cnnX)
                hotkeyAdapter.SelectCommand.Parameters.AddWithValue("short_cut", txtshortcut.Text)
                Dim hotkeyDataSet As New DataSet()
                Dim hotkeyCommandBuilder As New OleDbCommandBuilder(hotkeyAdapter)
                hotkeyAdapter.Fill(hotkeyDataSet, "autotyper")
                If (hotkeyDataSet.Tables(0).Rows.Count > 0) Then
                    MsgBox("Hotkey is used before, use a new one", MsgBoxStyle.Critical, "Duplicated Hotkey")
                    ' The shared connection is closed before leaving so the next opencnnx call
                    ' starts from a closed state.
                    cnnX.Close()
                    Exit Sub
                End If
                cnnX.Close()
                'INSERTING THE NEW TEXT IN AUTOTYPER TABLE

                opencnnx()
                ' Every row is loaded so the table supplies the column schema for NewRow, and the
                ' command builder can derive the INSERT for Update.
                Dim dataAdapter As New OleDbDataAdapter("select * from autotyper", cnnX)
                Dim dataSet As New DataSet()
                Dim commandBuilder As New OleDbCommandBuilder(dataAdapter)
                dataAdapter.Fill(dataSet, "autotyper")
                Dim newRow = dataSet.Tables("autotyper").NewRow
                newRow("comments") = txtcomments.Text
                newRow("text_to_type") = txttext.Text
                newRow("timer_int") = txttimeinterval.Text
                newRow("hot_control") = chkcontrol.Checked
                newRow("hot_shift") = chkshift.Checked
                newRow("hot_alt") = chkalt.Checked
                newRow("short_cut") = txtshortcut.Text
                newRow("typer_talker") = ctypetalk.Text
                newRow("rtypeasitis") = rtypeasitis.Checked
                newRow("rcapital") = rcapital.Checked
                newRow("rtypeproper") = rtypeproper.Checked
                newRow("rtypelower") = rtypelower.Checked


                dataSet.Tables("autotyper").Rows.Add(newRow)
                ' Only the added row is pending, so Update sends one INSERT; a value the row did
                ' not take (a delay that is no number) leaves it unsent.
                If Err.Number = 0 Then dataAdapter.Update(dataSet, "autotyper")
                cnnX.Close()
                ' Err keeps the last error raised anywhere in this handler. A failure during the
                ' duplicate check therefore also blocks the Update above and is reported here with
                ' that error's description.
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Critical, "Not Saved")
                    Exit Sub
                End If

                'GETTING THE NEW ID FOR THE INSERTED TEXT TO BE USED IN RETRIEVING THE TEXT
                Dim textid As Integer
                opencnnx()
                ' The new row's ID is read back as the largest ID in the table, taken from the
                ' single row sorted last by ID.
                Dim newIdAdapter As New OleDbDataAdapter("select TOP 1 * from autotyper ORDER BY ID DESC", cnnX)
                Dim newIdDataSet As New DataSet()
                Dim newIdCommandBuilder As New OleDbCommandBuilder(newIdAdapter)
                newIdAdapter.Fill(newIdDataSet, "autotyper")
                ' textid becomes the grid row's ID and the hotkey id passed to RegisterHotKey,
                ' which keeps the two linked for later edits.
                textid = newIdDataSet.Tables("autotyper").Rows(0).Item("ID")
                cnnX.Close()
                'ADDING THE NEW TEXT TO MAIN GRID
                frmautotyper.dgtext.Rows.Insert(frmautotyper.dgtext.Rows.Count, 1)
                ' The serial is the 1-based position: with three rows before the insert, the new
                ' row has index 3 and serial 4.
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("serial").Value = frmautotyper.dgtext.Rows.Count - 1 + 1
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("ID").Value = textid
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("comments").Value = txtcomments.Text
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("text1").Value = txttext.Text
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("hot_control").Value = chkcontrol.Checked
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("hot_shift").Value = chkshift.Checked
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("hot_alt").Value = chkalt.Checked
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("shortcut").Value = txtshortcut.Text
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("time_int").Value = txttimeinterval.Text
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("typer_talker").Value = ctypetalk.Text
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("rtypeasitis").Value = rtypeasitis.Checked
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("rcapital").Value = rcapital.Checked
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("rtypeproper").Value = rtypeproper.Checked
                frmautotyper.dgtext.Rows(frmautotyper.dgtext.Rows.Count - 1).Cells("rtypelower").Value = rtypelower.Checked

                ' The text box is cleared before the form closes.
                txttext.Text = ""

                ' Stays 0 unless the shortcut is an F-key name. Only the no-modifier branch below
                ' passes it.
                Dim codeKey As Integer
                ' Maps F-key names to their virtual-key codes; any other text leaves codeKey at 0.
                Select Case txtshortcut.Text
                    Case "F1"
                        codeKey = Keys.F1
                    Case "F2"
                        codeKey = Keys.F2
                    Case "F3"
                        codeKey = Keys.F3
                    Case "F4"
                        codeKey = Keys.F4
                    Case "F5"
                        codeKey = Keys.F5
                    Case "F6"
                        codeKey = Keys.F6
                    Case "F7"
                        codeKey = Keys.F7
                    Case "F8"
                        codeKey = Keys.F8
                    Case "F9"
                        codeKey = Keys.F9
                    Case "F10"
                        codeKey = Keys.F10
                    Case "F11"
                        codeKey = Keys.F11
                    Case "F12"
                        codeKey = Keys.F12
                    Case "F13"
                        codeKey = Keys.F13
                    Case "F14"
                        codeKey = Keys.F14
                    Case "F15"
                        codeKey = Keys.F15
                    Case "F16"
                        codeKey = Keys.F16
                    Case "F17"
                        codeKey = Keys.F17
                    Case "F18"
                        codeKey = Keys.F18
                    Case "F19"
                        codeKey = Keys.F19
                    Case "F20"
                        codeKey = Keys.F20
                    Case "F21"
                        codeKey = Keys.F21
                    Case "F22"
                        codeKey = Keys.F22
                    Case "F23"
                        codeKey = Keys.F23
                    Case "F24"
                        codeKey = Keys.F24
                End Select

                ' Each checked box adds its modifier flag. A single letter or digit passes Asc of
                ' its uppercase character, which equals its virtual-key code (A = 65).
                If chkcontrol.Checked = True And chkshift.Checked = False And chkalt.Checked = False Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_CTRL, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = True And chkalt.Checked = False Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_SHIFT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = False And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = True And chkshift.Checked = True And chkalt.Checked = False Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_CTRL Or MOD_SHIFT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = True And chkshift.Checked = False And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_CTRL Or MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = True And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_SHIFT Or MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = True And chkshift.Checked = True And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, MOD_CTRL Or MOD_SHIFT Or MOD_ALT, Asc(txtshortcut.Text))
                End If
                ' Asc reads only the first character, so Asc("F5") gives the code for the letter
                ' F. F-keys therefore go through codeKey. Timer1_Tick unticks all boxes for an
                ' F-key name and ticks Ctrl for a single character, so only F-keys reach this
                ' branch.
                If chkcontrol.Checked = False And chkshift.Checked = False And chkalt.Checked = False Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, textid, 0, codeKey)
                End If

                ' Closing raises FormClosing, which clears fill_text_opened.
                Me.Close()
            Else
                MsgBox("Please fill in all fields", MsgBoxStyle.Critical, "Fill in Blank Fields")
            End If
            ' Add mode ends here whether it saved or only warned about blank fields.
            Exit Sub
        End If

        ' Edit mode expects txtid to hold the row's database ID and txtrownum to hold its index in
        ' frmautotyper.dgtext.
        If fill_text_type = 2 Then

            'UPDATING EXISTING ROW
            If txttext.Text <> "" And txtshortcut.Text <> "" And txttimeinterval.Text <> "" Then

                opencnnx()
                ' Same duplicate test as in add mode, but it excludes the edited row's own ID, so
                ' saving without changing the hotkey is not reported as a duplicate.
                Dim hotkeyAdapter As New OleDbDataAdapter("select * from autotyper where hot_control=" & chkcontrol.Checked & " AND hot_shift=" & chkshift.Checked & " AND hot_alt=" & chkalt.Checked & " AND short_cut=? AND ID<>" & CInt(txtid.Text) & "", cnnX)
                hotkeyAdapter.SelectCommand.Parameters.AddWithValue("short_cut", txtshortcut.Text)
                Dim hotkeyDataSet As New DataSet()
                Dim hotkeyCommandBuilder As New OleDbCommandBuilder(hotkeyAdapter)
                hotkeyAdapter.Fill(hotkeyDataSet, "autotyper")
                If (hotkeyDataSet.Tables(0).Rows.Count > 0) Then
                    MsgBox("Hotkey is used before, use a new one", MsgBoxStyle.Critical, "Duplicated Hotkey")
                    cnnX.Close()
                    Exit Sub
                End If
                cnnX.Close()

                opencnnx()
                Dim DA As OleDbDataAdapter
                Dim ds As New DataSet
                Dim SQLstring As String
                cnnX.Open()
                ' Only the edited row is loaded, so Rows(0) is that row and Update sends a single
                ' UPDATE.
                SQLstring = "select * from autotyper WHERE ID=" & CInt(txtid.Text)
                DA = New OleDbDataAdapter(SQLstring, cnnX)
                DA.Fill(ds, "autotyper")
                Dim CB As OleDbCommandBuilder
                ' The builder must exist before Update so the adapter has an UPDATE command. It
                ' builds one from the selected columns, which include the row's key.
                CB = New OleDbCommandBuilder(DA)
                ds.Tables("autotyper").Rows(0).Item("comments") = txtcomments.Text
                ds.Tables("autotyper").Rows(0).Item("text_to_type") = txttext.Text
                ds.Tables("autotyper").Rows(0).Item("timer_int") = txttimeinterval.Text
                ds.Tables("autotyper").Rows(0).Item("hot_control") = chkcontrol.Checked
                ds.Tables("autotyper").Rows(0).Item("hot_shift") = chkshift.Checked
                ds.Tables("autotyper").Rows(0).Item("hot_alt") = chkalt.Checked
                ds.Tables("autotyper").Rows(0).Item("short_cut") = txtshortcut.Text
                ds.Tables("autotyper").Rows(0).Item("typer_talker") = ctypetalk.Text
                ds.Tables("autotyper").Rows(0).Item("rtypeasitis") = rtypeasitis.Checked
                ds.Tables("autotyper").Rows(0).Item("rcapital") = rcapital.Checked
                ds.Tables("autotyper").Rows(0).Item("rtypeproper") = rtypeproper.Checked
                ds.Tables("autotyper").Rows(0).Item("rtypelower") = rtypelower.Checked

                ' Skipped when any earlier statement in this handler failed; the message below
                ' then reports that error instead.
                If Err.Number = 0 Then DA.Update(ds, "autotyper")
                cnnX.Close()
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Critical, "Not Saved")
                    Exit Sub
                End If
                ' The ID cell is written back from txtid, and the hotkey code below reads it from
                ' this cell.
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value = txtid.Text
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("comments").Value = txtcomments.Text
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("text1").Value = txttext.Text
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("hot_control").Value = chkcontrol.Checked
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("hot_shift").Value = chkshift.Checked
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("hot_alt").Value = chkalt.Checked
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("shortcut").Value = txtshortcut.Text
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("time_int").Value = txttimeinterval.Text
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("typer_talker").Value = ctypetalk.Text
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("rtypeasitis").Value = rtypeasitis.Checked
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("rcapital").Value = rcapital.Checked
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("rtypeproper").Value = rtypeproper.Checked
                frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("rtypelower").Value = rtypelower.Checked

                ' Forces the grid to redraw the edited cells.
                frmautotyper.dgtext.Refresh()


                ' The text box is cleared before the form closes.
                txttext.Text = ""


                Dim codeKey As Integer
                ' Same mapping as in add mode: F1 to F24, otherwise 0.
                Select Case txtshortcut.Text
                    Case "F1"
                        codeKey = Keys.F1
                    Case "F2"
                        codeKey = Keys.F2
                    Case "F3"
                        codeKey = Keys.F3
                    Case "F4"
                        codeKey = Keys.F4
                    Case "F5"
                        codeKey = Keys.F5
                    Case "F6"
                        codeKey = Keys.F6
                    Case "F7"
                        codeKey = Keys.F7
                    Case "F8"
                        codeKey = Keys.F8
                    Case "F9"
                        codeKey = Keys.F9
                    Case "F10"
                        codeKey = Keys.F10
                    Case "F11"
                        codeKey = Keys.F11
                    Case "F12"
                        codeKey = Keys.F12
                    Case "F13"
                        codeKey = Keys.F13
                    Case "F14"
                        codeKey = Keys.F14
                    Case "F15"
                        codeKey = Keys.F15
                    Case "F16"
                        codeKey = Keys.F16
                    Case "F17"
                        codeKey = Keys.F17
                    Case "F18"
                        codeKey = Keys.F18
                    Case "F19"
                        codeKey = Keys.F19
                    Case "F20"
                        codeKey = Keys.F20
                    Case "F21"
                        codeKey = Keys.F21
                    Case "F22"
                        codeKey = Keys.F22
                    Case "F23"
                        codeKey = Keys.F23
                    Case "F24"
                        codeKey = Keys.F24
                End Select


                ' Removes the hotkey registered under this row's ID before the new one is added.
                ' Without this, Windows keeps the old key combination registered under the same
                ' window and id alongside the new one.
                frmautotyper.UnregisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value))

                ' Same modifier flags as in add mode; at most one of these eight conditions is
                ' true.
                If chkcontrol.Checked = True And chkshift.Checked = False And chkalt.Checked = False Then
                    ' The id is read from the grid cell set above, so it matches the one
                    ' unregistered just before.
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_CTRL, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = True And chkalt.Checked = False Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_SHIFT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = False And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = True And chkshift.Checked = True And chkalt.Checked = False Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_CTRL Or MOD_SHIFT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = True And chkshift.Checked = False And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_CTRL Or MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = True And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_SHIFT Or MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = True And chkshift.Checked = True And chkalt.Checked = True Then
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), MOD_CTRL Or MOD_SHIFT Or MOD_ALT, Asc(txtshortcut.Text))
                End If
                If chkcontrol.Checked = False And chkshift.Checked = False And chkalt.Checked = False Then
                    ' As in add mode, an F-key with no modifier is passed as its virtual-key code,
                    ' while every other case passes Asc of the first character.
                    frmautotyper.RegisterHotKey(frmautotyper.Handle, CInt(frmautotyper.dgtext.Rows(CInt(txtrownum.Text)).Cells("ID").Value), 0, codeKey)
                End If

                Me.Close()

            Else
                MsgBox("Please fill in all fields", MsgBoxStyle.Critical, "Fill in Blank Fields")
            End If
            ' Any mode other than 1 or 2 reaches the end without doing anything.
            Exit Sub
        End If
    End Sub


    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on each timer tick. While the shortcut box is focused, a held F-key wins first, checked
    ''' in order from F1 to F24. Otherwise every key code is scanned for a fresh press. The checkbox
    ''' rules at the end run on every tick, focused or not.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If hasfocus = True Then
            ' Any nonzero result counts, whether the key is held or was pressed since the last
            ' poll. An F-key clears all modifiers because it is registered without any.
            If GetAsyncKeyState(Keys.F1) Then
                txtshortcut.Text = "F1"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F2) Then
                txtshortcut.Text = "F2"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F3) Then
                txtshortcut.Text = "F3"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F4) Then
                txtshortcut.Text = "F4"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F5) Then
                txtshortcut.Text = "F5"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F6) Then
                txtshortcut.Text = "F6"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F7) Then
                txtshortcut.Text = "F7"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F8) Then
                txtshortcut.Text = "F8"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F9) Then
                txtshortcut.Text = "F9"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F10) Then
                txtshortcut.Text = "F10"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F11) Then
                txtshortcut.Text = "F11"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F12) Then
                txtshortcut.Text = "F12"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If

            If GetAsyncKeyState(Keys.F13) Then
                txtshortcut.Text = "F13"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F14) Then
                txtshortcut.Text = "F14"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F15) Then
                txtshortcut.Text = "F15"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F16) Then
                txtshortcut.Text = "F16"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F17) Then
                txtshortcut.Text = "F17"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F18) Then
                txtshortcut.Text = "F18"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F19) Then
                txtshortcut.Text = "F19"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F20) Then
                txtshortcut.Text = "F20"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F21) Then
                txtshortcut.Text = "F21"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F22) Then
                txtshortcut.Text = "F22"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F23) Then
                txtshortcut.Text = "F23"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            If GetAsyncKeyState(Keys.F24) Then
                txtshortcut.Text = "F24"
                chkcontrol.Checked = False
                chkshift.Checked = False
                chkalt.Checked = False
                Exit Sub
            End If
            Dim intCount As Integer

            Dim intChar As Integer
            ' Later codes overwrite earlier ones, so when several keys are freshly pressed in one
            ' tick, the highest code is the one kept.
            For intChar = 1 To 255


                ' Left Control's own code is skipped so pressing it does not replace the captured
                ' key.
                If Not (intChar = Keys.LControlKey) Then
                    intCount = GetAsyncKeyState(intChar)
                    ' -32767 is the 16-bit result with both the down bit and the
                    ' pressed-since-last-call bit set. The low bit is cleared by each call, so a
                    ' key held across ticks is written only once.
                    If intCount = -32767 Then
                        ' The key code becomes a character. The A key (65) gives "A", and UCase
                        ' turns lower-case results such as Chr(97) into upper case, which is what
                        ' Asc needs when the hotkey is registered.
                        txtshortcut.Text = UCase(Chr(intChar))

                    End If
                End If
            Next intChar
        End If

        ' A bare single key is not allowed: an empty or one-character shortcut with no modifier
        ' ticked gets Ctrl ticked.
        If Len(txtshortcut.Text) = 0 Or Len(txtshortcut.Text) = 1 Then
            If chkcontrol.Checked = False And chkshift.Checked = False And chkalt.Checked = False Then
                chkcontrol.Checked = True
            End If
        End If

        ' A longer text is one of the F-key names, so all three boxes are unticked on every tick,
        ' which keeps the user from adding modifiers to an F-key.
        If Len(txtshortcut.Text) > 1 Then
            chkcontrol.Checked = False
            chkshift.Checked = False
            chkalt.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Paste disables the delay box but keeps its value. Typer resets the delay to 50 and Talker to
    ''' 0, overwriting anything the user had typed.
    ''' </summary>
    Private Sub ctypetalk_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ctypetalk.SelectedIndexChanged
        If ctypetalk.Text = "Paste" Then
            txttimeinterval.Enabled = False
        Else
            txttimeinterval.Enabled = True
        End If

        If ctypetalk.Text = "Typer" Then
            txttimeinterval.Text = 50
        End If
        If ctypetalk.Text = "Talker" Then
            txttimeinterval.Text = 0
        End If

    End Sub


    Private Sub txtshortcut_GotFocus(sender As Object, e As EventArgs) Handles txtshortcut.GotFocus
        hasfocus = True
    End Sub

    ''' <summary>
    ''' Every typed character is discarded, so the shortcut box only ever shows what Timer1_Tick
    ''' writes into it.
    ''' </summary>
    Private Sub txtshortcut_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtshortcut.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtshortcut_LostFocus(sender As Object, e As EventArgs) Handles txtshortcut.LostFocus
        ' Stops Timer1_Tick from capturing keys once focus leaves the shortcut box.
        hasfocus = False
    End Sub
End Class
