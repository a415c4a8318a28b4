''' <summary>
''' Reads stored measurements from a meter over a HID connection and returns them as a DataTable for
''' the caller to store or display. The constructor looks up the meter ID by name, ComWithMeter
''' picks a connection speed and meter driver from that ID and connects, and the other methods then
''' act on the connected meter. Call ComWithMeter first, because clearMemory, setTime and
''' getLastNRecord all go through myMeter. The connection is Shared, so every instance uses the one
''' most recently opened. disConnect releases both the meter and the connection.
''' </summary>
Public Class DownLoadPCLinkLib
    Private Const MeterVID As UShort = 4292
    Private Const MeterPID As UShort = 60032
    ''' <summary>
    ''' Shared across all instances, so each call to ComWithMeter on any instance replaces the
    ''' connection that disConnect will later close.
    ''' </summary>
    Private Shared myConn As TeldaLor.PcLink.Connection.SiliconLabHIDConnection = Nothing
    Private myMeter As TeldaLor.PcLink.Meter.AbstractMeter = Nothing

    ''' <summary>
    ''' The model code that decides which driver and baud rate ComWithMeter uses. getLastNRecord
    ''' also compares it with "4255".
    ''' </summary>
    Dim MeterID As String

    ''' <summary>
    ''' Resolves the display name to an ID through GetData. A six-character ID keeps only its last
    ''' four characters, so "AB4243" becomes "4243". IDs of any other length are kept unchanged.
    ''' </summary>
    Sub New(ByVal MName As String)
        Dim GD As New GetData
        MeterID = GD.getMeterID(MName)
        If MeterID.Length = 6 Then
            MeterID = MeterID.Substring(2, 4)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a driver is attached and reachable. The known model codes get a fixed
    ''' driver and baud rate, and any other code falls back to auto-detection.
    ''' </summary>
    Function ComWithMeter() As Boolean
        Dim connected As Boolean = False
        Try
            ' An ID shorter than four characters makes Substring throw, and the outer Catch then
            ' returns False.
            Select Case MeterID.Substring(0, 4)
                Case "4243"
                    myConn = New TeldaLor.PcLink.Connection.SiliconLabHIDConnection(MeterVID, MeterPID, TeldaLor.PcLink.Connection.BaudRateType.Baud9600)
                    myMeter = New TeldaLor.PcLink.Meter.Td4243(myConn, 7, 50, 500, 3)
                    connected = myMeter.Connect()

                Case "4222", "4207"
                    myConn = New TeldaLor.PcLink.Connection.SiliconLabHIDConnection(MeterVID, MeterPID, TeldaLor.PcLink.Connection.BaudRateType.Baud9600)
                    myMeter = New TeldaLor.PcLink.Meter.Td4222(myConn, 1, 50, 1000, 1)
                    connected = myMeter.Connect()

                Case "4255"
                    myConn = New TeldaLor.PcLink.Connection.SiliconLabHIDConnection(MeterVID, MeterPID, TeldaLor.PcLink.Connection.BaudRateType.Baud19200)
                    myMeter = New TeldaLor.PcLink.Meter.GenBgmMeter(myConn, 1, 50, 500, 2)
                    connected = myMeter.Connect()

                ' This model first tries auto-detection at 19200 baud. If GetConnectedMeter
                ' throws, it closes that connection and retries with the Td3018_527 driver at 9600
                ' baud.
                Case "3018"
                    myConn = TeldaLor.PcLink.Connection.ConnectionManager.CreateSiliconLabHIDConnection(MeterVID, MeterPID, TeldaLor.PcLink.Connection.BaudRateType.Baud19200)
                    If (myConn IsNot Nothing) Then
                        Try
                            myMeter = TeldaLor.PcLink.Meter.MeterManager.GetConnectedMeter(myConn)
                            connected = True
                        Catch
                            connected = False
                            ' Closing the auto-detect connection here frees the device before the
                            ' fallback opens a new connection on the same VID/PID.
                            myConn.DisconnectMeter()
                        End Try
                    End If

                    If Not connected Then
                        myConn = New TeldaLor.PcLink.Connection.SiliconLabHIDConnection(MeterVID, MeterPID, TeldaLor.PcLink.Connection.BaudRateType.Baud9600)
                        myMeter = New TeldaLor.PcLink.Meter.Td3018_527(myConn, 10, 50, 500, 1)

                        ' The result of Connect is ignored. Success is decided by whether the test
                        ' read of memory below completes without throwing.
                        myMeter.Connect()
                        Try
                            myMeter.GetMemoryData(0, 0)
                            connected = True
                        Catch
                            connected = False
                            myConn.DisconnectMeter()
                        End Try
                    End If

                ' Unknown codes rely only on auto-detection. A Nothing connection leaves the
                ' result False, and an exception from GetConnectedMeter reaches the outer Catch.
                Case Else
                    myConn = TeldaLor.PcLink.Connection.ConnectionManager.CreateSiliconLabHIDConnection(MeterVID, MeterPID, TeldaLor.PcLink.Connection.BaudRateType.Baud19200)
                    If (myConn IsNot Nothing) Then
                        myMeter = TeldaLor.PcLink.Meter.MeterManager.GetConnectedMeter(myConn)
                        connected = True
                    End If

            End Select

            Return connected

        Catch
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Closes the meter session first and the underlying HID connection after it. Either step is
    ''' skipped when nothing was created.
    ''' </summary>
    Sub disConnect()
        If Not (myMeter Is Nothing) Then myMeter.Disconnect()
        If Not (myConn Is Nothing) Then myConn.DisconnectMeter()
    End Sub

    ''' <summary>
    ''' Clears every record for the given user slot and reports success as True. Any exception,
    ''' including one from an unconnected meter, returns False.
    ''' </summary>
    Function clearMemory(ByVal extendID As Byte) As Boolean
        Try
            Dim muserNo As TeldaLor.PcLink.Meter.Record.MeterUserNo

            muserNo = extendID
            myMeter.ClearAllRecords(muserNo)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the given date and time to the meter. It returns False instead of throwing on any
    ''' failure.
    ''' </summary>
    Function setTime(ByVal mDT As Date) As Boolean
        Try
            myMeter.SetDateTime(mDT)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the records of user 1.
    ''' </summary>
    Function getLastNRecord(ByVal N As Int16) As DataTable
        Return getLastNRecord(N, 1)
    End Function

    ''' <summary>
    ''' Reads up to N of the stored records for one user and fills one row per record while a
    ''' progress dialog is shown. An empty meter, a negative count or an exception returns Nothing.
    ''' A missing or unrecognised record stops the loop and returns the rows read so far.
    ''' </summary>
    Function getLastNRecord(ByVal N As Int16, ByVal userNo As Int16) As DataTable
        Dim i As Integer
        Dim knownType As Boolean = True
        Dim muserNo As TeldaLor.PcLink.Meter.Record.MeterUserNo
        Dim dState As New DownLoadState

        muserNo = userNo

        ' Every column holds text. MType is 1 for glucose, 2 for blood pressure, and 60 or 61 for
        ' temperature, and the meaning of MValue1 to MValue3 depends on that type.
        Dim mTBL As New DataTable
        mTBL.Columns.Add("MDate") : mTBL.Columns.Add("MTime")
        mTBL.Columns.Add("MType") : mTBL.Columns.Add("MValue1")
        mTBL.Columns.Add("MValue2") : mTBL.Columns.Add("MValue3")
        mTBL.Columns.Add("MBGType") : mTBL.Columns.Add("MNote")

        Try
            Dim mRowNO As Integer = myMeter.GetRecordAmount(muserNo)
            ' For this model the reported count is one less than the real count, so 9 becomes 10.
            ' 65535 means empty and becomes 0.
            If MeterID = "4255" Then
                If mRowNO = 65535 Then mRowNO = 0 Else mRowNO = mRowNO + 1
            End If
            ' 65535 is treated as "no data" for every model, just like 0.
            If mRowNO = 0 OrElse mRowNO = 65535 Then
                MsgBox(MainForm.rm.GetString("Msg_NoDataInMeter"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return Nothing
            ElseIf mRowNO < 0 Then
                MsgBox(MainForm.rm.GetString("Msg_DllError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return Nothing
            End If
            ' Caps the read at N, so a meter holding 120 records with N = 50 yields indices 0 to
            ' 49 and a progress maximum of 50.
            mRowNO = Math.Min(mRowNO, N)
            dState.Owner = Form.ActiveForm
            dState.Label1.Text = "abc"
            dState.ProgressBar1.Maximum = mRowNO
            dState.Show()

            For i = 0 To mRowNO - 1
                If i > mRowNO - 1 Then Exit For
                dState.setContent("Download # " & (i + 1).ToString)
                Dim row As System.Data.DataRow = mTBL.NewRow
                Dim record As TeldaLor.PcLink.Meter.Record.AbstractRecord
                record = myMeter.GetRecord(i, muserNo)
                ' A failed read shows a message and leaves the loop, but the rows already added
                ' are still returned.
                If record Is Nothing Then
                    MsgBox(MainForm.rm.GetString("Msg_ReadMeterData"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Exit For
                End If
                Dim mDate As DateTime
                ' This check must come before the plain "BloodGlucose" check, because this type
                ' name also contains "BloodGlucose" and would otherwise be cast to the wrong
                ' class.
                If record.GetType().ToString().Contains("Td4222BloodGlucose") Then
                    Dim td4222Glucose = DirectCast(record, TeldaLor.PcLink.Meter.Record.Td4222BloodGlucose)
                    mDate = td4222Glucose.MeasureDateTime
                    ' Date and time parts are not zero-padded, so 9:05 is written as "9:5".
                    row(0) = mDate.Year.ToString + "/" + mDate.Month.ToString + "/" + mDate.Day.ToString
                    row(1) = mDate.Hour.ToString + ":" + mDate.Minute.ToString
                    row(2) = "1"
                    row(3) = td4222Glucose.Glucose.ToString
                    row(4) = "0"
                    row(5) = "0"
                    ' Undefined, AC, PC and Control map to codes 0 to 3, and only AC and PC get a
                    ' note. Any other value leaves MBGType and MNote empty.
                    Select Case td4222Glucose.BGTypeData
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.Undefined
                            row(6) = "0"
                            row(7) = ""
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.AC
                            row(6) = "1"
                            row(7) = "AC"
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.PC
                            row(6) = "2"
                            row(7) = "PC"
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.Control
                            row(6) = "3"
                            row(7) = ""
                    End Select
                ElseIf record.GetType().ToString().Contains("BloodGlucose") Then
                    Dim glucose = DirectCast(record, TeldaLor.PcLink.Meter.Record.BloodGlucose)
                    mDate = glucose.MeasureDateTime
                    row(0) = mDate.Year.ToString + "/" + mDate.Month.ToString + "/" + mDate.Day.ToString
                    row(1) = mDate.Hour.ToString + ":" + mDate.Minute.ToString
                    row(2) = "1"
                    row(3) = glucose.Glucose.ToString
                    row(4) = "0"
                    row(5) = "0"
                    Select Case glucose.BGTypeData
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.Undefined
                            row(6) = "0"
                            row(7) = ""
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.AC
                            row(6) = "1"
                            row(7) = "AC"
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.PC
                            row(6) = "2"
                            row(7) = "PC"
                        Case TeldaLor.PcLink.Meter.Record.BloodGlucoseType.Control
                            row(6) = "3"
                            row(7) = ""
                    End Select
                ElseIf record.GetType().ToString().Contains("BloodPressure") Then
                    Dim pressure = DirectCast(record, TeldaLor.PcLink.Meter.Record.BloodPressure)
                    mDate = pressure.MeasureDateTime
                    row(0) = mDate.Year.ToString + "/" + mDate.Month.ToString + "/" + mDate.Day.ToString
                    row(1) = mDate.Hour.ToString + ":" + mDate.Minute.ToString
                    ' Systolic, diastolic and pulse go into MValue1 to MValue3.
                    row(2) = "2"
                    row(3) = pressure.Systolic.ToString
                    row(4) = pressure.Diastolic.ToString
                    row(5) = pressure.Pulse.ToString
                    row(6) = "0"
                    row(7) = ""
                ElseIf record.GetType().ToString().Contains("Temperature") Then
                    Dim temperature = DirectCast(record, TeldaLor.PcLink.Meter.Record.Temperature)
                    mDate = temperature.MeasureDateTime
                    row(0) = mDate.Year.ToString + "/" + mDate.Month.ToString + "/" + mDate.Day.ToString
                    row(1) = mDate.Hour.ToString + ":" + mDate.Minute.ToString
                    Select Case temperature.ObjectType
                        ' Only ObjectType Surface (1) maps to 61; every other value maps to 60.
                        Case TeldaLor.PcLink.Meter.Record.TemperatureType.Ear : row(2) = "60"
                        Case TeldaLor.PcLink.Meter.Record.TemperatureType.Surface : row(2) = "61"
                        Case Else : row(2) = "60"
                    End Select
                    ' Temperatures are stored in tenths, so 37.5 becomes "375".
                    row(3) = Convert.ToString(Convert.ToSingle(temperature.ObjectTemperature) * 10)
                    row(4) = Convert.ToString(Convert.ToSingle(temperature.AmbientTemperature) * 10)
                    row(5) = "0"
                    row(6) = "0"
                    row(7) = ""
                Else
                    ' Once this is set, the row is dropped and the loop ends after the message
                    ' below.
                    knownType = False
                End If

                If knownType Then
                    mTBL.Rows.Add(row)
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ReadMeterData"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Exit For
                End If
            Next
            dState.Close()
            Return mTBL
        Catch
            MsgBox("GetLastNRecord Error", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            dState.Close()
            Return Nothing
        End Try
    End Function
End Class
