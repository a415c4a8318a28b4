Namespace Global.ChartBox

    ''' <summary>
    ''' Blood pressure: systolic and diastolic readings as two series of dots per category, each with
    ''' its average line, over the systolic and diastolic target bands (Over_TargetColor where they
    ''' overlap). Its own Y axis runs to 200 mmHg.
    ''' </summary>
    Public Class BP_ScatterAVGChart
        Inherits ScatterAVGChart

        Public Property Sys_UTarget As Single
        Public Property Sys_LTarget As Single
        Public Property Dia_UTarget As Single
        Public Property Dia_LTarget As Single
        Public Property Sys_TargetColor As Color = Color.PeachPuff
        Public Property Dia_TargetColor As Color = Color.LightGray
        Public Property Over_TargetColor As Color = Color.PaleGoldenrod
        Public Property SysLegend As String = ""
        Public Property DiaLegend As String = ""
        Public Property SysAVGLegend As String = ""
        Public Property DiaAVGLegend As String = ""

        Public Sub New()
            MyBase.New(200)
        End Sub

        ''' <summary>xValue is the category on the X axis, xLabel the reading's own date and time.</summary>
        Public Sub AddPoint(ByVal xValue As String, ByVal xLabel As String, ByVal sys As Single, ByVal dia As Single)
            AddValues(xValue, xLabel, sys, dia)
        End Sub

        ''' <summary>Takes no X value: the n-th averages belong to the n-th category.</summary>
        Public Sub AddAVGPoint(ByVal sys As Single, ByVal dia As Single)
            AddAverage(sys, dia)
        End Sub

        Protected Overrides ReadOnly Property PointColors As Color()
            Get
                Return {Color.Firebrick, Color.RoyalBlue}
            End Get
        End Property

        Protected Overrides ReadOnly Property AVGColors As Color()
            Get
                Return {Color.DarkRed, Color.Navy}
            End Get
        End Property

        Protected Overrides ReadOnly Property Legends As String()
            Get
                Return {SysLegend, DiaLegend, SysAVGLegend, DiaAVGLegend}
            End Get
        End Property

        Protected Overrides ReadOnly Property Targets As Single()
            Get
                Return {Sys_LTarget, Sys_UTarget, Dia_LTarget, Dia_UTarget}
            End Get
        End Property

        Protected Overrides Sub DrawTargets(ByVal g As Graphics, ByVal plot As Rectangle, ByVal toY As Func(Of Single, Single))
            FillBand(g, plot, toY, Sys_LTarget, Sys_UTarget, Sys_TargetColor)
            FillBand(g, plot, toY, Dia_LTarget, Dia_UTarget, Dia_TargetColor)
            FillBand(g, plot, toY, Math.Max(Sys_LTarget, Dia_LTarget), Math.Min(Sys_UTarget, Dia_UTarget), Over_TargetColor)
        End Sub
    End Class

End Namespace
