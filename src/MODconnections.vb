''' <summary>
''' Holds an ACE OLE DB connection string for autotyper.accdb in the current working directory; each
''' sub assigns a new, unopened connection to its own shared field.
''' </summary>
Module MODconnections
    Public cnnX As OleDb.OleDbConnection
    Public cnnX1 As OleDb.OleDbConnection

    Public connection_string As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + _
    IO.Directory.GetCurrentDirectory() & _
    "\autotyper.accdb;"

    Sub opencnnx()
        cnnX = New OleDb.OleDbConnection(connection_string)
    End Sub

    Sub opencnnx1()
        cnnX1 = New OleDb.OleDbConnection(connection_string)
    End Sub

End Module
