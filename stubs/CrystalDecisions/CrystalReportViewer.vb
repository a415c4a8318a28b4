' Stands in for the report engine's viewer control CrystalDecisions.Windows.Forms.CrystalReportViewer,
' which cannot be had off Windows. It shows what the report was given: the chart image of the data
' set as a picture, then the parameters by name and the rows of the other tables as plain text.
Imports System.IO
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly _picture As New PictureBox()
        Private ReadOnly _text As New TextBox()
        Private _reportSource As Object
        Private _activeViewIndex As Integer = -1

        Public Sub New()
            _text.Multiline = True
            _text.ReadOnly = True
            _text.ScrollBars = ScrollBars.Both
            _text.WordWrap = False
            _text.TabStop = False
            _text.BackColor = Color.White
            _text.Font = New Font(FontFamily.GenericMonospace, 9)
            _text.Dock = DockStyle.Fill
            _picture.Dock = DockStyle.Top
            _picture.SizeMode = PictureBoxSizeMode.Zoom
            _picture.Visible = False
            Controls.Add(_text)
            Controls.Add(_picture)
        End Sub

        Public Property ActiveViewIndex() As Integer
            Get
                Return _activeViewIndex
            End Get
            Set(ByVal value As Integer)
                ' The value is only stored here and changes nothing shown, unlike the real viewer,
                ' where it selects which view of the report is displayed.
                _activeViewIndex = value
            End Set
        End Property

        Public Property ReportSource() As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                ShowReport()
            End Set
        End Property

        Private Sub ShowReport()
            _picture.Image = Nothing
            _picture.Visible = False
            Dim report As ReportDocument = TryCast(_reportSource, ReportDocument)
            If report Is Nothing Then
                ' A source that is not a ReportDocument, such as a report file path, is shown only
                ' as its text here, whereas the real viewer loads and renders that report.
                _text.Text = If(_reportSource Is Nothing, "", _reportSource.ToString())
                Return
            End If
            Dim sb As New StringBuilder()
            For Each name As String In report.ParameterNames
                sb.AppendLine(name.PadRight(16) & " " & FormatValue(report.GetParameterValue(name)))
            Next
            If report.DataSource IsNot Nothing Then
                For Each table As DataTable In report.DataSource.Tables
                    Dim textCols As New List(Of DataColumn)
                    For Each col As DataColumn In table.Columns
                        If col.DataType Is GetType(Byte()) Then
                            For Each row As DataRow In table.Rows
                                If Not IsDBNull(row(col)) Then ShowImage(DirectCast(row(col), Byte()))
                            Next
                        Else
                            textCols.Add(col)
                        End If
                    Next
                    If textCols.Count = 0 Then Continue For
                    sb.AppendLine().AppendLine(table.TableName & " (" & table.Rows.Count & ")")
                    sb.AppendLine(String.Join(" ", textCols.Select(Function(c) c.ColumnName.PadRight(12)).ToArray()))
                    For Each row As DataRow In table.Rows
                        sb.AppendLine(String.Join(" ", textCols.Select(Function(c) FormatValue(row(c)).PadRight(12)).ToArray()))
                    Next
                Next
            End If
            _text.Text = sb.ToString()
        End Sub

        Private Sub ShowImage(ByVal bytes As Byte())
            Try
                Dim img As Image = Image.FromStream(New MemoryStream(bytes))
                _picture.Image = img
                _picture.Height = Math.Min(img.Height, 320)
                _picture.Visible = True
            Catch ex As ArgumentException
                ' Not a picture: the row is left out.
            End Try
        End Sub

        ''' <summary>A date without time shows as a date, a time on the empty date as a time.</summary>
        Private Shared Function FormatValue(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is DateTime Then
                Dim d As DateTime = DirectCast(v, DateTime)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("d")
                If d.Year <= 1900 Then Return d.ToString("t")
                Return d.ToString("g")
            End If
            Return Convert.ToString(v)
        End Function
    End Class

End Namespace
