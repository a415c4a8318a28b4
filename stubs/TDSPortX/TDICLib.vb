' Stand-in for the TDSPortX COM library (TDICLib / TDICLibClass), which reaches a serial meter
' through a COM port. Only the members DownLoadDataClass and AboutBox1 call are here. The meter is
' simulated from the meter file named by the environment variable TELDALOR_METER (no file: no
' meter attached), the same file the HID stand-in (stubs/hid) reads: line 1 the model, after a
' comma the clock last set ("TD3223,2026/12/05 10:30"); then one reading a line, oldest first, as
' TDIC_ReadStorageData returns it, e.g. "2026/12/01,07:30,1,126,AC" (index 0 is the newest). The
' meter keeps one user. It answers on any port number; a detect (port 0) finds it on port 1.
Imports System.Globalization
Imports System.IO

Namespace Global.TDSPortX

    Public Interface TDICLib
        Function TDIC_IsOpened() As Boolean
        Function TDIC_OpenPort() As Boolean
        Function TDIC_ClosePort() As Boolean
        Function TDIC_SetSPortConfig(ByVal Settings As String, ByVal PortNo As Short) As Boolean
        Function TDIC_SendFrame(ByVal Frame As String, ByVal FrameSize As Integer) As String
        Function TDIC_CommWithMeter(ByVal PortNo As Short, ByVal ModelNo As String) As Short
        Function TDIC_CheckModelNo(ByVal ModelNo As String, ByVal PortNo As Short) As Boolean
        Function TDIC_GetModelNo() As String
        Function TDIC_GetDllVersion() As String
        Function TDIC_ReadStorageNum(ByVal ModelNo As String) As Integer
        Function TDIC_ReadStorageData(ByVal Index As Integer, ByVal ModelNo As String) As String
        Function TDIC_ReadStorageNumAdv(ByVal ModelNo As String, ByVal UserNo As Integer) As Integer
        Function TDIC_ReadStorageDataAdv(ByVal ModelNo As String, ByVal Mode As Integer, ByVal UserNo As Integer, ByVal Index As Integer) As String
        Function TDIC_WriteSysClock(ByVal SYear As Short, ByVal SMonth As Short, ByVal SDay As Short, ByVal SHour As Short, ByVal SMin As Short) As String
        Function TDIC_ClearAllMemory(ByVal ModelNo As String) As Boolean
        Function TDIC_ClearAllMemoryAdv(ByVal ModelNo As String, ByVal UserNo As Integer) As Boolean
    End Interface

    Public Class TDICLibClass
        Implements TDICLib

        Private PortNo As Short = 0
        Private Opened As Boolean = False

        ''' <summary>
        ''' The meter file's lines with line 1 split in two, the model and the clock (maybe ""), or
        ''' Nothing when no meter is attached.
        ''' </summary>
        Private Function MeterLines() As List(Of String)
            Dim path As String = Environment.GetEnvironmentVariable("TELDALOR_METER")
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return Nothing
            Dim lines As New List(Of String)
            For Each line As String In File.ReadAllLines(path)
                If line.Trim <> "" Then lines.Add(line.Trim)
            Next
            If lines.Count = 0 Then lines.Add("")
            Dim first() As String = lines(0).Split(New Char() {","c}, 2)
            lines(0) = first(0)
            lines.Insert(1, If(first.Length > 1, first(1), ""))
            Return lines
        End Function

        Private Sub SaveLines(ByVal lines As List(Of String))
            Dim text As New List(Of String)(lines)
            If text(1) <> "" Then text(0) &= "," & text(1)
            text.RemoveAt(1)
            File.WriteAllLines(Environment.GetEnvironmentVariable("TELDALOR_METER"), text.ToArray)
        End Sub

        ''' <summary>
        ''' The readings, newest first, when the port is open and the model matches the meter's;
        ''' Nothing otherwise. The meter keeps one user, so another user slot holds none.
        ''' </summary>
        Private Function Readings(ByVal ModelNo As String, ByVal UserNo As Integer) As List(Of String)
            Dim lines As List(Of String) = MeterLines()
            If Not Opened OrElse lines Is Nothing OrElse Not SameModel(lines, ModelNo) Then Return Nothing
            Dim result As New List(Of String)
            If UserNo <= 1 Then result.AddRange(lines.GetRange(2, lines.Count - 2))
            result.Reverse()
            Return result
        End Function

        Private Function SameModel(ByVal lines As List(Of String), ByVal ModelNo As String) As Boolean
            Return String.Equals(lines(0), Convert.ToString(ModelNo).Trim, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function Clear(ByVal ModelNo As String, ByVal UserNo As Integer) As Boolean
            Dim lines As List(Of String) = MeterLines()
            If Not Opened OrElse lines Is Nothing OrElse Not SameModel(lines, ModelNo) Then Return False
            If UserNo <= 1 Then lines.RemoveRange(2, lines.Count - 2)
            SaveLines(lines)
            Return True
        End Function

        Public Function TDIC_IsOpened() As Boolean Implements TDICLib.TDIC_IsOpened
            Return Opened
        End Function

        Public Function TDIC_OpenPort() As Boolean Implements TDICLib.TDIC_OpenPort
            Opened = PortNo > 0
            Return Opened
        End Function

        Public Function TDIC_ClosePort() As Boolean Implements TDICLib.TDIC_ClosePort
            Opened = False
            Return True
        End Function

        ''' <summary>
        ''' Takes "baud,parity,databits,stopbits", e.g. "9600,N,8,1", and a port number above 0.
        ''' </summary>
        Public Function TDIC_SetSPortConfig(ByVal Settings As String, ByVal PortNo As Short) As Boolean Implements TDICLib.TDIC_SetSPortConfig
            Dim f() As String = Settings.Split(","c)
            Dim baud As Integer
            If PortNo <= 0 OrElse f.Length <> 4 OrElse Not Integer.TryParse(f(0), baud) OrElse baud <= 0 Then Return False
            Me.PortNo = PortNo
            Return True
        End Function

        ''' <summary>
        ''' Answers a command frame "51,cmd,d1,d2,d3,d4,A3" (hex bytes) with "51,cmd,lo,hi,00,00,A5"
        ''' carrying the meter's reading count, plus a checksum byte when FrameSize is 8. No meter, a
        ''' closed port or a malformed frame gives "".
        ''' </summary>
        Public Function TDIC_SendFrame(ByVal Frame As String, ByVal FrameSize As Integer) As String Implements TDICLib.TDIC_SendFrame
            Dim lines As List(Of String) = MeterLines()
            Dim f() As String = Frame.Split(","c)
            If Not Opened OrElse lines Is Nothing OrElse f.Length <> 7 OrElse f(0) <> "51" OrElse f(6) <> "A3" Then Return ""
            ' Lines 0 and 1 are the model and the clock; the rest are the readings.
            Dim count As Integer = lines.Count - 2
            Dim reply As New List(Of Integer) From {&H51, Convert.ToInt32(f(1), 16), count And &HFF, (count >> 8) And &HFF, 0, 0, &HA5}
            Dim sum As Integer = 0
            For Each b As Integer In reply
                sum += b
            Next
            If FrameSize >= 8 Then reply.Add(sum And &HFF)
            Return String.Join(",", reply.ConvertAll(Function(b) b.ToString("X2")).ToArray)
        End Function

        ''' <summary>
        ''' Opens the port and returns its number when a meter answers there (port 0 detects it on
        ''' port 1); -1 when no meter is attached.
        ''' </summary>
        Public Function TDIC_CommWithMeter(ByVal PortNo As Short, ByVal ModelNo As String) As Short Implements TDICLib.TDIC_CommWithMeter
            If PortNo < 0 OrElse MeterLines() Is Nothing Then Return -1
            If PortNo = 0 Then PortNo = 1
            Me.PortNo = PortNo
            Opened = True
            Return PortNo
        End Function

        Public Function TDIC_CheckModelNo(ByVal ModelNo As String, ByVal PortNo As Short) As Boolean Implements TDICLib.TDIC_CheckModelNo
            Dim lines As List(Of String) = MeterLines()
            Return Opened AndAlso PortNo = Me.PortNo AndAlso lines IsNot Nothing AndAlso SameModel(lines, ModelNo)
        End Function

        Public Function TDIC_GetModelNo() As String Implements TDICLib.TDIC_GetModelNo
            Dim lines As List(Of String) = MeterLines()
            If Not Opened OrElse lines Is Nothing Then Return ""
            Return lines(0)
        End Function

        Public Function TDIC_GetDllVersion() As String Implements TDICLib.TDIC_GetDllVersion
            Return GetType(TDICLibClass).Assembly.GetName.Version.ToString
        End Function

        ''' <summary>
        ''' The number of readings; -1 when the port is closed, no meter answers or the model
        ''' differs.
        ''' </summary>
        Public Function TDIC_ReadStorageNum(ByVal ModelNo As String) As Integer Implements TDICLib.TDIC_ReadStorageNum
            Return TDIC_ReadStorageNumAdv(ModelNo, 0)
        End Function

        ''' <summary>
        ''' Reading Index (from 0) as stored, or "-1" when there is none.
        ''' </summary>
        Public Function TDIC_ReadStorageData(ByVal Index As Integer, ByVal ModelNo As String) As String Implements TDICLib.TDIC_ReadStorageData
            Return TDIC_ReadStorageDataAdv(ModelNo, 0, 0, Index)
        End Function

        Public Function TDIC_ReadStorageNumAdv(ByVal ModelNo As String, ByVal UserNo As Integer) As Integer Implements TDICLib.TDIC_ReadStorageNumAdv
            Dim list As List(Of String) = Readings(ModelNo, UserNo)
            If list Is Nothing Then Return -1
            Return list.Count
        End Function

        Public Function TDIC_ReadStorageDataAdv(ByVal ModelNo As String, ByVal Mode As Integer, ByVal UserNo As Integer, ByVal Index As Integer) As String Implements TDICLib.TDIC_ReadStorageDataAdv
            Dim list As List(Of String) = Readings(ModelNo, UserNo)
            If list Is Nothing OrElse Index < 0 OrElse Index >= list.Count Then Return "-1"
            Return list(Index)
        End Function

        ''' <summary>
        ''' Keeps the clock in the meter file and echoes it back read from there as
        ''' "yyyy/MM/dd HH:mm"; "" when no meter answers or the date is not a real one.
        ''' </summary>
        Public Function TDIC_WriteSysClock(ByVal SYear As Short, ByVal SMonth As Short, ByVal SDay As Short, ByVal SHour As Short, ByVal SMin As Short) As String Implements TDICLib.TDIC_WriteSysClock
            Dim lines As List(Of String) = MeterLines()
            If Not Opened OrElse lines Is Nothing Then Return ""
            Dim clock As DateTime
            Try
                clock = New DateTime(SYear, SMonth, SDay, SHour, SMin, 0)
            Catch
                Return ""
            End Try
            lines(1) = clock.ToString("yyyy/MM/dd HH:mm", CultureInfo.InvariantCulture)
            SaveLines(lines)
            Return MeterLines()(1)
        End Function

        Public Function TDIC_ClearAllMemory(ByVal ModelNo As String) As Boolean Implements TDICLib.TDIC_ClearAllMemory
            Return Clear(ModelNo, 0)
        End Function

        Public Function TDIC_ClearAllMemoryAdv(ByVal ModelNo As String, ByVal UserNo As Integer) As Boolean Implements TDICLib.TDIC_ClearAllMemoryAdv
            Return Clear(ModelNo, UserNo)
        End Function

    End Class

End Namespace
