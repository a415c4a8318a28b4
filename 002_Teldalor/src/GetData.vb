Imports System.Data.OleDb

''' <summary>
''' Data access for readings, lookup texts, user profiles and meter settings in one Access file.
''' Every method catches its own exceptions, shows the message in a message box and returns Nothing,
''' 0, an empty string or False, so callers must check for those values instead of catching errors.
''' </summary>
Public Class GetData

#Region "variable"

    ''' <summary>
    ''' Filled only by the one-argument constructor and not changed afterwards. getBGData,
    ''' getBPData, the thermo queries, the chart queries and the statistics queries filter MR_UserID
    ''' by this value. Methods that take their own user id parameter use that parameter instead, so
    ''' one instance serves one user for readings but can look up any user's profile or settings.
    ''' </summary>
    Private UserID As String
    ''' <summary>
    ''' A relative path, resolved against the process's current directory, not the executable's
    ''' folder.
    ''' </summary>
    Private DataDb As String = "TeldalorData\Result.teldalor"

    ''' <summary>
    ''' The numeric values 1 to 4 are the chartgroup and BPChartGroup codes. MSlot is handled only by the
    ''' glucose chart methods.
    ''' </summary>
    Public Enum ChartGroup
        MDate = 1
        ''' <summary>
        ''' MTime, MWeek and MSlot take 2, 3 and 4 by implicit increment from MDate = 1. Inserting
        ''' or reordering members here shifts the numeric code each member stands for.
        ''' </summary>
        MTime
        MWeek
        MSlot
    End Enum

#End Region

    ''' <summary>
    ''' Queries that filter by the UserID field need this constructor. After New() the field stays
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal DataUser As String)
        MyBase.New()
        ' The id is stored as given, with no trimming, whereas ifUserIDExist trims before its
        ' lookup. An id with surrounding spaces can pass that check and still match no MR_UserID
        ' here.
        UserID = DataUser
    End Sub

    ''' <summary>
    ''' This form suits the lookups that take their own ids or need none, such as the language,
    ''' meter and user-list methods.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "Function"

#Region "Delete Data"

    ''' <summary>
    ''' Matches by display name, so every profile with that name is removed. It returns 1 even when
    ''' nothing matched. MResult and UserSystemSet rows for the user are not touched here.
    ''' </summary>
    Public Function DeleteUsers(ByVal UserName As String) As Integer
        Try
            ' Each call opens its own wrapper on DataDb, and the class keeps no connection between
            ' calls, so its only state is the two fields.
            Dim da As New DBAccess_OleDB(DataDb)
            ' SqlStr doubles apostrophes, so a name that contains one still forms a single string
            ' literal.
            Dim cmd As String = "Delete from UserProfile where UP_Name = '" & SqlStr(UserName) & "'"
            da.ExecuteCmd(cmd)
            ' ExecuteCmd's result is discarded here. The 1 only signals that no exception reached
            ' the Catch.
            Return 1
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

#End Region

#Region "Get Data"

