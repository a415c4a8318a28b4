' Wraps one OleDb connection to a Jet database file and runs queries against it. The constructor
' only builds the connection. ConnectDB and DisconnectDB open and close it, GetDataTable fills a
' table through a data adapter, and ExecuteCmdPar opens the connection itself and returns a live
' reader. getUserDataTable reads one user's profile row. The two getUserSlot overloads compare a
' time of day against that row's seven boundary times to give a slot number from 1 to 8. Most
' methods catch errors and report them as False or Nothing instead of throwing.
Imports System.Data.OleDb

Friend Class DBobj

    ''' <summary>
    ''' Shared by every method. It stays Nothing if the constructor's Catch runs, and the Try blocks
    ''' below then turn the resulting failures into False or Nothing.
    ''' </summary>
    Dim objConn As OleDb.OleDbConnection

    Public Sub New()
        Dim objConnStr As String

        Try
            ' The data source is a relative path, so the database file is resolved against the
            ' process's current directory.
            objConnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=TeldalorData\Result.teldalor;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            objConn = New OleDb.OleDbConnection(objConnStr)
        Catch

        End Try
    End Sub

    Public Function ConnectDB() As Boolean
        Try
            ' Returns False instead of throwing when the file is missing or locked, or when the
            ' connection is already open.
            objConn.Open()
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Function DisconnectDB() As Boolean
        Try
            ' Closing is skipped when the connection is already closed, so calling this twice
            ' still returns True.
            If objConn.State <> ConnectionState.Closed Then
                objConn.Close()
            End If
            Return True
        Catch
            Return False
        End Try
    End Function


    Public Function GetDataTable(ByVal SQL As String) As DataTable
        Dim odpAdapter As OleDbDataAdapter
        Dim objTable As Data.DataTable
        Try
            objTable = New Data.DataTable
            ' The adapter opens the connection itself if it is closed and closes it again after
            ' Fill, so ConnectDB is not needed first. Any failure, including bad SQL, gives
            ' Nothing rather than an empty table.
            odpAdapter = New OleDbDataAdapter(SQL, objConn)
            odpAdapter.Fill(objTable)

            Return objTable
        Catch
            Return Nothing
        End Try
    End Function

    Public Function getUserDataTable(ByVal UserID As String) As DataTable
        Dim userDatatable As New DataTable
        Try
            Dim strSQL As String
            ' Single quotes are doubled before being embedded, so an ID of a'b becomes 'a''b' in
            ' the SQL literal. The result is Nothing if GetDataTable fails, or a table with no
            ' rows when the ID is unknown.
            strSQL = "select *    from UserProfile  where UP_UserID = '" & Replace(UserID, "'", "''") & "'"
            userDatatable = GetDataTable(strSQL)
            Return userDatatable
        Catch
            Return Nothing
        End Try
    End Function
   
    ''' <summary>
    ''' 憓臬??其
    ''' </summary>
    ''' <param name="UserID"></param>
    ''' <param name="MTime"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getUserSlot(ByVal UserID As String, ByVal MTime As DateTime) As Int16
        Dim userDatatable As DataTable
        ' Nine entries, indexes 0 to 8: a fixed 00:00 start, the seven profile boundaries, and a
        ' fixed 23:59 end.
        Dim UserTimeArr(8) As DateTime

        ' Seconds and the date are dropped and the value lands on the current date, the same way
        ' formatTime treats the boundaries, so the comparisons below depend only on hour and
        ' minute.
        MTime = Convert.ToDateTime(MTime.Hour.ToString & ":" & MTime.Minute.ToString)
        userDatatable = getUserDataTable(UserID)

        UserTimeArr(0) = Convert.ToDateTime("00:00")
        ' Reads the first profile row without checks. A Nothing table or an empty one throws here
        ' instead of returning 0, and so does a value that does not parse as a time.
        UserTimeArr(1) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time1").ToString))
        UserTimeArr(2) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time2").ToString))
        UserTimeArr(3) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time3").ToString))
        UserTimeArr(4) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time4").ToString))
        UserTimeArr(5) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time5").ToString))
        UserTimeArr(6) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time6").ToString))
        UserTimeArr(7) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time7").ToString))
        UserTimeArr(8) = Convert.ToDateTime("23:59")

        ' Slot k runs from just after boundary k-1 up to and including boundary k, and slot 1 also
        ' includes 00:00. With Time1 at 06:00 and Time2 at 08:00, 06:00 gives 1, while 06:01 and
        ' 08:00 both give 2.
        If MTime >= UserTimeArr(0) AndAlso MTime <= UserTimeArr(1) Then
            Return 1
        ElseIf MTime > UserTimeArr(1) AndAlso MTime <= UserTimeArr(2) Then
            Return 2
        ElseIf MTime > UserTimeArr(2) AndAlso MTime <= UserTimeArr(3) Then
            Return 3
        ElseIf MTime > UserTimeArr(3) AndAlso MTime <= UserTimeArr(4) Then
            Return 4
        ElseIf MTime > UserTimeArr(4) AndAlso MTime <= UserTimeArr(5) Then
            Return 5
        ElseIf MTime > UserTimeArr(5) AndAlso MTime <= UserTimeArr(6) Then
            Return 6
        ElseIf MTime > UserTimeArr(6) AndAlso MTime <= UserTimeArr(7) Then
            Return 7
        ElseIf MTime > UserTimeArr(7) AndAlso MTime <= UserTimeArr(8) Then
            Return 8
        End If

        ' Reached only when no range matches, which happens when the boundaries are not in
        ' ascending order.
        Return 0
    End Function

    ''' <summary>
    ''' 憓臬??其
    ''' </summary>
    ''' <param name="UserID"></param>
    ''' <param name="MTime"></param>
    ''' <param name="BGType">筒AC/早OC(1 = 筒AC,2 = 早OC)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getUserSlot(ByVal UserID As String, ByVal MTime As DateTime, ByVal BGType As String) As Int16
        Dim userDatatable As DataTable
        Dim UserTimeArr(8) As DateTime

        MTime = Convert.ToDateTime(MTime.Hour.ToString & ":" & MTime.Minute.ToString)
        userDatatable = getUserDataTable(UserID)

        UserTimeArr(0) = Convert.ToDateTime("00:00")
        UserTimeArr(1) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time1").ToString))
        UserTimeArr(2) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time2").ToString))
        UserTimeArr(3) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time3").ToString))
        UserTimeArr(4) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time4").ToString))
        UserTimeArr(5) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time5").ToString))
        UserTimeArr(6) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time6").ToString))
        UserTimeArr(7) = formatTime(Convert.ToDateTime(userDatatable.Rows(0).Item("UP_Time7").ToString))
        UserTimeArr(8) = Convert.ToDateTime("23:59")

        ' Slots 1 and 8 are decided as in the other overload. The middle six are handled in pairs,
        ' each pair's range spanning two boundaries.
        If MTime >= UserTimeArr(0) AndAlso MTime <= UserTimeArr(1) Then
            Return 1
            'Slot1 凌?
        ElseIf MTime > UserTimeArr(1) AndAlso MTime <= UserTimeArr(3) Then
            ' BGType picks the slot within the pair directly: "1" gives the lower slot and "2" the
            ' upper. Any other value falls back to the middle boundary. With Time1 at 06:00, Time2
            ' at 08:00, Time3 at 10:00 and a time of 09:00, "1" gives 2, "2" gives 3, and other
            ' values give 3 because 09:00 is after 08:00.
            Select Case BGType
                Case "1"
                    Return 2
                Case "2"
                    Return 3
                Case Else
                    If MTime > UserTimeArr(2) Then
                        Return 3
                    Else
                        Return 2
                    End If
            End Select
        ElseIf MTime > UserTimeArr(3) AndAlso MTime <= UserTimeArr(5) Then
            Select Case BGType
                Case "1"
                    Return 4
                Case "2"
                    Return 5
                Case Else
                    If MTime > UserTimeArr(4) Then
                        Return 5
                    Else
                        Return 4
                    End If
            End Select
        ElseIf MTime > UserTimeArr(5) AndAlso MTime <= UserTimeArr(7) Then
            Select Case BGType
                Case "1"
                    Return 6
                Case "2"
                    Return 7
                Case Else
                    If MTime > UserTimeArr(6) Then
                        Return 7
                    Else
                        Return 6
                    End If
            End Select
        ElseIf MTime > UserTimeArr(7) AndAlso MTime <= UserTimeArr(8) Then
            Return 8
        End If

        ' As in the other overload, 0 means that no range matched because the boundaries are out
        ' of order.
        Return 0
    End Function

    Public Function formatTime(ByVal dt As DateTime) As DateTime
        Dim resultTime As DateTime

        ' Rebuilds the time from unpadded hour and minute text; for example, 14:05:37 becomes
        ' "14:5", which parses as 14:05 on the current date. Seconds and the original date are
        ' lost.
        resultTime = Convert.ToDateTime(dt.Hour.ToString & ":" & dt.Minute.ToString)
        Return resultTime
    End Function

    Public Function ExecuteCmdPar(ByVal SQL As String, ByVal parameters As OleDbParameterCollection) As OleDbDataReader

        Dim cmdCommand As OleDbCommand
        Dim odpDataReader As OleDbDataReader

        Try
            ' ExecuteReader needs an open connection, so the connection is opened here and left
            ' open for the returned reader. The caller has to close the reader and then call
            ' DisconnectDB.
            If objConn.State <> ConnectionState.Open Then
                objConn.Open()

            End If

            cmdCommand = New OleDbCommand(SQL, objConn)
            'Add Parameters矽?閮剖?頛詨頧拙?脰???頝唳?
            If parameters IsNot Nothing Then
                cmdCommand.Parameters.Clear()
                ' Only each parameter's name and value are copied, so AddWithValue infers the type
                ' from the value. OleDb binds parameters by position, so their order has to match
                ' the ? placeholders in the SQL.
                For Each Parameter As OleDbParameter In parameters
                    cmdCommand.Parameters.AddWithValue(Parameter.ParameterName, Parameter.Value)
                Next
            End If

            odpDataReader = cmdCommand.ExecuteReader()
            Return odpDataReader
        Catch
            ' A failure to open, prepare or execute all produce Nothing, so callers cannot tell
            ' these cases apart and have to check for Nothing before reading.
            Return Nothing
        End Try

    End Function

End Class
