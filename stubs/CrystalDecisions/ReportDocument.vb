' Stands in for the report engine's CrystalDecisions.CrystalReports.Engine (ReportDocument and the
' ReportClass base of generated reports), which cannot be had off Windows. It keeps what the
' program gives a report: the data set and the parameter values by name, for the viewer to show.
Imports System.ComponentModel

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private _dataSource As DataSet
        Private ReadOnly _parameters As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _parameterOrder As New List(Of String)

        Public Overridable Sub SetDataSource(ByVal dataSet As DataSet)
            _dataSource = dataSet
        End Sub

        Public Overridable Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            If Not _parameters.ContainsKey(name) Then _parameterOrder.Add(name)
            _parameters(name) = val
        End Sub

        ''' <summary>The data set given by SetDataSource (Nothing until then).</summary>
        Public ReadOnly Property DataSource() As DataSet
            Get
                Return _dataSource
            End Get
        End Property

        ''' <summary>The parameter names in the order they were first set.</summary>
        Public ReadOnly Property ParameterNames() As IList(Of String)
            Get
                Return _parameterOrder.AsReadOnly()
            End Get
        End Property

        ''' <summary>The value last set for a parameter; Nothing if it was never set.</summary>
        Public Function GetParameterValue(ByVal name As String) As Object
            Dim v As Object = Nothing
            _parameters.TryGetValue(name, v)
            Return v
        End Function
    End Class

    ''' <summary>Base class of the program's report classes (BGReport, BPReport, ThermoReport).</summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
