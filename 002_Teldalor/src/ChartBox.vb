Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Namespace Global.ChartBox

    ''' <summary>
    ''' What the glucose, blood-pressure and temperature charts share. Readings come in as points in
    ''' categories along the X axis (a date, an hour, a weekday or a slot); a point with the X value
    ''' of the previous one joins its category, any other X value opens the next one. The averages
    ''' come in one per category in the same order. The chart is drawn with GDI+ onto a picture of
    ''' the control's size, which the control shows and saveGraph hands out as PNG bytes.
    ''' </summary>
    Public MustInherit Class ScatterAVGChart
        Inherits UserControl

        ''' <summary>One reading: its category on the X axis, its own name (date and time) and its values.</summary>
        Public Class ChartPoint
            Public ReadOnly XValue As String
            Public ReadOnly XLabel As String
            Public ReadOnly Values As Single()
            Friend ReadOnly Category As Integer

            Friend Sub New(ByVal xValue As String, ByVal xLabel As String, ByVal category As Integer, ByVal values As Single())
                Me.XValue = xValue
                Me.XLabel = xLabel
                Me.Category = category
                Me.Values = values
            End Sub
        End Class

        Private ReadOnly categoryNames As New List(Of String)
        Private ReadOnly pointList As New List(Of ChartPoint)
        Private ReadOnly avgList As New List(Of Single())
        Private ReadOnly baseTop As Single
        Private sheet As Bitmap
        Private sheetHasData As Boolean
        Private ReadOnly drawnPoints As New List(Of KeyValuePair(Of PointF, String))
        Private ReadOnly pointTip As New ToolTip()

        Public Property XLabel As String = ""
        Public Property YLabel As String = ""
        Public Property PicColor As Color = Color.White
        Public Property ChartColor As Color = Color.White
        ''' <summary>The step between the labels of the Y axis.</summary>
        Public Property YUnitLabel As Single = 20
        ''' <summary>The chart's own top of the Y axis (in the base unit) is divided by this, e.g. 18 for mmol/L or 7.5 for kPa.</summary>
        Public Property MaxyDivInteger As Single = 1
        ''' <summary>A fixed top of the Y axis; 0 takes the chart's own top. Higher readings still raise it.</summary>
        Public Property YAixsMax As Single = 0
        Public Property Yscale_Min As Single = 0
        ''' <summary>Radius of the reading points; PointSize2 that of the average points.</summary>
        Public Property PointSize As Integer = 2
        Public Property PointSize2 As Integer = 3
        Public Property ShowLegend As Boolean = False
        Public Property ShowTitle As Boolean = False
        Public Property Title As String = ""
        Public Property TitleHeight As Integer = 24
        Public Property TitleBackColor As Color = Color.Black
        Public Property TitleFontColor As Color = Color.White
        Public Property TitleFontSize As Single = 12

        Protected Sub New(ByVal baseTop As Single)
            Me.baseTop = baseTop
            Me.DoubleBuffered = True
            Me.Size = New Size(635, 295)
        End Sub

        ''' <summary>The readings in the order added, filler points (value 0, no name) included.</summary>
        Public ReadOnly Property Points As ReadOnlyCollection(Of ChartPoint)
            Get
                Return pointList.AsReadOnly()
            End Get
        End Property

        ''' <summary>The averages in the order added; the n-th belongs to the n-th category.</summary>
        Public ReadOnly Property AVGPoints As ReadOnlyCollection(Of Single())
            Get
                Return avgList.AsReadOnly()
            End Get
        End Property

        ''' <summary>Colours of the reading series, then of the average series.</summary>
        Protected MustOverride ReadOnly Property PointColors As Color()
        Protected MustOverride ReadOnly Property AVGColors As Color()
        ''' <summary>Legend texts of the reading series, then of the average series.</summary>
        Protected MustOverride ReadOnly Property Legends As String()
        ''' <summary>The target values, each drawn as a line.</summary>
        Protected MustOverride ReadOnly Property Targets As Single()
        ''' <summary>Shades the target bands of the plot area.</summary>
        Protected MustOverride Sub DrawTargets(ByVal g As Graphics, ByVal plot As Rectangle, ByVal toY As Func(Of Single, Single))

        Protected Sub AddValues(ByVal xValue As String, ByVal xLabel As String, ByVal ParamArray values As Single())
            If categoryNames.Count = 0 OrElse categoryNames(categoryNames.Count - 1) <> xValue Then categoryNames.Add(xValue)
            pointList.Add(New ChartPoint(xValue, xLabel, categoryNames.Count - 1, values))
        End Sub

        Protected Sub AddAverage(ByVal ParamArray values As Single())
            avgList.Add(values)
        End Sub

        Public Sub clearData()
            categoryNames.Clear()
            pointList.Clear()
            avgList.Clear()
        End Sub

        ''' <summary>Draws the empty sheet (background, axes and labels) with the settings in place now.</summary>
        Public Sub initializeGraphSheet()
            Redraw(False)
        End Sub

        ''' <summary>Draws the whole chart: sheet, targets, readings, averages, title and legend.</summary>
        Public Sub DrawGraph()
            Redraw(True)
        End Sub

        ''' <summary>The picture drawn last, as PNG bytes.</summary>
        Public Function saveGraph() As Byte()
            If sheet Is Nothing Then DrawGraph()
            Using ms As New MemoryStream()
                sheet.Save(ms, ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function

        Protected Sub FillBand(ByVal g As Graphics, ByVal plot As Rectangle, ByVal toY As Func(Of Single, Single), ByVal low As Single, ByVal high As Single, ByVal c As Color)
            If high <= low Then Return
            Dim top As Single = toY(high)
            Using b As New SolidBrush(c)
                g.FillRectangle(b, plot.Left, top, plot.Width, toY(low) - top)
            End Using
        End Sub

        Private Sub Redraw(ByVal withData As Boolean)
            Dim w As Integer = Math.Max(Me.Width, 1)
            Dim h As Integer = Math.Max(Me.Height, 1)
            Dim pic As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(pic)
                Render(g, w, h, withData)
            End Using
            If sheet IsNot Nothing Then sheet.Dispose()
            sheet = pic
            sheetHasData = withData
            Invalidate()
        End Sub

        Private Function YStep(ByVal low As Single, ByVal high As Single) As Single
            If YUnitLabel > 0 Then Return YUnitLabel
            Return Math.Max((high - low) / 5, 0.1F)
        End Function

        ''' <summary>The top of the Y axis: YAixsMax, else the chart's own top in this unit; raised in whole steps to the highest value drawn.</summary>
        Private Function AxisTop(ByVal withData As Boolean) As Single
            Dim low As Single = Yscale_Min
            Dim top As Single = YAixsMax
            If top <= 0 Then
                top = baseTop / If(MaxyDivInteger > 0, MaxyDivInteger, 1)
                top = low + CSng(Math.Ceiling((top - low) / YStep(low, top) - 0.0001)) * YStep(low, top)
            End If
            Dim highest As Single = Single.MinValue
            If withData Then
                For Each p As ChartPoint In pointList
                    For Each v As Single In p.Values
                        highest = Math.Max(highest, v)
                    Next
                Next
                For Each a As Single() In avgList
                    For Each v As Single In a
                        highest = Math.Max(highest, v)
                    Next
                Next
                For Each v As Single In Targets
                    highest = Math.Max(highest, v)
                Next
            End If
            If highest > top Then top = low + CSng(Math.Ceiling((highest - low) / YStep(low, highest))) * YStep(low, highest)
            If top <= low Then top = low + YStep(low, low + 1)
            Return top
        End Function

        Private Sub Render(ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal withData As Boolean)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(PicColor)
            drawnPoints.Clear()
            Dim f As Font = Me.Font
            Dim centre As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Dim top As Integer = 10
            If ShowTitle Then
                Using b As New SolidBrush(TitleBackColor), tf As New Font(f.FontFamily, TitleFontSize, FontStyle.Bold), tb As New SolidBrush(TitleFontColor)
                    g.FillRectangle(b, 0, 0, w, TitleHeight)
                    g.DrawString(Title, tf, tb, New RectangleF(0, 0, w, TitleHeight), centre)
                End Using
                top += TitleHeight
            End If

            Dim low As Single = Yscale_Min
            Dim high As Single = AxisTop(withData)
            Dim stepV As Single = YStep(low, high)
            Dim steps As Integer = CInt(Math.Floor((high - low) / stepV + 0.0001))
            Dim every As Integer = Math.Max(1, CInt(Math.Ceiling(steps / 20.0)))
            Dim yFormat As String = If(stepV = Math.Floor(stepV), "0", "0.0")
            Dim labelW As Single = Math.Max(g.MeasureString(high.ToString(yFormat), f).Width, g.MeasureString(low.ToString(yFormat), f).Width)

            Dim lineH As Integer = f.Height
            Dim legendH As Integer = If(ShowLegend, lineH + 10, 0)
            Dim left As Integer = 8 + lineH + CInt(labelW) + 6
            Dim plot As New Rectangle(left, top, w - left - 16, h - top - legendH - 2 * lineH - 16)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim toY As Func(Of Single, Single) = Function(v As Single) plot.Bottom - (v - low) / (high - low) * plot.Height

            Using b As New SolidBrush(ChartColor)
                g.FillRectangle(b, plot)
            End Using
            g.SetClip(plot)
            If withData Then
                DrawTargets(g, plot, toY)
                Using dash As New Pen(Color.DimGray, 1) With {.DashStyle = DashStyle.Dash}
                    For Each t As Single In Targets
                        If t > low Then g.DrawLine(dash, plot.Left, toY(t), plot.Right, toY(t))
                    Next
                End Using
            End If
            g.ResetClip()

            ' Y axis: grid lines and labels every step, the axis title turned upright on the left.
            Using grid As New Pen(Color.Gainsboro), tb As New SolidBrush(Me.ForeColor)
                Dim right As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                For k As Integer = 0 To steps Step every
                    Dim v As Single = low + k * stepV
                    Dim y As Single = toY(v)
                    If k > 0 Then g.DrawLine(grid, plot.Left + 1, y, plot.Right, y)
                    g.DrawString(v.ToString(yFormat), f, tb, New RectangleF(0, y - lineH, left - 4, 2 * lineH), right)
                Next
                Dim state As GraphicsState = g.Save()
                g.TranslateTransform(4 + lineH / 2.0F, plot.Top + plot.Height / 2.0F)
                g.RotateTransform(-90)
                g.DrawString(YLabel, f, tb, New RectangleF(-plot.Height / 2.0F, -lineH / 2.0F, plot.Height, lineH), centre)
                g.Restore(state)
                g.DrawString(XLabel, f, tb, New RectangleF(plot.Left, plot.Bottom + lineH + 6, plot.Width, lineH + 4), centre)

                ' X axis: one label per category, every n-th when they would overlap.
                Dim n As Integer = categoryNames.Count
                If withData AndAlso n > 0 Then
                    Dim slotW As Single = plot.Width / CSng(n)
                    Dim widest As Single = 0
                    For Each c As String In categoryNames
                        widest = Math.Max(widest, g.MeasureString(c, f).Width)
                    Next
                    Dim skip As Integer = Math.Max(1, CInt(Math.Ceiling((widest + 6) / slotW)))
                    For i As Integer = 0 To n - 1 Step skip
                        Dim x As Single = plot.Left + (i + 0.5F) * slotW
                        g.DrawLine(Pens.Gray, x, plot.Bottom, x, plot.Bottom + 4)
                        g.DrawString(categoryNames(i), f, tb, New RectangleF(x - skip * slotW / 2, plot.Bottom + 4, skip * slotW, lineH + 2), centre)
                    Next
                    DrawSeries(g, plot, toY, slotW, low)
                End If
            End Using
            g.DrawRectangle(Pens.Gray, plot)
            If ShowLegend Then DrawLegend(g, f, New Rectangle(0, h - legendH, w, legendH))
        End Sub

        ''' <summary>The averages as a line through the categories (fillers of 0 left out), then the readings as dots.</summary>
        Private Sub DrawSeries(ByVal g As Graphics, ByVal plot As Rectangle, ByVal toY As Func(Of Single, Single), ByVal slotW As Single, ByVal low As Single)
            Dim n As Integer = Math.Min(avgList.Count, categoryNames.Count)
            For s As Integer = 0 To AVGColors.Length - 1
                Dim line As New List(Of PointF)
                For i As Integer = 0 To n - 1
                    If avgList(i).Length > s AndAlso avgList(i)(s) <> 0 Then line.Add(New PointF(plot.Left + (i + 0.5F) * slotW, toY(avgList(i)(s))))
                Next
                Using p As New Pen(AVGColors(s), 2), b As New SolidBrush(AVGColors(s))
                    If line.Count > 1 Then g.DrawLines(p, line.ToArray())
                    For Each pt As PointF In line
                        g.FillRectangle(b, pt.X - PointSize2, pt.Y - PointSize2, 2 * PointSize2, 2 * PointSize2)
                    Next
                End Using
            Next
            For Each pt As ChartPoint In pointList
                If pt.XLabel = "" AndAlso Array.TrueForAll(pt.Values, Function(v) v = 0) Then Continue For
                Dim x As Single = plot.Left + (pt.Category + 0.5F) * slotW
                For s As Integer = 0 To Math.Min(pt.Values.Length, PointColors.Length) - 1
                    If pt.Values(s) < low Then Continue For
                    Dim y As Single = toY(pt.Values(s))
                    Using b As New SolidBrush(PointColors(s))
                        g.FillEllipse(b, x - PointSize, y - PointSize, 2 * PointSize + 1, 2 * PointSize + 1)
                    End Using
                    drawnPoints.Add(New KeyValuePair(Of PointF, String)(New PointF(x, y), pt.XLabel & "  " & pt.Values(s).ToString()))
                Next
            Next
        End Sub

        Private Sub DrawLegend(ByVal g As Graphics, ByVal f As Font, ByVal area As Rectangle)
            Dim texts As String() = Legends
            Dim colors As New List(Of Color)(PointColors)
            colors.AddRange(AVGColors)
            Dim total As Single = 0
            For Each t As String In texts
                If t <> "" Then total += 24 + g.MeasureString(t, f).Width + 12
            Next
            Dim x As Single = Math.Max(4, (area.Width - total) / 2)
            Dim y As Single = area.Top + area.Height / 2.0F
            For i As Integer = 0 To Math.Min(texts.Length, colors.Count) - 1
                If texts(i) = "" Then Continue For
                Using b As New SolidBrush(colors(i)), p As New Pen(colors(i), 2), tb As New SolidBrush(Me.ForeColor)
                    If i < PointColors.Length Then
                        g.FillEllipse(b, x + 8, y - 4, 8, 8)
                    Else
                        g.DrawLine(p, x, y, x + 20, y)
                    End If
                    g.DrawString(texts(i), f, tb, x + 24, y - f.Height / 2.0F)
                End Using
                x += 24 + g.MeasureString(texts(i), f).Width + 12
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If sheet Is Nothing Then Redraw(False)
            e.Graphics.DrawImageUnscaled(sheet, 0, 0)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If sheet IsNot Nothing Then Redraw(sheetHasData)
        End Sub

        ''' <summary>Names the reading under the mouse: its date and time and its value.</summary>
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim text As String = ""
            For Each p As KeyValuePair(Of PointF, String) In drawnPoints
                If Math.Abs(p.Key.X - e.X) <= PointSize + 2 AndAlso Math.Abs(p.Key.Y - e.Y) <= PointSize + 2 Then text = p.Value
            Next
            If pointTip.GetToolTip(Me) <> text Then pointTip.SetToolTip(Me, text)
        End Sub

    End Class

End Namespace
