''' <summary>
''' Code-behind for a designer-built form that only initializes its components.
''' </summary>
Public Class BGExport
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
