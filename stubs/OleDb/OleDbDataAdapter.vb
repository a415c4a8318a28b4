' Stand-in for System.Data.OleDb.OleDbDataAdapter and OleDbDataReader of the Jet OLE DB provider,
' over SQLite (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter

        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>
        ''' Opens a closed connection itself and closes it again, as OLE DB does. A statement that
        ''' returns no rows (a delete) is run and fills nothing.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite(), da As New SqliteDataAdapter(cmd)
                Return da.Fill(dataTable)
            End Using
        End Function

    End Class

    ''' <summary>
    ''' Reads forward over rows that the command has already read.
    ''' </summary>
    Public NotInheritable Class OleDbDataReader

        Private ReadOnly Table As DataTable
        Private ReadOnly Owner As OleDbConnection
        Private Index As Integer = -1

        Friend Sub New(ByVal rows As DataTable, ByVal closes As OleDbConnection)
            Table = rows
            Owner = closes
        End Sub

        Public Sub Close()
            If Owner IsNot Nothing Then Owner.Close()
        End Sub

        Public Function Read() As Boolean
            Index += 1
            Return Index < Table.Rows.Count
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return Table.Rows(Index)(ordinal)
        End Function

        ''' <summary>
        ''' Like OLE DB's, these throw InvalidCastException on a null or a value of another type.
        ''' </summary>
        Public Function GetString(ByVal ordinal As Integer) As String
            Return DirectCast(GetValue(ordinal), String)
        End Function

        Public Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return DirectCast(GetValue(ordinal), Boolean)
        End Function

    End Class

End Namespace
