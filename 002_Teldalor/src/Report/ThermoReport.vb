Namespace Report
''' <summary>
''' The temperature report: the chart image, the readings, the profile and the statistics given by
''' ThermoPrintReport through SetDataSource and SetParameterValue.
''' </summary>
Public Class ThermoReport
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
End Namespace
