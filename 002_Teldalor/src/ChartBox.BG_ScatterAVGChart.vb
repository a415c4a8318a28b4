Namespace Global.ChartBox

    ''' <summary>
    ''' Glucose readings as dots per category with the line of their averages, over the band between
    ''' the lower (FTarget) and upper (UTarget) targets. Its own Y axis runs to 300 mg/dL.
    ''' </summary>
    Public Class BG_ScatterAVGChart
        Inherits ScatterAVGChart

        Public Property UTarget As Single
        Public Property FTarget As Single
        Public Property TargetColor As Color = Color.LightGray
        Public Property BGLegend As String = ""
        Public Property BGAVGLegend As String = ""

        Public Sub New()
            MyBase.New(300)
        End Sub

        ''' <summary>xValue is the category on the X axis, xLabel the reading's own date and time.</summary>
        Public Sub AddPoint(ByVal xValue As String, ByVal xLabel As String, ByVal value As Single)
            AddValues(xValue, xLabel, value)
        End Sub

        ''' <summary>Takes no X value: the n-th average belongs to the n-th category.</summary>
        Public Sub AddAVGPoint(ByVal value As Single)
            AddAverage(value)
        End Sub

        Protected Overrides ReadOnly Property PointColors As Color()
            Get
                Return {Color.RoyalBlue}
            End Get
        End Property

        Protected Overrides ReadOnly Property AVGColors As Color()
            Get
                Return {Color.Red}
            End Get
        End Property

        Protected Overrides ReadOnly Property Legends As String()
            Get
                Return {BGLegend, BGAVGLegend}
            End Get
        End Property

        Protected Overrides ReadOnly Property Targets As Single()
            Get
                Return {FTarget, UTarget}
            End Get
        End Property

        Protected Overrides Sub DrawTargets(ByVal g As Graphics, ByVal plot As Rectangle, ByVal toY As Func(Of Single, Single))
            FillBand(g, plot, toY, FTarget, UTarget, TargetColor)
        End Sub
    End Class

End Namespace
