' Stand-in for System.Data.OleDb.OleDbConnection (the Jet 4.0 OLE DB provider), which is not to be
' had off Windows. It opens the SQLite file named by the connection string's Data Source through
' Mono.Data.Sqlite; the provider and password parts are left unread.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection

        Shared Sub New()
            JetSql.RegisterFunctions()
        End Sub

        ''' <summary>
        ''' The Data Source path is kept relative, so it resolves against the current directory as
        ''' Jet's does. Like Jet, a missing file fails on Open instead of being created.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim path As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    path = pair(1).Trim().Replace("\"c, "/"c)
                End If
            Next
            Sqlite = New SqliteConnection("Data Source=" & path & ";FailIfMissing=True")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>
        ''' Opening an open connection throws, as with OLE DB.
        ''' </summary>
        Public Sub Open()
            If Sqlite.State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection is already open.")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

    End Class

End Namespace
