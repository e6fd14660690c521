' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), a Windows component: the classes
' OleDbConnection, OleDbCommand and OleDbDataAdapter with the members the forms call, handing the
' work on to SQLite through Mono.Data.Sqlite. Declared in source, they take precedence over
' System.Data's classes of the same names, so the forms' code stays as it is.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteConnection
        Private ReadOnly File As String

        ''' <summary>
        ''' Takes the Data Source of the Jet connection string, with '\' as the directory separator.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            File = CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Inner = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & File)
        End Sub

        ''' <summary>
        ''' Refuses a database file that does not exist, as Jet does.
        ''' </summary>
        Public Sub Open()
            If Not IO.File.Exists(File) Then Throw New IO.FileNotFoundException("Could not find file '" & File & "'.", File)
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Inner As Mono.Data.Sqlite.SqliteParameterCollection

        Friend Sub New(ByVal inner As Mono.Data.Sqlite.SqliteParameterCollection)
            Me.Inner = inner
        End Sub

        ''' <summary>
        ''' OLE DB binds each ? by its position whatever the name, so the name is not handed on.
        ''' </summary>
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As Mono.Data.Sqlite.SqliteParameter
            Dim parameter As New Mono.Data.Sqlite.SqliteParameter With {.Value = value}
            Inner.Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Inner = New Mono.Data.Sqlite.SqliteCommand(cmdText, connection.Inner)
            Parameters = New OleDbParameterCollection(Inner.Parameters)
        End Sub

        Public Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The commands are handed to SQLite's adapter when Fill or Update runs.
    ''' </summary>
    Public Class OleDbDataAdapter
        Private ReadOnly Inner As New Mono.Data.Sqlite.SqliteDataAdapter()
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand
        Public Property DeleteCommand As OleDbCommand

        Public ReadOnly Property TableMappings As Common.DataTableMappingCollection
            Get
                Return Inner.TableMappings
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Inner.SelectCommand = SelectCommand.Inner
            Return Inner.Fill(dataSet)
        End Function

        Public Function Update(ByVal dataSet As DataSet) As Integer
            Inner.InsertCommand = If(InsertCommand Is Nothing, Nothing, InsertCommand.Inner)
            Inner.UpdateCommand = If(UpdateCommand Is Nothing, Nothing, UpdateCommand.Inner)
            Inner.DeleteCommand = If(DeleteCommand Is Nothing, Nothing, DeleteCommand.Inner)
            Return Inner.Update(dataSet)
        End Function
    End Class

End Namespace
