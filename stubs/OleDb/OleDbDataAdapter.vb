' Stand-in for System.Data.OleDb.OleDbDataAdapter: Fill(DataTable) as 001 and 002 call it, through
' Mono.Data.Sqlite's adapter. As with ADO.NET, a closed connection is opened for the Fill and closed again.
Namespace Global.System.Data.OleDb

    Friend Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _selectCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            _selectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            ' With no select command this throws NullReferenceException, where ADO.NET's Fill
            ' throws InvalidOperationException.
            Dim cn As OleDbConnection = _selectCommand.Connection
            Dim opened As Boolean = cn IsNot Nothing AndAlso cn.State = ConnectionState.Closed
            If opened Then cn.Open()
            Try
                Using cmd As Global.Mono.Data.Sqlite.SqliteCommand = _selectCommand.ToSqlite(),
                      adapter As New Global.Mono.Data.Sqlite.SqliteDataAdapter(cmd)
                    Return adapter.Fill(dataTable)
                End Using
            Finally
                If opened Then cn.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
