Namespace Global.ChartBox

    ''' <summary>
    ''' Temperature readings: the same single series, average line and target band as the glucose
    ''' chart; its callers set the Y axis top (YAixsMax) for the unit.
    ''' </summary>
    Public Class Thermo_ScatterAVGChart
        Inherits BG_ScatterAVGChart
    End Class

End Namespace
