Imports System.Data.SqlClient
Imports System.Data.DataSet
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient
''' <summary>
''' Registration form that looks up an entered serial in a remote MySQL licence table and, when the
''' record fits this machine's motherboard serial, stores the serial in the current user's registry.
''' </summary>
Public Class frmregister
    Dim mysqlconnection As MySqlConnection
    Public sql As String
    Public dbcomm As MySqlCommand
    Public dbread As MySqlDataReader
    Private Sub btncancel_Click(sender As System.Object, e As System.EventArgs) Handles btncancel.Click
        Me.Close()
    End Sub
    Dim l_valid As Integer
    Private Sub frmregister_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        l_valid = 0
        ' The board serial is shown first; check_reg on the main form then sets reg_completed,
        ' which decides whether the registered or the unregistered set of controls is shown.
        txtsoftwarecode.Text = SystemSerialNumber()

        Call frmautotyper.check_reg()

        If frmautotyper.reg_completed = 1 Then
            Label2.Visible = False
            Label1.Visible = False
            txtSN.Visible = False
            btnregister.Visible = False
            btnpurchase.Visible = False
            Label3.Visible = False
            txtsoftwarecode.Visible = False
            Label4.Visible = False
            txtregisterynote.Text = "Smart Auto Typer Talker and Paste is registered. Thanks for your purchase."

        Else
            Label1.Visible = True
            txtSN.Visible = True
            btnregister.Visible = True
            btnpurchase.Visible = True
            Label3.Visible = True
            txtregisterynote.Text = "  This is not a registered version of the program. " & _
                "To buy this program, click on the 'Purchase' button below. " & _
                "To register enter your serial number that will be mailed to you after Purchasing " & _
                "and then press 'Register'."

        End If
    End Sub

    ''' <summary>
    ''' Queries WMI for every Win32_BaseBoard instance and joins their SerialNumber values with ",
    ''' ", then Mid(x, 3) cuts the leading separator. For boards "A" and "B", x goes from ", A, B"
    ''' to "A, B". With no instances x stays Nothing, Len gives 0 and Nothing is returned.
    ''' </summary>
    Function SystemSerialNumber() As String

        Dim objWMIService As Object = GetObject("WinMgmts:")
        Dim objItems As Object
        Dim objItem As Object

        Dim x As String

        objItems = objWMIService.InstancesOf("Win32_BaseBoard")

        For Each objItem In objItems
            x = x & ", " & objItem.SerialNumber
        Next

        If Len(x) > 0 Then x = Mid(x, 3)

        SystemSerialNumber = x

    End Function

    ''' <summary>
    ''' Hands the text to the shell, so a link held in a label opens with the system's default
    ''' handler.
    ''' </summary>
    Sub Navigate(ByVal NavTo As String)
        Process.Start(NavTo)
    End Sub
    Private Sub Label10_Click(sender As System.Object, e As System.EventArgs) Handles Label10.Click
        Navigate(Label10.Text)
    End Sub
    Private Sub Label12_Click(sender As System.Object, e As System.EventArgs) Handles Label12.Click
        Navigate(Label12.Text)
    End Sub
    Private Sub btnregister_Click(sender As System.Object, e As System.EventArgs) Handles btnregister.Click

        ' Failing statements are skipped rather than thrown; a failed Open leaves the connection
        ' closed, which the State check below reports as no internet.
        On Error Resume Next

        mysqlconnection = New MySqlConnection

        ' The server name is read from application settings, while the database name is fixed.
        mysqlconnection.ConnectionString = _
            "server=" & My.Settings.licence_server & ";" _
            & "userid=<db-user>;" _
            & "password=<db-password>;" _
            & "database=EVRADOR_products"

        Dim sql As String
        Dim mysqlcommand As MySqlCommand
        Dim mysqldataadapter As MySqlDataAdapter
        Dim status As String

        mysqlcommand = New MySqlCommand
        mysqldataadapter = New MySqlDataAdapter
        mysqlcommand.Connection = mysqlconnection
        mysqldataadapter.SelectCommand = mysqlcommand


        status = ""

        Call mysqlconnection.Open()

        ' A State of 1 is ConnectionState.Open.
        If mysqlconnection.State <> 1 Then
            MsgBox("No internet connection, connect to your internet", vbOKOnly + vbCritical, "Internet Connection")
            Exit Sub

        End If

        ' Only a serial of exactly 25 characters is sent to the server.
        If Len(txtSN.Text) <> 25 Then
            MsgBox("Serial Number is not valid", vbOKOnly + vbCritical, "Smart Auto Typer Talker and Paste")
            Exit Sub
        End If

        '-----------------------------------------------------------------------
        Dim final_status As Integer

        sql = "SELECT * FROM SATT_reg_details WHERE SN_purchased=@sn"

        dbcomm = New MySqlCommand(sql, mysqlconnection)
        dbcomm.Parameters.AddWithValue("@sn", txtSN.Text)
        ' The same command is executed twice: this first pass only counts matching rows, so an
        ' unknown serial is rejected before any row is examined.
        dbread = dbcomm.ExecuteReader

        While dbread.Read()
            final_status = final_status + 1
        End While
        dbread.Close()

        '-----------------------------------------------------------------------

        dbread = dbcomm.ExecuteReader

        If final_status = 0 Then
            MsgBox("Serial Number is not valid", vbOKOnly + vbCritical, "Smart Auto Typer Talker and Paste")
            Exit Sub

        End If

        While dbread.Read()

            ' A row fits when its MB_serial equals this machine's board serial or still holds the
            ' placeholder "New".
            If dbread("MB_serial") = SystemSerialNumber() Or dbread("MB_serial") = "New" Then

                MsgBox("The Smart Auto Typer Talker and Paste is successfully registered! , Please close the application and reopen again")

                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\att")

                ' Writes the entered serial as value RK under the current user's
                ' Software\Microsoft\att key.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\att", "RK", txtSN.Text)

                Label2.Visible = False
                Label1.Visible = False
                txtSN.Visible = False
                btnregister.Visible = False
                btnpurchase.Visible = False
                Label3.Visible = False
                txtsoftwarecode.Visible = False
                Label4.Visible = False
                txtregisterynote.Text = "Smart Auto Typer Talker and Paste is registered. Thanks for your purchase."

                ' Enables the main form's add button at once, without waiting for a restart.
                frmautotyper.btnadd.Enabled = True

            Else

                MsgBox("Serial Number is not valid", vbOKOnly + vbCritical, "Smart Auto Typer Talker and Paste")

            End If

            ' Status is overwritten on every row, so with several matching rows only the last one
            ' decides whether the update below runs.
            If dbread("MB_serial") = "New" Then
                status = "New"
            Else
                status = ""
            End If

        End While
        dbread.Close()

        If status = "New" Then

            ' The first activation binds the serial to this motherboard by replacing "New" with
            ' the board serial; a later attempt from a board with another serial then fails the
            ' comparison above.
            sql = "UPDATE SATT_reg_details SET MB_serial = @mb WHERE SN_purchased=@sn"
            mysqlcommand.CommandText = sql
            mysqlcommand.Parameters.AddWithValue("@mb", SystemSerialNumber())
            mysqlcommand.Parameters.AddWithValue("@sn", txtSN.Text)
            mysqlcommand.ExecuteNonQuery()

        End If

    End Sub

    ''' <summary>
    ''' Marking each key press handled stops typed characters from changing the displayed board
    ''' serial.
    ''' </summary>
    Private Sub txtsoftwarecode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsoftwarecode.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtregisterynote_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtregisterynote.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Purchase opens the same target as Label10.
    ''' </summary>
    Private Sub btnpurchase_Click(sender As System.Object, e As System.EventArgs) Handles btnpurchase.Click
        Navigate(Label10.Text)
    End Sub

End Class
