''' <summary>
''' Form to view a crystal report.
''' </summary>
Public Class ReportViewForm
    Private ReportObject As Object

    Public Sub New(ByVal Rep As Object)
        InitializeComponent()
        ' Rep is handed to the viewer unchanged, and nothing here checks its type.
        Me.CrystalReportViewer1.ReportSource = Rep
    End Sub

    Private Sub ReportViewForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Title comes from the main form's resource manager.
        Me.Text = MainForm.rm.GetString("FormTitle")
    End Sub
End Class
