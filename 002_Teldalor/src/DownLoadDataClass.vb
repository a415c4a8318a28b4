''' <summary>
''' Talks to a meter over a serial port through the port library object in myPort and turns its
''' stored readings into DataTables. The constructor fixes MeterID from the meter name through
''' GetData. OpenComPort must succeed before the record and clear calls, because ComWithMeter sets
''' CheckStr to the model number the meter reports and moves inCOMPort to the port the meter
''' answered on. The record readers and ClearMemory then reuse that shared CheckStr, and
''' CloseCOMPort releases the port. Most library failures reach the user as a message box, and the
''' caller gets False or Nothing instead of an exception.
''' </summary>
Public Class DownLoadDataClass

    ''' <summary>
    ''' Port number handed to the library. A value of 0 makes OpenComPort show the detection form.
    ''' ComWithMeter overwrites it with whatever non-negative port number the library returns.
    ''' </summary>
    Private inCOMPort As Short
    Private tS As String
    ''' <summary>
    ''' Model string sent to the library. It starts as MeterID and, after a successful model check,
    ''' holds the model number read back from the meter. The record readers and ClearMemory pass it
    ''' on every call.
    ''' </summary>
    Private CheckStr As String
    Private MeterID As String
    Private MeterName As String
    ''' <summary>
    ''' Port library instance whose open state ComWithMeter and CloseCOMPort check before acting.
    ''' </summary>
    Private myPort As TDSPortX.TDICLib = New TDSPortX.TDICLibClass
    Public Sub New(ByVal MName As String, ByVal COMPort As Short)
        MeterName = MName
        inCOMPort = COMPort
        Dim getData As New GetData
        ' MeterID is set once here and only reaches CheckStr when OpenComPort runs.
        MeterID = getData.getMeterID(MeterName)
    End Sub

#Region " Meter "

    ''' <summary>
    ''' 打開Com Port
    ''' </summary>
    ''' <returns>成功返回true,其它false</returns>
    ''' <remarks></remarks>
    Public Function OpenComPort() As Boolean
        ' Reset on every open, so a model number kept from an earlier connection never becomes the
        ' base for this attempt's suffixes.
        CheckStr = MeterID
        ' Port 0 is still passed to the library unchanged. The form only shows the localized
        ' MSG_DetectCOM text while ComWithMeter runs, and it is closed whatever the result, since
        ' ComWithMeter catches its own exceptions.
        If inCOMPort = 0 Then
            Dim detectForm As New DetectComport
            detectForm.Owner = Form.ActiveForm
            detectForm.TextBox1.Text = MainForm.rm.GetString("MSG_DetectCOM")
            detectForm.Show()
            OpenComPort = ComWithMeter()
            detectForm.Close()
        Else
            OpenComPort = ComWithMeter()
        End If
    End Function

    Private Function ComWithMeter() As Boolean
        Dim intValue As Short
        Dim i As Integer = 0
        Dim sArr() As String
        Dim blnSuccess As Boolean = False
        Try
            ' An already open port must close first. If that close fails, the method returns False
            ' without contacting the meter.
            If myPort.TDIC_IsOpened AndAlso Not (myPort.TDIC_ClosePort()) Then Return False
            ' Chooses the suffixes to try: A then C for TD4225, C then A for TD3215. Any other
            ' model gets a single try with CheckStr as it is.
            Select Case CheckStr
                Case "TD4225"
                    Dim sarr2(1) As String
                    sarr2(0) = "A"
                    sarr2(1) = "C"
                    sArr = sarr2
                    Exit Select
                Case "TD3215"
                    Dim sarr2(1) As String
                    sarr2(0) = "C"
                    sarr2(1) = "A"
                    sArr = sarr2
                    Exit Select
                Case Else
                    Dim sarr2(0) As String
                    sarr2(0) = ""
                    sArr = sarr2
            End Select

            ' Sends CheckStr plus each suffix in turn, at most two tries. It stops at the first
            ' try that both gets a non-negative answer and passes the model check.
            If sArr.Length > 1 Then
                blnSuccess = False
                Do Until blnSuccess = True Or i >= 2
                    ' A non-negative result is taken as the port the meter answered on.
                    ' Convert.ToInt16 throws on a result outside the Short range, which ends in
                    ' the Catch below.
                    intValue = Convert.ToInt16(myPort.TDIC_CommWithMeter(inCOMPort, CheckStr & sArr(i)))
                    If intValue >= 0 Then
                        ' The port is kept even if the model check then fails, so the second
                        ' suffix is sent to the port found by the first try.
                        inCOMPort = intValue
                        If myPort.TDIC_CheckModelNo(CheckStr & sArr(i), inCOMPort) = True Then
                            blnSuccess = True
                            ' From here on CheckStr is the model number the library reports, no
                            ' longer MeterID with a suffix.
                            CheckStr = myPort.TDIC_GetModelNo
                            Exit Do
                        Else
                            blnSuccess = False
                        End If
                    End If
                    i += 1
                Loop
            Else
                ' Single-model path: the same handshake and model check as the loop, with no
                ' suffix.
                intValue = Convert.ToInt16(myPort.TDIC_CommWithMeter(inCOMPort, CheckStr))
                If intValue < 0 Then
                    blnSuccess = False
                Else
                    inCOMPort = intValue
                    If myPort.TDIC_CheckModelNo(CheckStr, inCOMPort) = True Then
                        blnSuccess = True
                        CheckStr = myPort.TDIC_GetModelNo
                    Else
                        blnSuccess = False
                    End If
                End If
            End If
            Return blnSuccess
        Catch ex As Exception
            ' Shows the exception text and reports failure, so callers get only True or False.
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 測試與Meter連接
    ''' </summary>
    ''' <returns>成功返回true,其它false</returns>
    ''' <remarks></remarks>
    Private Function TestComm() As Boolean
        ' Counts only a strictly positive library result as a working link, while ComWithMeter
        ' also accepts 0 as a port.
        If myPort.TDIC_CommWithMeter(inCOMPort, CheckStr) > 0 Then TestComm = True Else TestComm = False
    End Function

    ''' <summary>
    ''' 關閉COM PORT
    ''' </summary>
    ''' <returns>成功返回true,其它返回false</returns>
    ''' <remarks></remarks>
    Public Function CloseCOMPort() As Boolean
        ' A port that is not open counts as closed, so a second call also returns True.
        If myPort.TDIC_IsOpened Then
            If myPort.TDIC_ClosePort = False Then
                MsgBox("Close the COM port ...Error", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        End If
        Return True
    End Function

    Public Function GetVersion() As String
        Return myPort.TDIC_GetDllVersion
    End Function

#End Region

#Region " N Record "
    ''' <summary>
    ''' Reads records 0 to N-1 from the meter, capped at the count the meter reports, into eight
    ''' text columns: date, time, type code, three values, sub-type code and note. After a message
    ''' it returns Nothing when the meter has no data, the library reports an error, or an exception
    ''' occurs.
    ''' </summary>
    Public Function getLastNRecord(ByVal N As Short) As DataTable
        Dim strValue As String = ""
        Dim sArr() As String

        Dim dTable As New DataTable
        Dim drow As DataRow

        ' Columns are positional: the drow(0) to drow(7) assignments below depend on this order.
        dTable.Columns.Add("MDate")
        dTable.Columns.Add("MTime")
        dTable.Columns.Add("MType")
        dTable.Columns.Add("MValue1")
        dTable.Columns.Add("MValue2")
        dTable.Columns.Add("MValue3")
        dTable.Columns.Add("MBGType")
        dTable.Columns.Add("MNote")

        Dim stateForm As DownLoadState = Nothing
        Try
            Dim intNum As Integer
            Dim i As Integer

            ' Both 0 and 65535 mean there is nothing to download. Any other negative count is
            ' treated as a library error.
            intNum = myPort.TDIC_ReadStorageNum(CheckStr)
            If intNum = 0 Or intNum = 65535 Then
                MsgBox(MainForm.rm.GetString("Msg_NoDataInMeter"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return Nothing
            ElseIf intNum < 0 Then
                MsgBox(MainForm.rm.GetString("Msg_DllError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return Nothing
            End If

            stateForm = New DownLoadState
            stateForm.Owner = Form.ActiveForm
            stateForm.Label1.Text = ""
            ' The bar maximum equals the number of passes the loop makes, min(count, N), so the
            ' Value + 1 below never exceeds it. For example, count 3 with N 10 gives 3 passes.
            stateForm.ProgressBar1.Maximum = Math.Min(intNum, N)
            stateForm.Show()

            ' An N of 0 or less skips the loop and returns an empty table after the progress form
            ' closes.
            For i = 0 To N - 1
                If i > intNum - 1 Then
                    Exit For
                End If
                stateForm.Label1.Text = "Download # " & (i + 1).ToString
                stateForm.ProgressBar1.Value = stateForm.ProgressBar1.Value + 1
                drow = dTable.NewRow
                strValue = myPort.TDIC_ReadStorageData(i, CheckStr)
                ' Blank text, EMPTY in any letter case, and text starting with -1 count as read
                ' failures. Each one shows a message and adds no row, and the loop carries on with
                ' the next index.
                If (strValue.Trim <> "") AndAlso (strValue.ToUpper <> "EMPTY") AndAlso (strValue.Substring(0, 2) <> "-1") Then
                    ' A good record is comma-separated: date, time, type code, then fields that
                    ' depend on the type.
                    sArr = strValue.Split(","c)
                    drow(0) = sArr(0)
                    ' Keeps characters 0-1 and 3-4 joined by a colon, so 08:30:15 and 08.30 both
                    ' give 08:30.
                    drow(1) = sArr(1).Substring(0, 2) & ":" & sArr(1).Substring(3, 2)
                    ' A type code not listed here still adds a row, with only date and time
                    ' filled.
                    Select Case sArr(2)
                        Case "1"

                            drow(2) = "1"
                            drow(3) = sArr(3)
                            drow(4) = "0"
                            drow(5) = "0"

                            ' Maps the sub-types Gen, AC, PC and QC to codes 0 to 3. Only AC and
                            ' PC also write a note, and an unknown sub-type leaves both columns
                            ' unset.
                            Select Case sArr(4)
                                Case "Gen"
                                    drow(6) = "0"
                                    drow(7) = ""
                                Case "AC"
                                    drow(6) = "1"
                                    drow(7) = "AC"
                                Case "PC"
                                    drow(6) = "2"
                                    drow(7) = "PC"
                                Case "QC"
                                    drow(6) = "3"
                                    drow(7) = ""
                            End Select
                        ' Type 2 carries three values, copied as text from fields 3 to 5.
                        Case "2"
                            drow(2) = "2"
                            drow(3) = sArr(3)
                            drow(4) = sArr(4)
                            drow(5) = sArr(5)
                            drow(6) = "0"
                            drow(7) = ""        '為box 6服務

                        Case "60", "61"
                            drow(2) = sArr(2)
                            ' Types 60 and 61 store their two values multiplied by ten, so 36.5 is
                            ' saved as 365.
                            drow(3) = Convert.ToString(Convert.ToSingle(sArr(3)) * 10)
                            drow(4) = Convert.ToString(Convert.ToSingle(sArr(4)) * 10)
                            drow(5) = "0"
                            drow(6) = "0"
                            drow(7) = ""
                    End Select
                    dTable.Rows.Add(drow)
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ReadMeterData"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                End If
            Next
            stateForm.Close()
            Return dTable
        Catch ex As Exception
            ' The progress form does not exist yet if the count call threw, hence the Nothing
            ' check.
            If stateForm IsNot Nothing Then stateForm.Close()
            MessageBox.Show("GetLastNRecord Error" + ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same download for one user number, using the library's Adv count and read calls. Each record
    ''' is read with (CheckStr, 0, UserNo, i). Failure messages and the column layout match the
    ''' overload above.
    ''' </summary>
    Public Function getLastNRecord(ByVal N As Short, ByVal UserNo As Integer) As DataTable
        Dim strValue As String = ""
        Dim sArr() As String

        Dim dTable As New DataTable
        Dim drow As DataRow

        dTable.Columns.Add("MDate")
        dTable.Columns.Add("MTime")
        dTable.Columns.Add("MType")
        dTable.Columns.Add("MValue1")
        dTable.Columns.Add("MValue2")
        dTable.Columns.Add("MValue3")
        dTable.Columns.Add("MBGType")
        dTable.Columns.Add("MNote")

        Dim stateForm As DownLoadState = Nothing
        Try
            Dim intNum As Integer
            Dim i As Integer

            intNum = myPort.TDIC_ReadStorageNumAdv(CheckStr, UserNo)
            If intNum = 0 Or intNum = 65535 Then
                MsgBox(MainForm.rm.GetString("Msg_NoDataInMeter"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return Nothing
            ElseIf intNum < 0 Then
                MsgBox(MainForm.rm.GetString("Msg_DllError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return Nothing
            End If

            stateForm = New DownLoadState
            stateForm.Owner = Form.ActiveForm
            stateForm.Label1.Text = ""
            stateForm.ProgressBar1.Maximum = Math.Min(intNum, N)
            stateForm.Show()

            For i = 0 To N - 1
                If i > intNum - 1 Then
                    Exit For
                End If
                stateForm.Label1.Text = "Download # " & (i + 1).ToString
                stateForm.ProgressBar1.Value = stateForm.ProgressBar1.Value + 1
                drow = dTable.NewRow
                strValue = myPort.TDIC_ReadStorageDataAdv(CheckStr, 0, UserNo, i)
                ' Here any result starting with a minus sign counts as a failure, not only -1.
                If (strValue.Trim <> "") AndAlso (strValue.ToUpper <> "EMPTY") AndAlso (strValue.Substring(0, 1) <> "-") Then
                    sArr = strValue.Split(","c)
                    drow(0) = sArr(0)
                    drow(1) = sArr(1).Substring(0, 2) & ":" & sArr(1).Substring(3, 2)
                    Select Case sArr(2)
                        ' Type 6, like any code under Case Else, adds a row with only date and
                        ' time filled. Types 60 and 61 get no scaling in this overload.
                        Case "6"
                        Case "1"

                            drow(2) = "1"
                            drow(3) = sArr(3)
                            drow(4) = "0"
                            drow(5) = "0"
                            ' The raw sub-type text is stored first and remains when it matches
                            ' none of the four names below.
                            drow(6) = sArr(4)

                            Select Case sArr(4)
                                Case "Gen"
                                    drow(6) = "0"
                                    drow(7) = ""
                                Case "AC"
                                    drow(6) = "1"
                                    drow(7) = "AC"
                                Case "PC"
                                    drow(6) = "2"
                                    drow(7) = "PC"
                                Case "QC"
                                    drow(6) = "3"
                                    drow(7) = ""
                            End Select
                        Case "2"
                            drow(2) = "2"
                            drow(3) = sArr(3)
                            drow(4) = sArr(4)
                            drow(5) = sArr(5)
                            drow(6) = "0"
                            drow(7) = ""        '為box 6服務
                        Case Else
                    End Select
                    dTable.Rows.Add(drow)
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ReadMeterData"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                End If
            Next
            stateForm.Close()
            Return dTable
        Catch ex As Exception
            If stateForm IsNot Nothing Then stateForm.Close()
            MessageBox.Show("GetLastNRecord Error" + ex.Message)
            Return Nothing
        End Try
    End Function
#End Region

#Region " Time "

    ''' <summary>
    ''' Writes the meter clock and accepts it only if the library echoes back the same moment as
    ''' year/MM/dd HH:mm. For example, month 3, day 7, hour 9 and minute 5 must come back as /03/07
    ''' 09:05 after the unpadded year.
    ''' </summary>
    Public Function setMeterDateTime(ByVal SYear As Short, ByVal SMonth As Short, ByVal SDay As Short, ByVal SHour As Short, ByVal SMin As Short) As Boolean
        Dim strValue1 As String
        Dim strValue2 As String
        Try
            strValue1 = myPort.TDIC_WriteSysClock(SYear, SMonth, SDay, SHour, SMin)
            strValue2 = Convert.ToString(SYear) & "/" & PadTo2(SMonth.ToString) & "/" & PadTo2(SDay.ToString) & " " & PadTo2(SHour.ToString) & ":" & PadTo2(SMin.ToString)
            ' The comparison is an exact string match, so an echo in any other format counts as
            ' failure and shows the message.
            If strValue1 = strValue2 Then
                Return True
            Else
                MsgBox(MainForm.rm.GetString("Msg_SetMeterDate"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

#End Region

#Region " Clear "

    Public Function ClearMemory() As Boolean
        Try
            ' Clears stored data for the model in CheckStr. A False library result is shown to the
            ' user and also returned.
            If (myPort.TDIC_ClearAllMemory(CheckStr)) Then
                Return True
            Else
                MsgBox(MainForm.rm.GetString("Msg_ClearMeterData"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same as ClearMemory, limited to one user number through the Adv call.
    ''' </summary>
    Public Function ClearMemory(ByVal UserNo As Integer) As Boolean
        Try
            If (myPort.TDIC_ClearAllMemoryAdv(CheckStr, UserNo)) Then
                Return True
            Else
                MsgBox(MainForm.rm.GetString("Msg_ClearMeterData"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

#End Region

#Region " COMMON FUNCTION "

    ''' <summary>
    ''' Left-pads with zeros to two characters: 5 gives 05 and an empty string gives 00. Text
    ''' already two or more characters long is returned unchanged.
    ''' </summary>
    Public Function PadTo2(ByVal text As String) As String
        Dim i As Integer = 0
        Dim strTest As String = text
        i = text.Length
        Do While i <= 1
            strTest = "0" & strTest
            i += 1
        Loop
        Return strTest
    End Function

#End Region
End Class
