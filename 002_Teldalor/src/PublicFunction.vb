' Shared helpers for the forms: culture-aware number checks, lookups that read the first row of a
' GetData table, and conversions between stored values and the units chosen in My.Settings. For
' glucose, pressure and weight, each chFormValue_ function converts a stored value for display and
' its chDBValue_ partner converts it back. Unit code 1 passes values through (the weight save path
' rounds), and any unknown code returns 1. The height and thermometer helpers follow their own
' rules, noted at each one. Round4To5 is the rounding most conversions share. The rest are meter
' capability flags, user-count checks and a CSV field quoter.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Every member is Shared, so callers use it through the class name and never need an instance.
''' </summary>
Friend NotInheritable Class PublicFunction

    Public Shared rm As Resources.ResourceManager
    Public Shared WorkWidth As Short = 0
    Public Shared WorkHeight As Short = 0
    ''' <summary>
    ''' Cap read by canAddNew. As a shared field, any change at run time takes effect for later
    ''' checks at once.
    ''' </summary>
    Public Shared MaxUsers As Short = 5  '增加視圖人數

#Region " Const function "

    ''' <summary>
    ''' First rejects text containing anything other than digits and one kind of separator, then
    ''' lets Double.TryParse with the current culture decide. Signs, spaces and currency symbols are
    ''' therefore refused even though NumberStyles.Any would accept them.
    ''' </summary>
    Public Shared Function IsNumeric(ByVal InputString As String) As Boolean
        Dim result As Boolean = False
        Dim dn As Double
        Dim Exp As String = ""

        Try
            ' For language codes 3, 4, 6, 9, 11 and 12 the only separator allowed is a comma,
            ' otherwise a period. So 1.5 passes the pattern under the period rule and fails it
            ' under the comma rule.
            If My.Settings.SLang = 3 OrElse My.Settings.SLang = 11 OrElse My.Settings.SLang = 12 OrElse My.Settings.SLang = 4 OrElse My.Settings.SLang = 6 OrElse My.Settings.SLang = 9 Then
                Exp = "[^0-9,]"
            Else
                Exp = "[^0-9.]"
            End If

            ' Nothing and empty input both return False, because VB compares Nothing as equal to
            ' String.Empty.
            If InputString <> String.Empty AndAlso Not Regex.IsMatch(InputString, Exp) Then
                If Double.TryParse(InputString, NumberStyles.Any, NumberFormatInfo.CurrentInfo, dn) Then
                    result = True
                End If
            End If
            Return result


        Catch
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Digits only, so -3, +3 and 3.0 give False while 007 gives True. The parse uses the invariant
    ''' culture, so the language setting plays no part here.
    ''' </summary>
    Public Shared Function IsWholeNumber(ByVal InputString As String) As Boolean
        Dim result As Boolean = False

        'Checks for a match with this regular expression
        If InputString <> String.Empty AndAlso Not Regex.IsMatch(InputString, "[^0-9]") Then
            'Checks to make sure that a numeric value was passed
            Dim dn As Double
            If Double.TryParse(InputString, NumberStyles.Integer, NumberFormatInfo.InvariantInfo, dn) Then
                result = True
            End If
        End If
        Return result
    End Function

#End Region