#Region "Get Report Data"

    ''' <summary>
    ''' Lists the user's glucose readings, MR_Type 1, each paired with its slot text in Lang, newest
    ''' first. MR_Value1 is cast to Single so the column has one type whatever is stored. MR_AutoID
    ''' is kept so a selected row can be handed to delBGData or EditBGData. Any failure returns
    ''' Nothing, not an empty table.
    ''' </summary>
    Public Function getBGData(ByVal strDate As Date, ByVal endDate As Date, ByVal slot As Int16, ByVal Lang As String, ByVal ifAll As Boolean) As DataTable
        ' This empty table never reaches the caller. Success returns GetDataTable's table and
        ' failure returns Nothing.
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' The comma join with LanguageItem keeps only readings whose slot has a 'slot' text in
            ' Lang, so a missing translation hides those readings. A duplicate text for one code
            ' repeats them. Rows with MR_BGType 3 are left out of every glucose list, chart and
            ' statistic in this class.
            Dim cmd As String = "select MR_AutoID,MR_Date,MR_Time,MR_Slot,CSng(MR_Value1) as MR_Value1,LI_Context,MR_Note" & _
                "    from MResult,LanguageItem " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "       and MR_Type = 1 " & _
                " and MR_BGType <> 3   " & _
                " and  LI_Type = 'slot'   " & _
                " and LI_Language = '" & SqlStr(Lang) & "'" & _
                "       and MR_Slot =  LI_Cde  "
            ' ifAll skips the date range entirely, so strDate and endDate are then ignored. Only
            ' the date part of each bound is used.
            If ifAll = False Then
                ' GT writes each bound as year/month/day inside #...#, and .Date drops any time of
                ' day. Both comparisons are inclusive, so passing the same day twice keeps
                ' readings whose MR_Date equals that day.
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & " #"
            End If
            ' Slot 0 means no slot filter.
            If slot <> 0 Then
                ' slot is concatenated as digits without quotes, so slot 2 appends " and MR_Slot
                ' =2". The join above already requires a slot text for that code.
                cmd &= " and MR_Slot =" & slot
            End If
            ' Descending date, then time, puts the newest reading first. The chart queries sort
            ' ascending instead.
            cmd &= " Order by MR_Date Desc,MR_Time Desc"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the user's MR_Type 2 readings with optional date and hour filters, newest first. The
    ''' two flags act independently, so a caller can keep every date but restrict the hours, or the
    ''' reverse. The id columns are kept so a row can be handed to EditBPData or delBGData.
    ''' </summary>
    Public Function getBPData(ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' CSng makes the value columns Single in the returned table. getBPReportData returns
            ' the raw columns, so their types can differ from these.
            Dim cmd As String = "select MR_AutoID,MR_UserID,MR_Date,MR_Time,CSng(MR_Value1) as MR_Value1,CSng(MR_Value2) as MR_Value2,MR_Value3,MR_Note" & _
                "    from MResult " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "       and MR_Type = 2 "
            If ifAllDate = False Then
                ' Same inclusive day bounds as getBGData, built through GT.
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
            End If
            If ifAllTime = False Then
                ' Only the hour is compared and both ends are inclusive. A range of 08:30 to 10:15
                ' keeps 08:00 through 10:59. When the start hour is later than the end hour,
                ' nothing matches, so ranges that run past midnight return no rows.
                cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
            End If

            cmd &= " Order by MR_Date Desc,MR_Time Desc"

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of getBPData for MR_Type 60 and 61 together. It uses the same date and hour
    ''' filters, casts its one value column to Single, and keeps the ids for EditThermoData or
    ''' delBGData.
    ''' </summary>
    Public Function getThermoData(ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select MR_AutoID,MR_UserID,MR_Date,MR_Time,CSng(MR_Value1) as MR_Value1,MR_Note" & _
                "    from MResult " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "       and (MR_Type = 60 or MR_Type=61) "
            If ifAllDate = False Then
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
            End If
            If ifAllTime = False Then
                ' This hour test is the same as in getBPData. For example, strTime 21:40 and
                ' endTime 23:05 keep readings from 21:00 through 23:59.
                cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
            End If

            cmd &= " Order by MR_Date Desc,MR_Time Desc"

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function getThermoReportData(ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Like getThermoData but without the id columns, so rows cannot be traced back for
            ' edits or deletes.
            Dim cmd As String = "select MR_Date,MR_Time,CSng(MR_Value1) as MR_Value1,MR_Note" & _
                "    from MResult " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "       and (MR_Type = 60 or MR_Type=61) "
            If ifAllDate = False Then
                ' Same inclusive date bounds as getThermoData. The thresholds below narrow this
                ' set further.
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
            End If
            If ifAllTime = False Then
                cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
            End If

            cmd &= " Order by MR_Date Desc,MR_Time Desc"

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one summary row with the count, average, maximum, minimum and standard deviation of
    ''' MR_Value1 for the user's MR_Type 60 and 61 readings. All filters are joined by AND, so the
    ''' statistics describe only readings inside every chosen range.
    ''' </summary>
    Public Function getThermoReportSTData(ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean, ByVal T1 As Single, ByVal T2 As Single) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""
            ' On an empty selection the count is 0, and the IIF turns the null aggregates into 0.
            ' StDev is also null with a single row, so one reading reports VSD = 0.
            cmd = "select count(*) as VCOU, " & _
                "       IIF(IsNull(Avg(MR_Value1)),0,Avg(MR_Value1)) as VAVG, " & _
                "       IIF(IsNull(Max(MR_Value1)),0,Max(MR_Value1)) as VMAX, " & _
                "       IIF(IsNull(Min(MR_Value1)),0,Min(MR_Value1)) as VMIN, " & _
                "       IIF(IsNull(StDev(MR_Value1)),0,StDev(MR_Value1)) as VSD" & _
                "    from MResult " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "       and (MR_Type = 60 or MR_Type=61) "
            If ifAllDate = False Then
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
            End If
            If ifAllTime = False Then
                cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
            End If

            ' A threshold of 0 means "not set". With only T1, values strictly above T1 are kept;
            ' with only T2, values strictly below T2. With both, T1 becomes the inclusive upper
            ' limit and T2 the inclusive lower limit. For example, T1 = 37.5 and T2 = 36 keeps 36
            ' through 37.5.
            If T1 <> 0 And T2 = 0 Then
                ' InvariantCulture keeps a dot as the decimal separator. Under a culture that
                ' writes 37,5, the comma would split the SQL condition. With T1 = 37.5 and T2 = 0,
                ' this appends " and MR_Value1 > 37.5".
                cmd &= " and MR_Value1 > " & T1.ToString(Globalization.CultureInfo.InvariantCulture)
            ElseIf T1 = 0 And T2 <> 0 Then
                cmd &= " and MR_Value1 < " & T2.ToString(Globalization.CultureInfo.InvariantCulture)
            ElseIf T1 <> 0 And T2 <> 0 Then
                cmd &= " and MR_Value1 <= " & T1.ToString(Globalization.CultureInfo.InvariantCulture) & " and MR_Value1 >= " & T2.ToString(Globalization.CultureInfo.InvariantCulture)
            End If

            ' The query has aggregates and no GROUP BY, so it yields exactly one row even when no
            ' reading matches. Callers can read row 0 once they have checked the result is not
            ' Nothing.
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Removes one MResult row by the MR_AutoID that getBGData, getBPData and getThermoData list.
    ''' </summary>
    Public Function delBGData(ByVal delID As Integer) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Deletes by id alone, so any reading type can be removed. Returns the affected-row
            ' count, 0 for no match or on error.
            Dim cmd As String = "delete from MResult where MR_AutoID = " & delID
            Return da.ExecuteCmd(cmd)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    Public Function AddBGData(ByVal MR_UserID As String, ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' The reading type is fixed at 1 and MR_BGType is not set. Parameters bind in order:
            ' date, time, slot, Value1, note.
            Dim cmd As String = "Insert into MResult " & _
                                "        (MR_UserID,MR_Date,MR_Time,MR_Slot,MR_Type,MR_Value1,MR_Note,MR_UploadDate) " & _
                                "values " & _
                                "('" & SqlStr(MR_UserID) & "',@MR_Date,@MR_Time,@MR_Slot,1,@MR_Value1,@MR_Note,'" & Date.Now & "') "
            ' Date.Now is turned into text with the current culture's format and placed in quotes,
            ' so Access parses the upload stamp from that text. AddResult takes the stamp as a
            ' parameter instead.
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Inserts one reading with three values and a caller-supplied MR_Type. getBPData and its
    ''' related queries read the rows whose type is 2.
    ''' </summary>
    Public Function AddBPData(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' There is no MR_Slot or MR_BGType column here, and MR_Type comes from the caller.
            ' Bind order follows the placeholders: user, date, time, type, three values, note.
            Dim cmd As String = "Insert into MResult " & _
                                "        (MR_UserID,MR_Date,MR_Time,MR_Type,MR_Value1,MR_Value2,MR_Value3,MR_Note,MR_UploadDate) " & _
                                "values " & _
                                "(@MR_UserID,@MR_Date,@MR_Time,@MR_Type,@MR_Value1,@MR_Value2,@MR_Value3,@MR_Note,'" & Date.Now & "') "
            ' Returns what ExecuteCmd returns, or 0 from the Catch.
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Here the row id is a parameter, while EditBGData and EditThermoData put it in the SQL text,
    ''' so this collection carries five entries.
    ''' </summary>
    Public Function EditBPData(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Only user, date, time and note change. The measured values stay as stored. The row
            ' is picked by @MR_AutoID, bound last.
            Dim cmd As String = "Update MResult " & _
                                "   Set MR_UserID = @MR_UserID," & _
                                "        MR_Date   = @MR_Date," & _
                                "        MR_Time   = @MR_Time," & _
                                "        MR_Note   = @MR_Note " & _
                                "   Where MR_AutoID = @MR_AutoID"
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' autoid is an Integer concatenated into the text, so Para holds exactly the four SET values:
    ''' date, time, slot and note.
    ''' </summary>
    Public Function EditBGData(ByVal autoid As Integer, ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Values and type stay as stored. The four placeholders bind in order, and the row id
            ' is part of the text.
            Dim cmd As String = "Update MResult " & _
                                "   Set MR_Date = @MR_Date, MR_Time = @MR_Time," & _
                                "       MR_Slot = @MR_Slot, MR_Note = @MR_Note " & _
                                " Where MR_AutoID = " & autoid
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    Public Function EditThermoData(ByVal autoid As Integer, ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Only date, time and note are changed.
            Dim cmd As String = "Update MResult " & _
                                "   Set MR_Date = @MR_Date, MR_Time = @MR_Time, " & _
                                "     MR_Note = @MR_Note " & _
                                " Where MR_AutoID = " & autoid
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Supplies the slot codes and their texts in Lang for a combo box, sorted by code. Outside the
    ''' Edit form, code 0 stays in the list and gives the entry that the slot-filtered queries treat
    ''' as every slot.
    ''' </summary>
    Public Function getSlotItem(ByVal lang As String, ByVal CBType As Integer) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select LI_Cde, LI_Context from LanguageItem " & _
                " where LI_Type =  'slot' " & _
                " and LI_Language = '" & SqlStr(lang) & "'"
            ' CBType Edit drops code 0, the value that getBGData and the other slot-filtered queries
            ' read as "all slots".
            If CBType = SlotComboBox.ComboBoxType.Edit Then
                cmd &= " and LI_Cde <> 0"
            End If
            ' Sorting by code keeps the same item order in every language, since the texts
            ' themselves sort differently in each.
            cmd &= " order by LI_Cde"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Built like getSlotItem but over the 'TimeRange' texts. Edit drops code 0, other combo types
    ''' keep it, and the list is sorted by code.
    ''' </summary>
    Public Function getTimeRangeItem(ByVal lang As String, ByVal CBType As Integer) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select LI_Cde, LI_Context from LanguageItem " & _
                " where LI_Type =  'TimeRange' " & _
                " and LI_Language = '" & SqlStr(lang) & "'"
            If CBType = SlotComboBox.ComboBoxType.Edit Then
                cmd &= " and LI_Cde <> 0"
            End If
            cmd &= " order by LI_Cde"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the code and text pairs of one LanguageItem type in one language. A type with no
    ''' texts in Lang gives an empty table; there is no fallback to another language.
    ''' </summary>
    Public Function getLanguageItem(ByVal LIType As String, ByVal Lang As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select LI_Cde, LI_Context from LanguageItem " & _
                " where LI_Type = '" & SqlStr(LIType) & "'" & _
                "   And LI_Language = '" & SqlStr(Lang) & "' "

            ' Height, weight and thermo units always list their highest code first. BGUnit does so
            ' only for "hu". A control bound to this table therefore shows a different first item
            ' for these types.
            If LIType = "BGUnit" And Lang = "hu" Then
                cmd &= " order by LI_Cde desc"
            ElseIf LIType = "HeightUnit" Or LIType = "WeightUnit" Or LIType = "ThermoUnit" Then
                cmd &= " order by LI_Cde desc"
            Else
                cmd &= " order by LI_Cde "
            End If


            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the same rows as getLanguageItem, but always in ascending code order, so the first
    ''' row holds the lowest code whatever the type or language.
    ''' </summary>
    Public Function getLanguageItem2(ByVal LIType As String, ByVal Lang As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select LI_Cde, LI_Context from LanguageItem " & _
                " where LI_Type = '" & SqlStr(LIType) & "'" & _
                "   And LI_Language = '" & SqlStr(Lang) & "'"

            cmd &= " order by LI_Cde"


            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only languages with Visible = '1' are listed, in OrderNo order. LI_Cde is the code the other
    ''' queries expect for Lang.
    ''' </summary>
    Public Function getLanguageInfo() As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "Select LanguageName,LI_Cde from LanguageName" & _
                " where Visible='1' order by OrderNo"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The aliases give the same column names as the parameterless overload, LanguageName and
    ''' LI_Cde, so either table fits the same binding. LIType selects which LanguageItem texts
    ''' supply the names.
    ''' </summary>
    Public Function getLanguageInfo(ByVal LIType As String, ByVal Lang As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Shows each visible language's name translated into Lang. A language without an
            ' LIType text in Lang is left out.
            Dim cmd As String = "Select LanguageItem.Li_context as LanguageName, LanguageName.li_cde as LI_Cde from LanguageName ,LanguageItem " & _
                " where LanguageName.Li_cde=LanguageItem.Li_cde " & _
                " and LanguageItem.Li_Type='" & SqlStr(LIType) & "'" & _
                " and  LanguageItem.Li_language= '" & SqlStr(Lang) & "'" & _
                " and LanguageName.visible='1' order by OrderNo"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists visible meters only, in OrderNo order. The three columns are the keys the lookups
    ''' below accept: the name, the MeterID or the OrderNo.
    ''' </summary>
    Public Function getMeterInfo() As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' OrderNo is the key that UserSystemSet.US_Meter refers to.
            Dim cmd As String = "Select MeterName,MeterID,OrderNo from MeterInfo" & _
                " where Visible='1' order by OrderNo"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up a visible meter by display name. getMeterInfo lists the same visible names, so a
    ''' name picked from that list finds its row.
    ''' </summary>
    Public Function getMeterID(ByVal MeterName As String) As String
        Try

            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "Select MeterID from MeterInfo where Visible = '1' and MeterName='" & SqlStr(MeterName) & "'"

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim mID As String = ""

            ' GetString throws on a null MeterID, so a null value ends in the Catch and returns
            ' "". No match also gives "".
            If dr.Read() Then
                mID = dr.GetString(0)

            End If
            ' Only the first row is read. If two visible meters share a name, the later ones are
            ' not seen.
            dr.Close()
            Return mID
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Overload keyed by OrderNo, which is concatenated as a number without quotes.
    ''' </summary>
    Public Function getMeterID(ByVal OrderNo As Integer) As String
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Only visible meters are found. A hidden meter's OrderNo returns "" just as an
            ' unknown one does.
            Dim cmd As String = "Select MeterID from MeterInfo where Visible = '1' and OrderNo=" & OrderNo & ""

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim mID As String = ""

            If dr.Read() Then
                mID = dr.GetString(0)

            End If
            dr.Close()
            Return mID
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Reads the IsHID flag of a visible meter. An unknown or hidden OrderNo and a failed query all
    ''' return False, so False alone does not tell whether the meter exists.
    ''' </summary>
    Public Function getMeterType(ByVal OrderNo As Integer) As Boolean
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String
            Dim isHid As Boolean = False
            cmd = "Select IsHID from MeterInfo where Visible = '1' and OrderNo=" & OrderNo & ""
            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            If dr.Read() Then
                ' GetBoolean needs a Yes/No column. No matching row gives False.
                isHid = dr.GetBoolean(0)
            End If
            dr.Close()
            Return isHid

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the meter's UserNo. A hidden or unknown meter, a null value and any other failure
    ''' all give 0, which cannot be told apart from a stored 0.
    ''' </summary>
    Public Function getMeterUserNo(ByVal OrderNo As Integer) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String
            Dim userNo As Integer = 0
            cmd = "Select UserNo from MeterInfo where Visible = '1' and OrderNo=" & OrderNo & ""
            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            If dr.Read() Then
                ' Convert.ToInt32 accepts any numeric column type. A null UserNo throws and
                ' returns 0, the same value as "no row".
                userNo = Convert.ToInt32(dr.GetValue(0))
            End If
            dr.Close()
            Return userNo

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same as the OrderNo overload, but keyed by MeterID, which goes through SqlStr because it is
    ''' text.
    ''' </summary>
    Public Function getMeterUserNo(ByVal MeterID As String) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String
            Dim userNo As Integer = 0
            cmd = "Select UserNo from MeterInfo where Visible = '1' and MeterID='" & SqlStr(MeterID) & "'"
            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            If dr.Read() Then
                userNo = Convert.ToInt32(dr.GetValue(0))
            End If
            dr.Close()
            Return userNo

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the display name for a visible meter's OrderNo. No match gives "", and a null name
    ''' throws in GetString and also ends in "".
    ''' </summary>
    Public Function getMeterName(ByVal OrderNo As Integer) As String
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "Select MeterName from MeterInfo where Visible = '1' and OrderNo=" & OrderNo & ""
            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)
            Dim meterName As String = ""
            If dr.Read() Then
                meterName = dr.GetString(0)
            End If
            dr.Close()
            Return meterName
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' With the comma join, a user with several settings rows can match several meters. Only the
    ''' first row read is returned.
    ''' </summary>
    Public Function getUSSMeterID(ByVal UserID As String) As String
        Try

            Dim da As New DBAccess_OleDB(DataDb)
            ' Returns the MeterID, not the name, for the meter whose OrderNo equals the user's
            ' US_Meter. Unlike the other meter lookups this ignores Visible.
            Dim cmd As String = "select MeterID from MeterInfo M, UserSystemSet U where M.OrderNO=U.US_Meter and U.US_UserID='" & SqlStr(UserID) & "'"

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim mID As String = ""

            If dr.Read() Then
                mID = dr.GetString(0)
            End If
            dr.Close()
            Return mID
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Only the first matching text is read, and an absent row gives "".
    ''' </summary>
    Public Function getShowType() As String
        Try

            Dim da As New DBAccess_OleDB(DataDb)
            ' Always reads the English text for code 1, whatever language the user has chosen.
            Dim cmd As String = "Select LI_Context from LanguageItem " & _
                                "where LI_Type='ShowType' and LI_Cde=1 and LI_Language='en' "

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim showType As String = ""

            If dr.Read() Then
                showType = dr.GetString(0)
            End If
            dr.Close()
            Return showType
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Builds one row per glucose reading between strDate and endDate, both days included. XAis
    ''' carries the key chosen by GroupStr: the date, the hour, the weekday text or the slot text in
    ''' Lang. The date range always applies and there is no slot filter; the variants ending in 1
    ''' make both optional. A GroupStr outside the four members leaves cmd empty.
    ''' </summary>
    Public Function getBGChartScatterData(ByVal GroupStr As ChartGroup, ByVal strDate As Date, ByVal endDate As Date, ByVal Lang As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    ' MR_Date is returned twice, once as XAis and once under its own name, so
                    ' every branch yields the same four columns with the key first.
                    cmd = "Select MR_Date as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult" & _
                        " Where MR_Type = 1 " & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        " Order By MR_Date,MR_Time"

                Case ChartGroup.MTime
                    ' Hour(MR_Time) yields 0 to 23, so a reading at 07:45 gets key 7 along with
                    ' every other reading in that hour across the range. The sort keeps those
                    ' points grouped by hour, then in time order.
                    cmd = "Select Hour(MR_Time) as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        " Order By Hour(MR_Time),MR_Date,MR_Time"

                Case ChartGroup.MWeek
                    ' Access WeekDay counts Sunday as 1 through Saturday as 7. The WeekDayName
                    ' rows in LanguageItem need codes 1 to 7 in that order, or readings on an
                    ' uncoded day drop out of the join.
                    cmd = "Select LI_Context as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde" & _
                        " Order By WeekDay(MR_Date),MR_Date,MR_Time"

                Case ChartGroup.MSlot
                    ' The slot text comes from the join, so within this method a reading whose
                    ' slot has no text in Lang drops out of this grouping alone.
                    cmd = "Select LI_Context as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        "   And LI_Type = 'slot' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And MR_Slot = LI_Cde" & _
                        " Order By MR_Slot,MR_Date,MR_Time"

            End Select

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one averaged row per key, with the same key choices and the same fixed date range as
    ''' getBGChartScatterData. MR_Avg is AVG(MR_Value1) over the readings that share a key. For
    ''' example, readings of 100 and 140 at hour 8 give XAis 8 and MR_Avg 120.
    ''' </summary>
    Public Function getBGChartScatterAVGData(ByVal GroupStr As ChartGroup, ByVal strDate As Date, ByVal endDate As Date, ByVal Lang As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    ' The MDate and MTime groupings have no ORDER BY, so the row order here is
                    ' whatever the engine returns. The variants ending in 1 sort explicitly.
                    cmd = "Select MR_Date as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        " Group By MR_Date "

                Case ChartGroup.MTime
                    ' Grouping by Hour(MR_Time) merges every day of the range into at most 24
                    ' keys.
                    cmd = "Select Hour(MR_Time) as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3   " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        " Group By Hour(MR_Time)"

                Case ChartGroup.MWeek
                    ' WeekDay(MR_Date) is grouped as well as LI_Context so the ORDER BY can use
                    ' it, because Access allows ordering only by grouped or aggregated
                    ' expressions. Sorting by the text alone would put the days in alphabetical
                    ' order.
                    cmd = "Select LI_Context as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde" & _
                        " Group By LI_Context,WeekDay(MR_Date) " & _
                        " Order By WeekDay(MR_Date)"

                Case ChartGroup.MSlot
                    ' MR_Slot is grouped beside LI_Context so the bars can sort by slot code
                    ' rather than by translated name.
                    cmd = "Select LI_Context as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3   " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Date >= #" & GT(strDate.Date) & "#  " & _
                        "  And MR_Date <= #" & GT(endDate.Date) & "# " & _
                        "   And LI_Type = 'slot' " & _
                        "    And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And MR_Slot = LI_Cde" & _
                        " Group By LI_Context,MR_Slot" & _
                        " Order By MR_Slot"

            End Select

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverse of getContext: finds the code whose text exactly equals Context within that type and
    ''' language. The table is empty when no text matches, and holds several rows when the same text
    ''' is stored under several codes.
    ''' </summary>
    Public Function getCDE(ByVal Lang As String, ByVal LIType As String, ByVal Context As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select LI_Cde    from LanguageItem " & _
                " where LI_Type = '" & SqlStr(LIType) & "'" & _
                "       and LI_Language = '" & SqlStr(Lang) & "'" & _
                "       and LI_Context = '" & SqlStr(Context) & "'"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the text stored for one code. Cde is concatenated as a number, and an unknown code
    ''' gives an empty table.
    ''' </summary>
    Public Function getContext(ByVal Lang As String, ByVal LIType As String, ByVal Cde As Integer) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select LI_Context    from LanguageItem " & _
                " where LI_Type =   '" & SqlStr(LIType) & "'" & _
                "       and LI_Language = '" & SqlStr(Lang) & "'" & _
                "       and LI_Cde = " & Cde
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Report form of getBGData with the same slot, date and language rules.
    ''' </summary>
    Public Function getBGReportData(ByVal strDate As Date, ByVal endDate As Date, ByVal slot As Int16, ByVal Lang As String, ByVal ifAll As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Unlike getBGData, the value column keeps its stored type and there is no MR_AutoID.
            Dim cmd As String = "select MR_Date,MR_Time,MR_Slot,MR_Value1,LI_Context,MR_Note" & _
                 "    from MResult,LanguageItem " & _
                 " where MR_UserID =     '" & SqlStr(UserID) & "'" & _
                 " and MR_Type = 1" & _
                 " and MR_BGType <> 3    " & _
                 "    and  LI_Type =  'slot'  " & _
                 "    and LI_Language =  '" & SqlStr(Lang) & "'" & _
                 "       and MR_Slot = LI_Cde"
            If ifAll = False Then
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= # " & GT(endDate.Date) & "# "
            End If
            If slot <> 0 Then
                cmd &= " and MR_Slot =" & slot
            End If
            cmd &= " Order by MR_Date Desc,MR_Time Desc"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Report form of getBPData. It uses the same filters and order but omits MR_AutoID and
    ''' MR_UserID.
    ''' </summary>
    Public Function getBPReportData(ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select MR_Date,MR_Time,MR_Value1,MR_Value2,MR_Value3,MR_Note" & _
                "    from MResult " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "       and MR_Type = 2 "
            If ifAllDate = False Then
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
            End If
            If ifAllTime = False Then
                cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
            End If

            cmd &= " Order by MR_Date Desc,MR_Time Desc"

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Chart rows for glucose readings as in getBGChartScatterData, with two additions: ifAll drops
    ''' the date range, and a nonzero slot limits the points to that slot. Each branch appends its
    ''' optional filters before its own ORDER BY, because the ORDER BY must follow every WHERE
    ''' condition.
    ''' </summary>
    Public Function getBGChartScatterData1(ByVal GroupStr As ChartGroup, ByVal strDate As Date, ByVal endDate As Date, ByVal Lang As String, ByVal slot As Int16, ByVal ifAll As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    ' Without a join to LanguageItem, this grouping also keeps readings whose slot
                    ' has no translation. The MWeek and MSlot branches need one.
                    cmd = "Select MR_Date as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'"
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        ' Slot 0 adds nothing here, which matches the "all slots" meaning of code
                        ' 0 in getBGData.
                        cmd &= " and MR_Slot =" & slot
                    End If
                    cmd &= " Order By MR_Date,MR_Time"

                Case ChartGroup.MTime
                    cmd = "Select Hour(MR_Time) as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'"
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    cmd &= " Order By Hour(MR_Time),MR_Date,MR_Time"

                Case ChartGroup.MWeek
                    ' Because of the weekday join, a reading on a day that has no WeekDayName text
                    ' in Lang drops out of this grouping.
                    cmd = "Select LI_Context as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde "
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    cmd &= " Order By WeekDay(MR_Date),MR_Date,MR_Time"


                Case ChartGroup.MSlot
                    cmd = "Select LI_Context as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3   " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And LI_Type =  'slot' " & _
                        "    And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And MR_Slot = LI_Cde "
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    ' Sorting by MR_Slot puts the slot groups in code order rather than by their
                    ' translated names.
                    cmd &= " Order By MR_Slot,MR_Date,MR_Time"

            End Select
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Averaged counterpart of getBGChartScatterData1, one row per key, with the same ifAll and
    ''' slot options. Unlike getBGChartScatterAVGData, every branch here ends with an ORDER BY on
    ''' its key.
    ''' </summary>
    Public Function getBGChartScatterAVGData1(ByVal GroupStr As ChartGroup, ByVal strDate As Date, ByVal endDate As Date, ByVal Lang As String, ByVal slot As Int16, ByVal ifAll As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    cmd = "Select MR_Date as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3  " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'"

                    ' The filters go before GROUP BY, because Access rejects a WHERE clause placed
                    ' after it.
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    ' Sorting by the grouped MR_Date lists the daily averages in calendar order.
                    cmd &= " Group By MR_Date " & _
                     " Order By MR_Date "
                Case ChartGroup.MTime
                    cmd = "Select Hour(MR_Time) as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult" & _
                        " Where MR_Type = 1 " & _
                        " and MR_BGType <> 3   " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'"

                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    cmd &= " Group By Hour(MR_Time) " & _
                        " Order By Hour(MR_Time)"
                Case ChartGroup.MWeek
                    cmd = "Select LI_Context as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3   " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde "
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    ' All dates that fall on the same weekday share one group. Readings of 100 and
                    ' 120 on two different Mondays in the range form one row, with XAis set to the
                    ' Monday text and MR_Avg set to 110.
                    cmd &= " Group By LI_Context,WeekDay(MR_Date) " & _
                        " Order By WeekDay(MR_Date)"

                Case ChartGroup.MSlot
                    cmd = "Select LI_Context as XAis,AVG(MR_Value1) as MR_Avg  " & _
                        " From MResult,LanguageItem" & _
                        " Where MR_Type = 1" & _
                        " and MR_BGType <> 3   " & _
                        " And MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And LI_Type =  'slot' " & _
                        "    And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And MR_Slot = LI_Cde "
                    If ifAll = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If slot <> 0 Then
                        cmd &= " and MR_Slot =" & slot
                    End If
                    cmd &= " Group By LI_Context,MR_Slot" & _
                        " Order By MR_Slot"

            End Select

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Chart rows for MR_Type 2 readings with both value columns per reading, keyed by date, hour
    ''' or weekday text. The date and hour filters work as in getBPData and can be switched off
    ''' separately.
    ''' </summary>
    Public Function getBPChartScatterData1(ByVal GroupStr As ChartGroup, ByVal Lang As String, ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            ' ChartGroup.MSlot has no branch here, so passing it leaves cmd empty. The same holds
            ' for the thermo chart methods.
            Select Case GroupStr
                Case ChartGroup.MDate
                    cmd = "select MR_Date as XAis,MR_Date,MR_Time,MR_Value1,MR_Value2" & _
                        "    from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        ' The hour filter is inclusive at both ends and repeats in every branch,
                        ' so an hour-keyed chart shows only the hours inside the range.
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Order By MR_Date,MR_Time"

                Case ChartGroup.MTime
                    cmd = "select Hour(MR_Time) as XAis,MR_Date,MR_Time,MR_Value1,MR_Value2" & _
                        "    from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Order By Hour(MR_Time),MR_Date,MR_Time"

                ' Uses the same weekday join as the glucose charts, so each weekday needs a
                ' WeekDayName text in Lang for its readings to appear.
                Case ChartGroup.MWeek
                    cmd = "select LI_Context as XAis,MR_Date,MR_Time,MR_Value1,MR_Value2" & _
                        "    from MResult,LanguageItem " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Type = 2 " & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Order By WeekDay(MR_Date),MR_Date,MR_Time"

            End Select


            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per key with separate averages of MR_Value1 and MR_Value2, filtered as in
    ''' getBPChartScatterData1. A key appears only when at least one reading falls into it, so gaps
    ''' in the data produce no rows.
    ''' </summary>
    Public Function getBPChartScatterAVGData1(ByVal GroupStr As ChartGroup, ByVal Lang As String, ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    cmd = "select MR_Date as XAis,AVG(MR_Value1) as MR_Avg ,AVG(MR_Value2) as MR_Avg2 " & _
                        "  from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    ' Averages of systolic and diastolic come out as separate columns, MR_Avg and
                    ' MR_Avg2.
                    cmd &= " Group By MR_Date " & _
                        " Order By MR_Date "

                Case ChartGroup.MTime
                    cmd = "select Hour(MR_Time) as XAis,AVG(MR_Value1) as MR_Avg,AVG(MR_Value2) as MR_Avg2  " & _
                        "  from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Group By Hour(MR_Time) " & _
                        " Order By Hour(MR_Time) "

                Case ChartGroup.MWeek
                    cmd = "select LI_Context as XAis,AVG(MR_Value1) as MR_Avg,AVG(MR_Value2) as MR_Avg2  " & _
                        "  from MResult,LanguageItem " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And MR_Type = 2 " & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    ' Readings of 130/85 and 150/95 on Tuesdays in the range give a Tuesday row
                    ' with MR_Avg 140 and MR_Avg2 90.
                    cmd &= " Group By LI_Context,WeekDay(MR_Date) " & _
                        " Order By WeekDay(MR_Date)"

            End Select
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Chart rows for MR_Type 60 and 61 readings with one value column, keyed by date, hour or
    ''' weekday text and filtered as in getThermoData.
    ''' </summary>
    Public Function getThermoChartScatterData1(ByVal GroupStr As ChartGroup, ByVal Lang As String, ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    ' Types 60 and 61 are both read as temperature readings in every thermo query
                    ' here.
                    cmd = "select MR_Date as XAis,MR_Date,MR_Time,MR_Value1  " & _
                        " from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and (MR_Type = 60 or  MR_Type = 61) "
                    ' Each branch carries its own copy of the date and hour filters, so a change
                    ' to either rule needs the same edit in all three branches.
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Order By MR_Date,MR_Time"

                Case ChartGroup.MTime
                    cmd = "select Hour(MR_Time) as XAis,MR_Date,MR_Time,MR_Value1" & _
                        "    from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and (MR_Type = 60  or MR_Type = 61) "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Order By Hour(MR_Time),MR_Date,MR_Time"

                Case ChartGroup.MWeek
                    cmd = "select LI_Context as XAis,MR_Date,MR_Time,MR_Value1 " & _
                        "   from MResult,LanguageItem " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And (MR_Type = 60  or MR_Type = 61) " & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Order By WeekDay(MR_Date),MR_Date,MR_Time"

            End Select

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Averaged chart rows for MR_Type 60 and 61, one per key, with MR_Avg as the only value
    ''' column.
    ''' </summary>
    Public Function getThermoChartScatterAVGData1(ByVal GroupStr As ChartGroup, ByVal Lang As String, ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            Select Case GroupStr
                Case ChartGroup.MDate
                    cmd = "select MR_Date as XAis,AVG(MR_Value1) as MR_Avg " & _
                        "   from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and (MR_Type = 60 or MR_Type = 61) "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Group By MR_Date " & _
                        " Order By MR_Date "

                Case ChartGroup.MTime
                    cmd = "select Hour(MR_Time) as XAis,AVG(MR_Value1) as MR_Avg " & _
                        "   from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and (MR_Type = 60  or MR_Type = 61)  "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Group By Hour(MR_Time) " & _
                        " Order By Hour(MR_Time) "

                Case ChartGroup.MWeek
                    cmd = "select LI_Context as XAis,AVG(MR_Value1) as MR_Avg " & _
                        "   from MResult,LanguageItem " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "   And (MR_Type = 60  or MR_Type = 61) " & _
                        "   And LI_Type = 'WeekDayName' " & _
                        "   And LI_Language = '" & SqlStr(Lang) & "'" & _
                        "   And WeekDay(MR_Date) = LI_Cde "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If
                    cmd &= " Group By LI_Context,WeekDay(MR_Date) " & _
                        " Order By WeekDay(MR_Date)"

            End Select

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The UserID parameter shadows the field, so this and the other methods that take a user id
    ''' ignore the value passed to the constructor.
    ''' </summary>
    Public Function getTarget(ByVal UserID As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' The thermo targets are selected last, and readers index these columns by position.
            Dim cmd As String = "select UP_TargetU,UP_TargetU1,UP_TargetL,UP_TargetL1,UP_Sys_TargetU,UP_Sys_TargetL,UP_Dia_TargetU,UP_Dia_TargetL ,UP_ThermoTargetU,UP_ThermoTargetL" & _
                "    from UserProfile " & _
                " where UP_UserID = '" & SqlStr(UserID) & "'"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns every UserProfile column for one id. An unknown id gives an empty table, not
    ''' Nothing.
    ''' </summary>
    Public Function getUserDataTable(ByVal UserID As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select *" & _
                "    from UserProfile " & _
                " where UP_UserID = '" & SqlStr(UserID) & "'"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same date and slot rules as getBGData, with the thresholds applied on top. Lang is not used
    ''' because no text is joined.
    ''' </summary>
    Public Function getBGReportSTData(ByVal strDate As Date, ByVal endDate As Date, ByVal slot As Int16, ByVal ifAll As Boolean, ByVal T1 As Int32, ByVal T2 As Int32) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select count(*) as VCOU, " & _
                "      IIF(IsNull(Avg(MR_Value1)),0,Avg(MR_Value1)) as VAVG, " & _
                "      IIF(IsNull(Max(MR_Value1)),0,Max(MR_Value1)) as VMAX, " & _
                "      IIF(IsNull(Min(MR_Value1)),0,Min(MR_Value1)) as VMIN, " & _
                "      IIF(IsNull(StDev(MR_Value1)),0,StDev(MR_Value1)) as VSD " & _
                "    from MResult " & _
                " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                "     and MR_Type = 1" & _
                " and MR_BGType <> 3"
            If ifAll = False Then
                cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
            End If
            If slot <> 0 Then
                cmd &= " and MR_Slot =" & slot
            End If

            ' Same rule as the thermo statistics. A zero threshold is ignored. T1 alone gives an
            ' exclusive lower bound, T2 alone gives an exclusive upper bound, and with both set T1
            ' is the inclusive top and T2 the inclusive bottom.
            If T1 <> 0 And T2 = 0 Then
                ' T1 and T2 are whole numbers here and are concatenated as plain digits, while
                ' getThermoReportSTData takes Single values with invariant formatting. With T1 =
                ' 180 and T2 = 70, this keeps readings from 70 through 180.
                cmd &= " and MR_Value1 > " & T1
            ElseIf T1 = 0 And T2 <> 0 Then
                cmd &= " and MR_Value1 < " & T2
            ElseIf T1 <> 0 And T2 <> 0 Then
                cmd &= " and MR_Value1 <= " & T1 & " and MR_Value1 >= " & T2
            End If

            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a summary row for the user's MR_Type 2 readings, computed over the value column that
    ''' QType selects, with the same date and hour filters as getBPData.
    ''' </summary>
    Public Function getBPReportSTData(ByVal strDate As Date, ByVal endDate As Date, ByVal strTime As Date, ByVal endTime As Date, ByVal ifAllDate As Boolean, ByVal ifAllTime As Boolean, ByVal T1 As Int32, ByVal T2 As Int32, ByVal QType As Int16) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = ""

            ' QType selects which value column the statistics use. Only 1 and 2 apply T1 and T2.
            ' Type 3 ignores the thresholds, and any other QType leaves cmd empty.
            Select Case QType
                Case 1
                    cmd = "select count(*) as VCOU, " & _
                        "       IIF(IsNull(Avg(MR_Value1)),0,Avg(MR_Value1)) as VAVG, " & _
                        "       IIF(IsNull(Max(MR_Value1)),0,Max(MR_Value1)) as VMAX, " & _
                        "       IIF(IsNull(Min(MR_Value1)),0,Min(MR_Value1)) as VMIN, " & _
                        "       IIF(IsNull(StDev(MR_Value1)),0,StDev(MR_Value1)) as VSD" & _
                        "    from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If

                    If T1 <> 0 And T2 = 0 Then
                        ' With QType 1, T1 = 140 and T2 = 0, only readings whose MR_Value1 exceeds
                        ' 140 are counted.
                        cmd &= " and MR_Value1 > " & T1
                    ElseIf T1 = 0 And T2 <> 0 Then
                        cmd &= " and MR_Value1 < " & T2
                    ElseIf T1 <> 0 And T2 <> 0 Then
                        cmd &= " and MR_Value1 <= " & T1 & " and MR_Value1 >= " & T2
                    End If

                Case 2

                    cmd = "select count(*) as VCOU, " & _
                        "       IIF(IsNull(Avg(MR_Value2)),0,Avg(MR_Value2)) as VAVG, " & _
                        "       IIF(IsNull(Max(MR_Value2)),0,Max(MR_Value2)) as VMAX, " & _
                        "       IIF(IsNull(Min(MR_Value2)),0,Min(MR_Value2)) as VMIN, " & _
                        "       IIF(IsNull(StDev(MR_Value2)),0,StDev(MR_Value2)) as VSD" & _
                        "    from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "
                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If

                    If T1 <> 0 And T2 = 0 Then
                        cmd &= " and MR_Value2 > " & T1
                    ElseIf T1 = 0 And T2 <> 0 Then
                        cmd &= " and MR_Value2 < " & T2
                    ElseIf T1 <> 0 And T2 <> 0 Then
                        cmd &= " and MR_Value2 <= " & T1 & " and MR_Value2 >= " & T2
                    End If

                Case 3
                    cmd = "select count(*) as VCOU, " & _
                        "       IIF(IsNull(Avg(MR_Value3)),0,Avg(MR_Value3)) as VAVG, " & _
                        "       IIF(IsNull(Max(MR_Value3)),0,Max(MR_Value3)) as VMAX, " & _
                        "       IIF(IsNull(Min(MR_Value3)),0,Min(MR_Value3)) as VMIN, " & _
                        "       IIF(IsNull(StDev(MR_Value3)),0,StDev(MR_Value3)) as VSD" & _
                        "    from MResult " & _
                        " where MR_UserID = '" & SqlStr(UserID) & "'" & _
                        "       and MR_Type = 2 "

                    If ifAllDate = False Then
                        cmd &= " and MR_Date >= #" & GT(strDate.Date) & "#  and MR_Date <= #" & GT(endDate.Date) & "# "
                    End If
                    If ifAllTime = False Then
                        cmd &= " and hour(MR_Time) >= " & strTime.Hour & "  and hour(MR_Time) <= " & endTime.Hour & " "
                    End If


            End Select

            ' Each QType branch appends the filters to its own text, so a change to the date or
            ' hour rule needs the same edit in all three branches.
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tells whether MResult already holds a row with the given user, date, time and as many values
    ''' as ValCount asks for. An error also returns False, so a failed query reads the same as no
    ''' match.
    ''' </summary>
    Public Function ifExist(ByVal ValCount As Integer, ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Boolean
        Try
            Dim da As New DBAccess_OleDB(DataDb)

            Dim cmd As String = "Select Count(*)  " & _
                                " From MResult " & _
                                " Where MR_UserID = @MR_UserID " & _
                                "   And MR_Date = @MR_Date " & _
                                "   And MR_Time = @MR_Time " & _
                                "   And MR_Value1 = @MR_Value1 "

            ' The collection must hold exactly the placeholders this builds, in order. ValCount 1
            ' binds user, date, time and Value1. ValCount 2 adds Value2, and ValCount 3 or more
            ' also adds Value3.
            If ValCount > 1 Then
                cmd &= "   And MR_Value2 = @MR_Value2 "
            End If
            If ValCount > 2 Then
                cmd &= "   And MR_Value3 = @MR_Value3 "
            End If

            ' The reader's first column is the count. No row leaves count at 0, which means "not
            ' found".
            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd, Para)

            ' Convert.ToInt16 throws for a count above 32767, and the Catch also turns that into
            ' False.
            Dim count As Int16 = 0

            If dr.Read() Then
                ' A match needs the same user, date, time and values, so two readings with
                ' identical numbers at the same moment count as one.
                count = Convert.ToInt16(dr.GetValue(0))

            End If
            dr.Close()

            ' Any positive count means found, including when several identical rows are already
            ' stored.
            If count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show("aaa" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks whether any profile has the given id after trimming. A Nothing userid throws on Trim
    ''' inside the Try and returns False.
    ''' </summary>
    Public Function ifUserIDExist(ByVal userid As String) As Boolean
        Try

            Dim da As New DBAccess_OleDB(DataDb)
            ' The id is trimmed before the lookup, so stored ids are expected without surrounding
            ' spaces.
            Dim cmd As String = "Select Count(*)  " & _
                                " From UserProfile " & _
                                " Where UP_UserID = '" & SqlStr(userid.Trim) & "'"

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim count As Int16 = 0

            If dr.Read() Then
                count = Convert.ToInt16(dr.GetValue(0))
            End If
            dr.Close()

            If count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show("aaa" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An empty UserProfile table means first login. A failed query returns False, which reads as
    ''' "not first login".
    ''' </summary>
    Public Function ifFirstLogin() As Boolean
        Try

            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "Select Count(*)  " & _
                                " From UserProfile "

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim count As Integer = 0

            If dr.Read() Then
                ' Converts to Int32 here, while getUserNum and ifUserIDExist convert to Int16.
                count = Convert.ToInt32(dr.GetValue(0))
            End If
            dr.Close()

            If count > 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show("aaa" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToInt16 throws above 32767, which lands in the Catch and returns 0.
    ''' </summary>
    Public Function getUserNum() As Int16
        Try

            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "Select Count(*)  " & _
                                " From UserProfile "

            Dim dr As OleDbDataReader = da.ExecuteCmdPar(cmd)

            Dim count As Int16 = 0

            If dr.Read() Then
                count = Convert.ToInt16(dr.GetValue(0))

            End If
            dr.Close()

            ' The count covers every profile in the table, with no filter.
            Return count

        Catch ex As Exception
            MessageBox.Show("aaa" & ex.Message)
            Return 0
        End Try
    End Function

    Public Function AddResult(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)

            ' The collection must supply all eleven values in this order. MR_UploadDate comes from
            ' the caller's @MR_Now here, while AddBGData and AddBPData stamp Date.Now themselves.
            Dim cmd As String = "Insert into MResult " & _
                                "        (MR_UserID,MR_Date,MR_Time,MR_Slot,MR_Type,MR_Value1,MR_Value2,MR_Value3,MR_BGType,MR_Note,MR_UploadDate) " & _
                                "values (@MR_UserID,@MR_Date,@MR_Time,@MR_Slot,@MR_Type,@MR_Value1,@MR_Value2,@MR_Value3,@MR_BGType,@MR_Note,@MR_Now ) "
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Inserts one profile from Para and returns ExecuteCmd's result, or 0 after the message box.
    ''' </summary>
    Public Function AddUser(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Twenty-five placeholders bind by position in the order listed, with the thermo
            ' targets last.
            Dim cmd As String = "Insert into UserProfile " & _
                                "        (UP_UserID,UP_Name,UP_Birthdat,UP_Sex,UP_Height,UP_Height1,UP_Height2,UP_Weight,UP_TargetU,UP_TargetU1,UP_TargetL,UP_TargetL1,UP_Time1,UP_Time2,UP_Time3,UP_Time4,UP_Time5,UP_Time6,UP_Time7,UP_Sys_TargetU,UP_Sys_TargetL,UP_Dia_TargetU,UP_Dia_TargetL,UP_ThermoTargetU,UP_ThermoTargetL) " & _
                                " values (@UP_UserID,@UP_Name,@UP_Birthdat,@UP_Sex,@UP_Height,@UP_Height1,@UP_Height2,@UP_Weight,@UP_TargetU,@UP_TargetU1,@UP_TargetL,@UP_TargetL1,@UP_Time1,@UP_Time2,@UP_Time3,@UP_Time4,@UP_Time5,@UP_Time6,@UP_Time7 ,@UP_Sys_TargetU,@UP_Sys_TargetL,@UP_Dia_TargetU,@UP_Dia_TargetL,@UP_ThermoTargetU,@UP_ThermoTargetL) "
            Return da.ExecuteCmd(cmd, Para)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    Public Function EditUser(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' OLE DB binds these placeholders by position, not by name. The collection must follow
            ' the order written here, which differs from AddUser: the thermo targets come right
            ' after UP_TargetL1, and UP_AutoID comes last.
            Dim cmd As String = "Update UserProfile " & _
                                "   Set UP_UserID   = @UP_UserID," & _
                                "        UP_Name     = @UP_Name," & _
                                "        UP_Birthdat = @UP_Birthdat," & _
                                "        UP_Sex      = @UP_Sex," & _
                                "        UP_Height   = @UP_Height," & _
                                "        UP_Height1   = @UP_Height1," & _
                                "        UP_Height2   = @UP_Height2," & _
                                "        UP_Weight   = @UP_Weight," & _
                                "        UP_TargetU  = @UP_TargetU," & _
                                "        UP_TargetU1  = @UP_TargetU1," & _
                                "        UP_TargetL  = @UP_TargetL," & _
                                "        UP_TargetL1  = @UP_TargetL1," & _
                                "        UP_ThermoTargetU  = @UP_ThermoTargetU," & _
                                "        UP_ThermoTargetL  = @UP_ThermoTargetL," & _
                                "        UP_Time1    = @UP_Time1," & _
                                "        UP_Time2    = @UP_Time2," & _
                                "        UP_Time3    = @UP_Time3," & _
                                "        UP_Time4    = @UP_Time4," & _
                                "        UP_Time5    = @UP_Time5," & _
                                "        UP_Time6    = @UP_Time6," & _
                                "        UP_Time7    = @UP_Time7," & _
                                "        UP_Sys_TargetU = @UP_Sys_TargetU," & _
                                "        UP_Sys_TargetL = @UP_Sys_TargetL," & _
                                "        UP_Dia_TargetU = @UP_Dia_TargetU," & _
                                "        UP_Dia_TargetL = @UP_Dia_TargetL " & _
                                " Where UP_AutoID   = @UP_AutoID "
            ' UP_UserID is among the updated columns, so a profile's id can be changed here.
            ' MResult and UserSystemSet rows keep the old id, because this statement touches only
            ' UserProfile.
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

#Region "UserProfile"


    Public Function getUserID() As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' The ids come back ordered by name, so they line up row for row with getUserName.
            Dim cmd As String = "select UP_UserID from UserProfile "
            cmd &= " order by UP_Name"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function
    Public Function getUserID(ByVal UserName As String) As String
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select UP_UserID from UserProfile where UP_Name ='" & SqlStr(UserName) & "'"
            dt = da.GetDataTable(cmd)
            ' No matching name makes Rows(0) throw, which ends in the message box and "". When
            ' several profiles share a name, the first row returned wins.
            Return Convert.ToString(dt.Rows(0)("UP_UserID"))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sorted by UP_Name like getUserID(), so row i of both tables belongs to the same profile as
    ''' long as no profile changes between the two calls. The query sets no order among equal names,
    ''' so profiles that share a name can swap places.
    ''' </summary>
    Public Function getUserName() As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select UP_Name from UserProfile "
            cmd &= " order by UP_Name"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

#End Region


#Region "New UserSystemSet Function"
    ''' <summary>
    ''' Inserts one settings row and does not check whether the user already has one. EditUSSMeter
    ''' later updates every row carrying that user id.
    ''' </summary>
    Public Function AddUserSystemSet(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Parameters bind in this order: height, weight, then thermo unit last.
            Dim cmd As String = "Insert into UserSystemSet " & _
                                "(US_UserID,US_Lang,US_BGUnit,US_Meter,US_UserNo,US_COM,US_BPUnit,US_HeightUnit,US_WeightUnit,US_ThermoUnit) " & _
                                "values (@US_UserID,@US_Lang,@US_BGUnit,@US_Meter,@US_UserNo,@US_COM,@US_BPUnit,@US_HeightUnit,@US_WeightUnit,@US_ThermoUnit) "
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    Public Function EditUserSystemSet(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Parameters bind by position. The eighth value lands in US_ThermoUnit whatever its
            ' name is. This order puts thermo before height and weight, unlike AddUserSystemSet,
            ' and US_AutoID comes last.
            Dim cmd As String = "Update UserSystemSet " & _
                                "   Set US_UserID   = @US_UserID," & _
                                "        US_Lang     = @US_Lang," & _
                                "        US_BGUnit   = @US_BGUnit," & _
                                "        US_Meter    = @US_Meter," & _
                                "        US_UserNo    = @US_UserNo," & _
                                "        US_COM      = @US_COM," & _
                                "        US_BPUnit   = @US_BPUnit," & _
                                "        US_ThermoUnit   = @US_EARUnit," & _
                                "        US_HeightUnit  = @US_HeightUnit," & _
                                "        US_WeightUnit  = @US_WeightUnit " & _
                                " Where US_AutoID   = @US_AutoID "
            ' The row is chosen by US_AutoID, so only that one settings row changes.
            Return da.ExecuteCmd(cmd, Para)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    Public Function EditUSSMeter(ByVal Para As System.Data.OleDb.OleDbParameterCollection) As Integer
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' Keyed by US_UserID, so every settings row of that user changes. Bind order: Meter,
            ' COM, UserNo, UserID.
            Dim cmd As String = "Update UserSystemSet" & _
                                " Set  US_Meter    = @US_Meter,  " & _
                                " US_COM      = @US_COM, " & _
                                "  US_UserNo      = @US_UserNo " & _
                                "  Where US_UserID   = @US_UserID "
            Return da.ExecuteCmd(cmd, Para)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

#Region "Get UserSystemSetTable Function"

    Public Function GetUserNo(ByVal UserID As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            ' This is an inner join on OrderNo = US_Meter, so a user whose US_Meter matches no
            ' meter gets no row. It returns both the user's own US_UserNo and the meter's UserNo.
            Dim cmd As String = "select US_UserNo, UserNo, US_Meter    from MeterInfo A,UserSystemSet B " & _
                " where US_UserID = '" & SqlStr(UserID) & "' and A.OrderNo=B.US_Meter"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns all settings columns for the user. An id with no settings row gives an empty table.
    ''' </summary>
    Public Function getUserSystemSetTable(ByVal UserID As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select *    from UserSystemSet " & _
                " where US_UserID = '" & SqlStr(UserID) & "'"
            dt = da.GetDataTable(cmd)
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

#End Region
#End Region

    ''' <summary>
    ''' Formats a date as year/month/day for an Access #...# literal. The year-first form reads the
    ''' same whatever the regional settings are. There is no zero padding: month 3, day 7 of year Y
    ''' becomes "Y/3/7".
    ''' </summary>
    Public Function GT(ByVal dDate As Date) As String
        ' Built from the Date's own fields, so no culture formatting is involved, and any time of
        ' day is dropped.
        Return dDate.Year.ToString & "/" & dDate.Month.ToString & "/" & dDate.Day.ToString
    End Function

    ' Doubles single quotes so a text value stays inside its SQL string literal.
    Private Function SqlStr(ByVal value As String) As String
        ' Applied to every text value that goes into a quoted literal in this class. Numbers such
        ' as slots, ids, OrderNo and thresholds are concatenated directly without it.
        Return Replace(value, "'", "''")
    End Function

#Region "Get LiveUpdateTable Function"

    ''' <summary>
    ''' A failure here returns Nothing, while the meter and name lookups return "" on failure, so
    ''' callers of this method test for Nothing as well.
    ''' </summary>
    Public Function GetLiveUpdateRemotePath() As String
        Dim dt As New DataTable
        Try
            Dim da As New DBAccess_OleDB(DataDb)
            Dim cmd As String = "select UP_RemotePath from LiveUpdate "
            cmd &= " order by UP_AutoID"
            dt = da.GetDataTable(cmd)
            ' The first LiveUpdate row by UP_AutoID is used. An empty table throws and gives
            ' Nothing, and a null path gives "".
            Return Convert.ToString(dt.Rows(0)("UP_RemotePath"))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

#End Region

#End Region

#End Region

End Class
