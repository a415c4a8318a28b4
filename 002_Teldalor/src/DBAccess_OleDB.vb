Imports System.Data.OleDb

''' <summary>
''' Wraps one OLE DB connection to the Jet database file at the path that GetData passes. Like DBobj,
''' the path is relative, so it resolves against the current working directory. Errors are not caught
''' here: every GetData method catches them and shows the message.
''' </summary>
Public Class DBAccess_OleDB

    Dim objConn As OleDb.OleDbConnection

    Public Sub New(ByVal DataDb As String)
        objConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataDb & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
    End Sub

    ''' <summary>
    ''' Fill opens the closed connection itself and closes it again afterwards.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String) As DataTable
        Dim objTable As New Data.DataTable
        Dim odpAdapter As New OleDbDataAdapter(SQL, objConn)
        odpAdapter.Fill(objTable)
        Return objTable
    End Function

    ''' <summary>
    ''' Runs an insert, update or delete and returns the number of rows it touched. OLE DB binds the
    ''' placeholders by position, so the collection's order must match the SQL.
    ''' </summary>
    Public Function ExecuteCmd(ByVal SQL As String, Optional ByVal parameters As OleDbParameterCollection = Nothing) As Integer
        Try
            objConn.Open()
            Return getCommand(SQL, parameters).ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Opens the connection if needed and leaves it open, because the returned reader reads through
    ''' it; closing the reader closes the connection.
    ''' </summary>
    Public Function ExecuteCmdPar(ByVal SQL As String, Optional ByVal parameters As OleDbParameterCollection = Nothing) As OleDbDataReader
        If objConn.State <> ConnectionState.Open Then
            objConn.Open()
        End If
        Return getCommand(SQL, parameters).ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ''' <summary>
    ''' Only parameter name and value are copied, since a parameter belongs to one collection.
    ''' </summary>
    Private Function getCommand(ByVal SQL As String, ByVal parameters As OleDbParameterCollection) As OleDbCommand
        Dim cmdCommand As New OleDbCommand(SQL, objConn)
        If parameters IsNot Nothing Then
            For Each Parameter As OleDbParameter In parameters
                cmdCommand.Parameters.AddWithValue(Parameter.ParameterName, Parameter.Value)
            Next
        End If
        Return cmdCommand
    End Function

End Class
