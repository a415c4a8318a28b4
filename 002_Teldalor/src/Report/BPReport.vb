Namespace Report
''' <summary>
''' The blood pressure report: the chart image, the readings, the profile and the statistics given by
''' BPPrintReport through SetDataSource and SetParameterValue.
''' </summary>
Public Class BPReport
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
End Namespace
