' Stand-in for the Access database engine (Provider=Microsoft.ACE.OLEDB.12.0): the
' System.Data.OleDb classes and members that the forms call, handed on to SQLite through
' Mono.Data.Sqlite. Compiled into the program only on non-Windows builds, where Windows' own
' OLE DB is absent; a type declared here is bound before the one in System.Data.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As New SqliteConnection()

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Opens the file that Data Source names, backslashes read as folder separators; a missing
        ''' file is created from the schema that ships beside the program (autotyper.sql).
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim file As String = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Replace("\", "/")
            Dim missing As Boolean = Not IO.File.Exists(file)
            Inner.ConnectionString = "Data Source=" & file
            If missing Then
                Inner.Open()
                Dim schema As New SqliteCommand(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "autotyper.sql")), Inner)
                schema.ExecuteNonQuery()
                Inner.Close()
            End If
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Inner As SqliteCommand
        Private ReadOnly m_parameters As OleDbParameterCollection
        Private m_connection As OleDbConnection

        Public Sub New()
            Me.New(New SqliteCommand())
        End Sub

        Friend Sub New(ByVal inner As SqliteCommand)
            Me.Inner = inner
            m_parameters = New OleDbParameterCollection(inner.Parameters)
        End Sub

        Public Property Connection() As OleDbConnection
            Get
                Return m_connection
            End Get
            Set(ByVal value As OleDbConnection)
                m_connection = value
                Inner.Connection = value.Inner
            End Set
        End Property

        Public Property CommandText() As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly inner As SqliteParameterCollection

        Friend Sub New(ByVal inner As SqliteParameterCollection)
            Me.inner = inner
        End Sub

        ''' <summary>
        ''' OLE DB binds ? placeholders by position, whatever the name: the parameter goes in
        ''' without one, so that SQLite binds it by position too.
        ''' </summary>
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqliteParameter
            Dim parameter As New SqliteParameter()
            parameter.Value = value
            inner.Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Inner As SqliteDataAdapter
        Private ReadOnly m_selectCommand As OleDbCommand

        ''' <summary>Access's "select TOP n ..." runs as SQLite's "select ... LIMIT n".</summary>
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Dim top As Match = Regex.Match(selectCommandText, "^\s*select\s+top\s+(\d+)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If top.Success Then selectCommandText = "select " & top.Groups(2).Value & " LIMIT " & top.Groups(1).Value
            Inner = New SqliteDataAdapter(selectCommandText, selectConnection.Inner)
            m_selectCommand = New OleDbCommand(Inner.SelectCommand)
        End Sub

        Public ReadOnly Property SelectCommand() As OleDbCommand
            Get
                Return m_selectCommand
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function
    End Class

    ''' <summary>Derives the adapter's INSERT, UPDATE and DELETE from its select, as OLE DB's does.</summary>
    Public Class OleDbCommandBuilder
        Private ReadOnly inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

End Namespace
