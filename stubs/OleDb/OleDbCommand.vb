' Stand-in for System.Data.OleDb.OleDbCommand and its parameter collection: the members that 001 and 002 call.
' The SQL is run on the connection's SQLite file after SqlDialect has translated what SQLite does not accept;
' "?" markers take the added values in order, as OLE DB binds them (the names given are ignored).
Namespace Global.System.Data.OleDb

    Friend Class OleDbCommand
        Implements IDisposable

        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Property Connection() As OleDbConnection
        Public Property CommandText() As String = ""
        Public Property CommandType() As CommandType = CommandType.Text
        Public Property CommandTimeout() As Integer = 30

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Using cmd As Global.Mono.Data.Sqlite.SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As Global.Mono.Data.Sqlite.SqliteCommand = ToSqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Statements run to the end before Execute returns, so there is never one to stop.</summary>
        Public Sub Cancel()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>The translated statement with its values bound, on the open SQLite connection.</summary>
        Friend Function ToSqlite() As Global.Mono.Data.Sqlite.SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim markers As Integer
            Dim cmd As New Global.Mono.Data.Sqlite.SqliteCommand(SqlDialect.ToSqlite(CommandText, markers), Connection.Sqlite)
            cmd.CommandTimeout = CommandTimeout
            For i As Integer = 1 To Math.Min(markers, _parameters.Values.Count)
                cmd.Parameters.Add(New Global.Mono.Data.Sqlite.SqliteParameter("@p" & i, If(_parameters.Values(i - 1), DBNull.Value)))
            Next
            Return cmd
        End Function

    End Class

    Friend Class OleDbParameterCollection

        ' The values in the order they were added.
        Friend ReadOnly Values As New Generic.List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub

    End Class

End Namespace
