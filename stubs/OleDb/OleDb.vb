' Stand-in for System.Data.OleDb off Windows, where Mono's OleDb is not implemented and no Jet or
' ACE provider exists. It has just the members that ClassAccess calls and hands the work to SQLite
' through Mono.Data.Sqlite. The database is the file after "Data source=" in the connection
' string; a missing file is an error, as with Jet, and is not created. These types are compiled
' into TallaRa, where they take the place of the real ones.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Connection As SqliteConnection

        Public Sub New(connectionString As String)
            Dim source As String = connectionString.Split(";"c).Select(Function(part) part.Split({"="c}, 2)).
                First(Function(pair) pair(0).Trim().Equals("Data source", StringComparison.OrdinalIgnoreCase))(1).Trim()
            Connection = New SqliteConnection("Data Source=" & source.Replace("\"c, "/"c) & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Run(Function()
                    Connection.Open()
                    Return 0
                End Function)
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub

        ''' <summary>
        ''' Runs work and turns SQLite's errors into OleDbException, as callers expect of Jet.
        ''' </summary>
        Friend Shared Function Run(work As Func(Of Integer)) As Integer
            Try
                Return work()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, CInt(ex.ErrorCode))
            End Try
        End Function
    End Class

    Friend Class OleDbCommand
        Implements IDisposable

        Private ReadOnly command As SqliteCommand

        Public Sub New(sql As String, connection As OleDbConnection)
            command = New SqliteCommand(sql, connection.Connection)
            Parameters = New OleDbParameterCollection(command)
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Return OleDbConnection.Run(AddressOf command.ExecuteNonQuery)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            command.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' As with OleDb, values bind to the ? marks in the order they are added; names are not used.
    ''' </summary>
    Friend Class OleDbParameterCollection
        Private ReadOnly command As SqliteCommand

        Public Sub New(command As SqliteCommand)
            Me.command = command
        End Sub

        Public Sub AddWithValue(name As String, value As Object)
            command.Parameters.Add(New SqliteParameter With {.Value = value})
        End Sub
    End Class

    ''' <summary>
    ''' Fill opens and closes its own connection, appends to the table and returns the rows added.
    ''' </summary>
    Friend Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly connection As OleDbConnection
        Private ReadOnly adapter As SqliteDataAdapter

        Public Sub New(sql As String, connectionString As String)
            connection = New OleDbConnection(connectionString)
            adapter = New SqliteDataAdapter(sql, connection.Connection)
        End Sub

        Public Function Fill(table As DataTable) As Integer
            Return OleDbConnection.Run(Function() adapter.Fill(table))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            adapter.Dispose()
            connection.Dispose()
        End Sub
    End Class

    Friend Class OleDbException
        Inherits Common.DbException

        Public Sub New(message As String, errorCode As Integer)
            MyBase.New(message, errorCode)
        End Sub
    End Class

End Namespace
