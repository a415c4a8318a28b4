Namespace Report
''' <summary>
''' The glucose report: the chart image, the readings, the profile and the statistics given by
''' BGPrintReport through SetDataSource and SetParameterValue.
''' </summary>
Public Class BGReport
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
End Namespace