#Region " LI Data "

    ''' <summary>
    ''' Returns LI_Cde from the first row matching the language, type and text. With no matching
    ''' row, Rows(0) throws.
    ''' </summary>
    Public Shared Function getGroupCde(ByVal Lang As String, ByVal LIType As String, ByVal Context As String) As Integer
        Dim getdata As New GetData
        Return Convert.ToInt32(getdata.getCDE(Lang, LIType, Context).Rows(0)("LI_Cde"))

    End Function

    ''' <summary>
    ''' Reverse of getGroupCde: turns a code into LI_Context text, reading only the first row.
    ''' </summary>
    Public Shared Function getGroupContext(ByVal Lang As String, ByVal LIType As String, ByVal Cde As Integer) As String
        Dim getdata As New GetData
        Return Convert.ToString(getdata.getContext(Lang, LIType, Cde).Rows(0)("LI_Context"))
    End Function

#End Region

#Region " USER DATA "

    ''' <summary>
    ''' Chooses which target column the getUserTarget functions read. Each function handles only
    ''' some members and returns 0 for the rest.
    ''' </summary>
    Public Enum TargetType
        UpperTarget
        LowerTarget
        UpperSysTarget
        LowerSysTarget
        UpperDiaTarget
        LowerDiaTarget
        UpperThermoTarget
        LowerThermoTarget
    End Enum

    ''' <summary>
    ''' The SThermoUnit codes.
    ''' </summary>
    Public Enum ThermoUnit
        Celsius = 1
        Fahrenheit = 2
    End Enum

    ''' <summary>
    ''' Integer bounds for the general, systolic and diastolic targets. The thermometer members fall
    ''' to Case Else and give 0. Each call runs getTarget again and reads its first row.
    ''' </summary>
    Public Shared Function getUserTarget(ByVal UserID As String, ByVal TType As TargetType) As Integer
        Dim getdata As New GetData
        Select Case TType
            Case TargetType.UpperTarget
                Return Convert.ToInt32(getdata.getTarget(UserID).Rows(0)("UP_TargetU"))
            Case TargetType.LowerTarget
                Return Convert.ToInt32(getdata.getTarget(UserID).Rows(0)("UP_TargetL"))
            Case TargetType.UpperSysTarget
                Return Convert.ToInt32(getdata.getTarget(UserID).Rows(0)("UP_Sys_TargetU"))
            Case TargetType.LowerSysTarget
                Return Convert.ToInt32(getdata.getTarget(UserID).Rows(0)("UP_Sys_TargetL"))
            Case TargetType.UpperDiaTarget
                Return Convert.ToInt32(getdata.getTarget(UserID).Rows(0)("UP_Dia_TargetU"))
            Case TargetType.LowerDiaTarget
                Return Convert.ToInt32(getdata.getTarget(UserID).Rows(0)("UP_Dia_TargetL"))
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Single-precision bounds for the systolic, diastolic and thermometer targets. UpperTarget and
    ''' LowerTarget give 0 here; getUserTargetF covers them.
    ''' </summary>
    Public Shared Function getUserTargetFloat(ByVal UserID As String, ByVal TType As TargetType) As Single
        Dim getdata As New GetData
        Select Case TType
            Case TargetType.UpperSysTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_Sys_TargetU"))
            Case TargetType.LowerSysTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_Sys_TargetL"))
            Case TargetType.UpperDiaTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_Dia_TargetU"))
            Case TargetType.LowerDiaTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_Dia_TargetL"))
            Case TargetType.UpperThermoTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_ThermoTargetU"))
            Case TargetType.LowerThermoTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_ThermoTargetL"))
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Reads the general bounds from UP_TargetU1 and UP_TargetL1, not the UP_TargetU and UP_TargetL
    ''' columns getUserTarget uses. Every other member gives 0.
    ''' </summary>
    Public Shared Function getUserTargetF(ByVal UserID As String, ByVal TType As TargetType) As Single
        Dim getdata As New GetData
        Select Case TType
            Case PublicFunction.TargetType.UpperTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_TargetU1"))
            Case PublicFunction.TargetType.LowerTarget
                Return Convert.ToSingle(getdata.getTarget(UserID).Rows(0)("UP_TargetL1"))
            Case Else
                Return 0
        End Select
    End Function

    Public Enum UserDataType
        Name
        Birthdat
        Sex
        Height
        Height1
        Height2
        Weight
    End Enum

    ''' <summary>
    ''' Returns one profile field as text from the first row of getUserDataTable, which is fetched
    ''' once for the chosen case.
    ''' </summary>
    Public Shared Function getUserData(ByVal UserID As String, ByVal UType As UserDataType) As String
        Dim getdata As New GetData
        With getdata
            Select Case UType
                Case UserDataType.Name
                    Return Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Name"))

                Case UserDataType.Birthdat
                    Return Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Birthdat"))

                Case UserDataType.Sex
                    ' A stored 0 gives the Sex_M text. Any other value, including an empty field,
                    ' gives Sex_F.
                    If Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Sex")) = "0" Then
                        Return MainForm.rm.GetString("Sex_M")
                    Else
                        Return MainForm.rm.GetString("Sex_F")
                    End If

                Case UserDataType.Height
                    Return Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Height"))

                Case UserDataType.Height1
                    Return Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Height1"))

                Case UserDataType.Height2
                    Return Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Height2"))

                Case UserDataType.Weight
                    Return Convert.ToString(.getUserDataTable(UserID).Rows(0)("UP_Weight"))

                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' Maps a reading's time of day to slot 1 to 8 using the user's boundary times UP_Time1 to
    ''' UP_Time7, bracketed by 00:00 and 23:59.
    ''' </summary>
    Public Shared Function getUserSlot(ByVal UserID As String, ByVal MTime As DateTime) As Short
        Dim getdata As New GetData

        ' Rebuilding from hour and minute drops the seconds and moves MTime to today. formatTime
        ' and the 00:00 and 23:59 bounds land on the same date, so only clock time is compared.
        MTime = Convert.ToDateTime(MTime.Hour.ToString & ":" & MTime.Minute.ToString)

        Dim userDataTable As DataTable = getdata.getUserDataTable(UserID)
        Dim slot(8) As DateTime

        slot(0) = Convert.ToDateTime("00:00")
        slot(1) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time1").ToString))
        slot(2) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time2").ToString))
        slot(3) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time3").ToString))
        slot(4) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time4").ToString))
        slot(5) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time5").ToString))
        slot(6) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time6").ToString))
        slot(7) = PublicFunction.formatTime(Convert.ToDateTime(userDataTable.Rows(0)("UP_Time7").ToString))
        slot(8) = Convert.ToDateTime("23:59")

        ' Slot 1 includes both ends, and each later slot excludes its start and includes its end.
        ' With Time1 07:00 and Time2 11:00, a reading at 07:00 falls in slot 1, and readings at
        ' 07:01 or 09:30 fall in slot 2.
        If MTime >= slot(0) And MTime <= slot(1) Then
            Return 1
        ElseIf MTime > slot(1) And MTime <= slot(2) Then
            Return 2
        ElseIf MTime > slot(2) And MTime <= slot(3) Then
            Return 3
        ElseIf MTime > slot(3) And MTime <= slot(4) Then
            Return 4
        ElseIf MTime > slot(4) And MTime <= slot(5) Then
            Return 5
        ElseIf MTime > slot(5) And MTime <= slot(6) Then
            Return 6
        ElseIf MTime > slot(6) And MTime <= slot(7) Then
            Return 7
        ElseIf MTime > slot(7) And MTime <= slot(8) Then
            Return 8
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Scans only the panel's direct children and returns the first whose Name matches, cast to
    ''' DateTimePicker. CType throws if that control is another type, and Nothing comes back when no
    ''' name matches.
    ''' </summary>
    Public Shared Function GetFormControlByName(ByVal srcForm As TableLayoutPanel, ByVal strName As String) As DateTimePicker
        Dim i As Integer = 0
        Do While i < srcForm.Controls.Count
            If srcForm.Controls.Item(i).Name = strName Then
                Return CType(srcForm.Controls.Item(i), DateTimePicker)
            End If
            i = i + 1
        Loop
        Return Nothing
    End Function

    ''' <summary>
    ''' Keeps hour and minute on today's date with the seconds dropped. For example, 14:07:45 on any
    ''' day becomes 14:07 today.
    ''' </summary>
    Public Shared Function formatTime(ByVal dt As DateTime) As DateTime
        Return Convert.ToDateTime(dt.Hour.ToString & ":" & dt.Minute.ToString)
    End Function


#End Region

#Region " Meter "

    ''' <summary>
    ''' Clock setting is offered for every model except TD3018 and TD4222B, including IDs not listed
    ''' here.
    ''' </summary>
    Public Shared Function IfOfferUpdateTime(ByVal MeterID As String) As Boolean
        Select Case MeterID
            Case "TD3018", "TD4222B"
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Clearing is offered for every model except TD3132, TD3232 and TD3252.
    ''' </summary>
    Public Shared Function IfOfferClearData(ByVal MeterID As String) As Boolean
        Select Case MeterID
            Case "TD3132", "TD3232", "TD3252"
                Return False
            Case Else
                Return True
        End Select
    End Function

    'Blood Glucose
    Public Shared Function chFormValue_BG(ByVal IValue As Single) As Single
        ' Code 2 divides by 18 and rounds to tenths: 90 gives 5, and 100 gives 5.6.
        If My.Settings.SBGUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SBGUnit = 2 Then
            Return Round4To5(IValue / 18)
        Else
            Return (1)
        End If
    End Function

    'Thermometer
    Public Shared Function chFormValue_Thermo(ByVal IValue As Single) As Single
        ' The input is divided by ten first, so Celsius turns 365 into 36.5. Fahrenheit then
        ' converts from Celsius and rounds, so 400 gives 104.
        If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
            Return (IValue / 10)
        ElseIf My.Settings.SThermoUnit = ThermoUnit.Fahrenheit Then
            Return Round4To5(IValue / 10 * 9 / 5 + 32)
        Else
            Return (1)
        End If

    End Function

    ''' <summary>
    ''' Converts and then rounds to tenths. For example, 212 gives 100.
    ''' </summary>
    Public Shared Function changeThermoFtoC(ByVal IValue As Single) As Single
        Return Round4To5((IValue - 32) * 5 / 9)
    End Function

    ''' <summary>
    ''' Converts and then rounds to tenths. For example, 100 gives 212.
    ''' </summary>
    Public Shared Function changeThermoCtoF(ByVal IValue As Single) As Single
        Return Round4To5(IValue * 9 / 5 + 32)
    End Function

    ''' <summary>
    ''' Unlike chFormValue_Thermo, there is no division by ten here: Celsius passes the value
    ''' through, and Fahrenheit turns 40 into 104.
    ''' </summary>
    Public Shared Function ThermoValueTransfer(ByVal IValue As Single) As Single
        If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
            Return (IValue)
        ElseIf My.Settings.SThermoUnit = ThermoUnit.Fahrenheit Then
            Return Round4To5(IValue * 9 / 5 + 32)
        Else
            Return (1)
        End If
    End Function

    ''' <summary>
    ''' For code 2, roundstatus chooses between Round4To5 and truncation to tenths: 100 gives 5.6 or
    ''' 5.5.
    ''' </summary>
    Public Shared Function BGValueTransfer(ByVal IValue As Single, ByVal roundstatus As Boolean) As Single
        If My.Settings.SBGUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SBGUnit = 2 Then
            If roundstatus Then
                Return Round4To5(IValue / 18)
            Else
                Return myRound(IValue / 18)
            End If
        Else
            Return (1)
        End If
    End Function

    ''' <summary>
    ''' Ignores the unit setting. BGValue1 always divides by 18 and rounds, and BGValue2 multiplies
    ''' by 18 without rounding.
    ''' </summary>
    Public Shared Function BGValue1(ByVal IValue As Single) As Single
        Return Round4To5(IValue / 18)
    End Function

    Public Shared Function BGValue2(ByVal IValue As Single) As Single
        Return (IValue * 18)
    End Function

    ''' <summary>
    ''' Code 2 multiplies by 18 without rounding, so a displayed 5.6 is saved as about 100.8.
    ''' </summary>
    Public Shared Function chDBValue_BG(ByVal IValue As Single) As Single
        If My.Settings.SBGUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SBGUnit = 2 Then
            Return (IValue * 18)
        Else
            Return (1)
        End If
    End Function

    'Blood Pressure
    Public Shared Function chFormValue_BP(ByVal IValue As Single) As Single
        ' Code 2 divides by 7.5 and rounds to tenths, so 120 gives 16.
        If My.Settings.SBPUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SBPUnit = 2 Then
            Return Round4To5(IValue / 7.5)
        Else
            Return (1)
        End If
    End Function

    ''' <summary>
    ''' Code 2 multiplies back by 7.5 without rounding, so 16 gives 120.
    ''' </summary>
    Public Shared Function chDBValue_BP(ByVal IValue As Single) As Single
        If My.Settings.SBPUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SBPUnit = 2 Then
            Return (IValue * 7.5)
        Else
            Return (1)
        End If
    End Function

    'RecordWeight
    Public Shared Function chFormValue_Weight(ByVal IValue As Single) As Single
        ' Code 2 divides by 0.45359 without rounding. Code 1 is also left unrounded here, unlike
        ' chDBValue_Weight.
        If My.Settings.SWeightUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SWeightUnit = 2 Then
            Return (IValue) / 0.45359
        Else
            Return (1)
        End If
    End Function

    ''' <summary>
    ''' Code 1 rounds to tenths with Round4To5. Code 2 multiplies by 0.45359 without rounding, so
    ''' 100 gives about 45.359.
    ''' </summary>
    Public Shared Function chDBValue_Weight(ByVal IValue As Single) As Single
        If My.Settings.SWeightUnit = 1 Then
            Return Round4To5(IValue)
        ElseIf My.Settings.SWeightUnit = 2 Then
            Return (IValue) * 0.45359
        Else
            Return (1)
        End If
    End Function

    'RecordHeight
    Public Shared Function chFormValue_Height_Feet(ByVal IValue As Single) As Single
        'to get the feet data from database
        If My.Settings.SHeightUnit = 1 Then
            ' Code 1 also becomes a whole number through my_NON_FLOAT_Round, so 170.96 gives 171
            ' but 170.5 gives 170.
            Return my_NON_FLOAT_Round(IValue)
        ElseIf My.Settings.SHeightUnit = 2 Then
            ' Divides by 2.54 and then by 12, keeping whole feet: 182.88 gives 6. A result just
            ' under a whole number, such as 5.999, still gives 6 because the tenths rounding runs
            ' before the floor.
            Return my_NON_FLOAT_Round(CSng((IValue) / 2.54) / 12)
        Else
            Return (1)
        End If
    End Function

    Public Shared Function chFormValue_Height_Inch(ByVal IValue As Single) As Single
        'to get the inch data from database
        If My.Settings.SHeightUnit = 1 Then
            Return my_NON_FLOAT_Round(IValue)
        ElseIf My.Settings.SHeightUnit = 2 Then
            ' The remainder after whole feet: 175 divided by 2.54 is 68.9, Mod 12 leaves 8.9, and
            ' the floor keeps 8.
            Return my_NON_FLOAT_Round(((IValue) / 2.54 Mod 12))
        Else
            Return (1)
        End If
    End Function

    ''' <summary>
    ''' Code 2 rebuilds the stored value from IValue feet and IValue2 inches at 2.54 per inch: 5 and
    ''' 8 give 172.72. Code 1 returns IValue and ignores IValue2.
    ''' </summary>
    Public Shared Function chDBValue_Height(ByVal IValue As Single, ByVal IValue2 As Single) As Single
        If My.Settings.SHeightUnit = 1 Then
            Return (IValue)
        ElseIf My.Settings.SHeightUnit = 2 Then
            Return (IValue) * 12 * 2.54 + (IValue2) * 2.54
        Else
            Return (1)
        End If
    End Function

    ''' <summary>
    ''' Applies the same tenths rounding as Round4To5, then Math.Floor, so the result is a whole
    ''' number that rounds up only from .95 upward. For example, 2.75 gives 2 and 1.96875 gives 2.
    ''' </summary>
    Public Shared Function my_NON_FLOAT_Round(ByVal m As Single) As Single
        Dim hundredths As Single
        Dim tenths As Single
        Dim tenthsInHundredths As Single
        Dim rounded As Single
        hundredths = Fix(m * 100)
        tenths = Fix(m * 10)
        Dim hundredthsDigit As Single
        tenthsInHundredths = tenths * 10
        hundredthsDigit = hundredths - tenthsInHundredths
        If hundredthsDigit > 4 Then
            rounded = (tenths + 1) / 10
        Else
            rounded = tenths / 10
        End If

        Return CSng(Math.Floor(rounded))

    End Function

    ''' <summary>
    ''' Truncates toward zero to one decimal: 5.59 gives 5.5, and -5.59 gives -5.5.
    ''' </summary>
    Public Shared Function myRound(ByVal m As Single) As Single
        Dim n As Single = Fix(m * 10)
        Return n / 10
    End Function

    ''' <summary>
    ''' Rounds up to the next tenth whenever any hundredths remain: 1.25 gives 1.3, while 1.5 stays
    ''' 1.5.
    ''' </summary>
    Public Shared Function myRound2(ByVal m As Single) As Single
        Dim n As Single
        Dim m2 As Single = Round4To5(m * 100)
        ' m2 is m expressed in hundredths. A zero last digit means nothing lies past the tenths,
        ' so plain truncation is enough.
        If m2 Mod 10 = 0 Then
            n = Fix(m * 10)
        Else
            n = Fix(m * 10 + 1)
        End If
        Return (n) / 10
    End Function

    'up_grade round
    Public Shared Function Round4To5(ByVal m As Single) As Single
        ' Truncates toward zero, then rounds the tenths up only when the hundredths digit exceeds
        ' 4. Later digits never count, so 1.25 gives 1.3 and 1.249 gives 1.2. For negatives the
        ' digit is negative, so -1.25 gives -1.2.
        Dim hundredths As Single
        Dim tenths As Single
        Dim tenthsInHundredths As Single
        Dim rounded As Single

        'round(8.662)==>86.7=>8.7
        hundredths = Fix(m * 100)
        tenths = Fix(m * 10)
        Dim hundredthsDigit As Single
        tenthsInHundredths = tenths * 10
        hundredthsDigit = hundredths - tenthsInHundredths
        If hundredthsDigit > 4 Then
            rounded = (tenths + 1) / 10
        Else
            rounded = tenths / 10
        End If

        Return (rounded)

    End Function

#End Region

#Region " Authority "
    Public Shared Function showAddNew() As Boolean
        Dim getData As New GetData
        Return getData.ifFirstLogin
    End Function
    ''' <summary>
    ''' True while the stored user count is below MaxUsers. With the default of 5, a count of 4
    ''' still allows one more user and a count of 5 does not.
    ''' </summary>
    Public Shared Function canAddNew() As Boolean
        Dim getData As New GetData
        If getData.getUserNum < MaxUsers Then Return True Else Return False
    End Function
    Public Shared Function objMetter(ByVal MNo As Short) As Short
        Return MNo
    End Function

#End Region

#Region " Utility "
    ''' <summary>
    ''' Inclusive range check on text converted with Convert.ToSingle in the current culture: 5 with
    ''' bounds 5 and 10 gives True. Non-numeric text throws FormatException, so callers should check
    ''' it with IsNumeric first.
    ''' </summary>
    Public Shared Function CheckTypeAndRange2(ByVal strContent As String, ByVal MinV As Single, ByVal MaxV As Single) As Boolean
        Dim cv As Single = Convert.ToSingle(strContent)
        If cv >= MinV AndAlso cv <= MaxV Then Return True Else Return False
    End Function

    ''' <summary>
    ''' A text field of a comma-delimited export: quoted, with its quotes doubled, when it holds a
    ''' comma, a quote or a line break, so it stays one column of one row.
    ''' </summary>
    Public Shared Function CsvField(ByVal value As String) As String
        ' Plain text such as 12.5 comes back untouched. The value must not be Nothing, since
        ' IndexOfAny is called on it.
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
        ' Doubles every quote inside the text, then wraps the whole in quotes: a,b becomes "a,b"
        ' and say "hi" becomes "say ""hi""".
        Return """" & value.Replace("""", """""") & """"
    End Function
#End Region

End Class
