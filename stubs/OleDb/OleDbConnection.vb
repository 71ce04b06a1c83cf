' Stand-in for System.Data.OleDb.OleDbConnection (the office database's OLE DB provider is not to be had here):
' the members that 001 and 002 call, on an SQLite file through Mono.Data.Sqlite. The database is the file
' named by the connection string's DBF= (or Data Source=); Provider= is only reported back.
Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Implements IDisposable

        Private _connectionString As String = ""
        Private _parts As New Common.DbConnectionStringBuilder()

        ' The open SQLite connection, Nothing while closed.
        Friend Sqlite As Global.Mono.Data.Sqlite.SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                If Sqlite IsNot Nothing Then
                    Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                End If
                ' A malformed string throws here, as with the provider.
                Dim parts As New Common.DbConnectionStringBuilder()
                parts.ConnectionString = value
                _parts = parts
                _connectionString = If(value, "")
            End Set
        End Property

        Public ReadOnly Property Provider() As String
            Get
                Return Part("Provider")
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>
        ''' Opens the database file. Without DBF/Data Source there is no file to open (a server reached by
        ''' name alone cannot be had), and a named file that does not exist is not created.
        ''' </summary>
        Public Sub Open()
            If Sqlite IsNot Nothing Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If
            Dim file As String = Part("DBF")
            If file = "" Then file = Part("Data Source")
            If file = "" Then Throw New OleDbException("Database server not found")
            ' Windows paths: the native SQLite library opens the file itself, so no run-time path mapping applies.
            file = file.Replace("\"c, Global.System.IO.Path.DirectorySeparatorChar)
            If Not Global.System.IO.File.Exists(file) Then Throw New OleDbException("Specified database not found")

            Dim target As New Global.Mono.Data.Sqlite.SqliteConnectionStringBuilder()
            target.DataSource = file
            target.FailIfMissing = True
            Dim cn As New Global.Mono.Data.Sqlite.SqliteConnection(target.ConnectionString)
            cn.Open()
            Sqlite = cn
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Private Function Part(ByVal key As String) As String
            Dim value As Object = Nothing
            If _parts.TryGetValue(key, value) Then Return CStr(value).Trim()
            Return ""
        End Function

    End Class

    ''' <summary>An error reported by the database, like the provider's OleDbException.</summary>
    Friend Class OleDbException
        Inherits Common.DbException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
