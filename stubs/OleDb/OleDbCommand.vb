' Stand-in for System.Data.OleDb.OleDbCommand, OleDbParameter and OleDbParameterCollection of the
' Jet OLE DB provider. The command text is Jet SQL, carried over to SQLite by JetSql.Translate, and
' the parameters bind by position whatever their names, as OLE DB binds them.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand

        Private ReadOnly CommandText As String
        Private ReadOnly Connection As OleDbConnection

        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal conn As OleDbConnection)
            CommandText = cmdText
            Connection = conn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' The rows are read at once and the SQLite statement is let go, so a reader the caller
        ''' never closes holds no lock on the file (Jet's page locks let such a reader stay open
        ''' beside later writes). With CloseConnection, closing the reader closes the connection.
        ''' </summary>
        Public Function ExecuteReader(Optional ByVal behavior As CommandBehavior = CommandBehavior.Default) As OleDbDataReader
            If Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open connection.")
            Dim table As New DataTable
            Using cmd As SqliteCommand = ToSqlite(), da As New SqliteDataAdapter(cmd)
                da.Fill(table)
            End Using
            Return New OleDbDataReader(table, If(behavior = CommandBehavior.CloseConnection, Connection, Nothing))
        End Function

        Friend Function ToSqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText), Connection.Sqlite)
            For Each p As OleDbParameter In Parameters
                cmd.Parameters.Add(New SqliteParameter() With {.Value = JetSql.ToSqliteValue(p.Value)})
            Next
            Return cmd
        End Function

    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Implements IEnumerable

        Private ReadOnly Items As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

    End Class

End Namespace
