' Stand-in for the Jet SQL dialect of the Jet 4.0 OLE DB provider: carries the Jet SQL that the
' program sends over to SQLite. #y/m/d# date literals become text in the form dates are stored in,
' "?" and "@name" placeholders become positional "?", and the Jet functions the queries use (Hour,
' WeekDay with Sunday = 1, IIF, IsNull, CSng, StDev) are registered as SQLite functions.
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ''' <summary>
        ''' Date/Time values are stored as this text, so literals, parameters and stored values
        ''' compare and sort alike.
        ''' </summary>
        Private Const DateForm As String = "yyyy-MM-dd HH:mm:ss"

        Public Shared Function Translate(ByVal jet As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            While i < jet.Length
                Dim c As Char = jet(i)
                Dim j As Integer = i + 1
                If c = "'"c Then
                    ' A string literal is copied as it is; '' stays inside it.
                    While j < jet.Length AndAlso Not (jet(j) = "'"c AndAlso (j + 1 = jet.Length OrElse jet(j + 1) <> "'"c))
                        j += If(jet(j) = "'"c, 2, 1)
                    End While
                    j = Math.Min(j + 1, jet.Length)
                    sb.Append(jet, i, j - i)
                ElseIf c = "#"c Then
                    j = jet.IndexOf("#"c, j)
                    ' A time-only literal such as #7:30# gets today's date from Date.Parse, where
                    ' Jet puts it on its day zero; a date-only one gets midnight in both.
                    Dim d As Date = Date.Parse(jet.Substring(i + 1, j - i - 1).Trim(), CultureInfo.InvariantCulture)
                    sb.Append("'"c).Append(d.ToString(DateForm, CultureInfo.InvariantCulture)).Append("'"c)
                    j += 1
                ElseIf c = "?"c OrElse c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c Then
                    While j < jet.Length AndAlso c <> "?"c AndAlso (Char.IsLetterOrDigit(jet(j)) OrElse jet(j) = "_"c)
                        j += 1
                    End While
                    Dim word As String = jet.Substring(i, j - i)
                    If c = "?"c OrElse c = "@"c Then
                        word = "?"
                    ElseIf word.Equals("IsNull", StringComparison.OrdinalIgnoreCase) Then
                        ' SQLite reads ISNULL as an operator, so Jet's function goes by another name.
                        word = "JetIsNull"
                    End If
                    sb.Append(word)
                Else
                    sb.Append(c)
                End If
                i = j
            End While
            Return sb.ToString()
        End Function

        Public Shared Function ToSqliteValue(ByVal value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is Date Then Return DirectCast(value, Date).ToString(DateForm, CultureInfo.InvariantCulture)
            Return value
        End Function

        Public Shared Sub RegisterFunctions()
            For Each t As Type In {GetType(HourFunction), GetType(WeekDayFunction), GetType(CSngFunction), GetType(IsNullFunction), GetType(IIfFunction), GetType(StDevFunction)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        Private Shared Function ToDate(ByVal value As Object) As Date
            Return Date.Parse(Convert.ToString(value, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
        End Function

        <SqliteFunction(Name:="Hour", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class HourFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return ToDate(args(0)).Hour
            End Function
        End Class

        ''' <summary>
        ''' Only the one-argument form is registered, so Jet's two-argument WeekDay(date, firstday)
        ''' finds no matching SQLite function here.
        ''' </summary>
        <SqliteFunction(Name:="WeekDay", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class WeekDayFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return CInt(ToDate(args(0)).DayOfWeek) + 1
            End Function
        End Class

        <SqliteFunction(Name:="CSng", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class CSngFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                ' Jet's CSng yields a Single; here the value is rounded to single precision and
                ' then widened to Double, so 0.1 comes back as about 0.100000001490116.
                Return CDbl(Convert.ToSingle(args(0), CultureInfo.InvariantCulture))
            End Function
        End Class

        <SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class IsNullFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return IsDBNull(args(0))
            End Function
        End Class

        <SqliteFunction(Name:="IIF", Arguments:=3, FuncType:=FunctionType.Scalar)>
        Public Class IIfFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return If(Not IsDBNull(args(0)) AndAlso Convert.ToDouble(args(0), CultureInfo.InvariantCulture) <> 0, args(1), args(2))
            End Function
        End Class

        ''' <summary>
        ''' Jet's StDev is the sample standard deviation, null for fewer than two values.
        ''' </summary>
        <SqliteFunction(Name:="StDev", Arguments:=1, FuncType:=FunctionType.Aggregate)>
        Public Class StDevFunction
            Inherits SqliteFunction
            Public Overrides Sub [Step](ByVal args() As Object, ByVal stepNumber As Integer, ByRef contextData As Object)
                If contextData Is Nothing Then contextData = New List(Of Double)
                If Not IsDBNull(args(0)) Then DirectCast(contextData, List(Of Double)).Add(Convert.ToDouble(args(0), CultureInfo.InvariantCulture))
            End Sub
            Public Overrides Function Final(ByVal contextData As Object) As Object
                Dim values As List(Of Double) = TryCast(contextData, List(Of Double))
                If values Is Nothing OrElse values.Count < 2 Then Return DBNull.Value
                Dim mean As Double = values.Average()
                Return Math.Sqrt(values.Sum(Function(v) (v - mean) ^ 2) / (values.Count - 1))
            End Function
        End Class

    End Class

End Namespace
