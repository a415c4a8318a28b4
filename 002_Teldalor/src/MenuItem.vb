''' <summary>
''' A clickable menu entry that draws LabelStr onto a bitmap and uses it as the background of
''' Panel1, which is resized to fill the control. Hovering calls DrawImage, which draws the label
''' over a rounded gradient, and leaving calls ClearImage, which draws the label over a transparent
''' background. A mouse down shifts the control by one pixel and the matching mouse up shifts it
''' back, which gives a pressed effect. A click opens the MainForm panel chosen by MenuItem.
''' LabelStr must be set before the control loads, because Load renders it.
''' </summary>
Public Class MenuItem
    ''' <summary>
    ''' Backing field for the MenuItem property. The click handler reads it to decide which panel to
    ''' open.
    ''' </summary>
    Private WType As MenuItemType

    Public Enum MenuItemType
        DownLoadData = 0
        BGDataList = 1
        BPDataList = 2
        ThermoDataList = 3
        BGChar = 4
        BPChar = 5
        ThermoChart = 6
        BGReport = 7
        BPReport = 8
        ThermoReport = 9
        SetUserProfile = 10
        SetMeter = 11
        SetSoftware = 12
    End Enum

    ''' <summary>
    ''' The text drawn on the entry. It is read each time the entry is redrawn, so a change appears
    ''' at the next hover or leave.
    ''' </summary>
    Public LabelStr As String

    <System.ComponentModel.Category("資料"), _
      System.ComponentModel.DefaultValue("MenuItemType.BGDataList")> _
    Public Property MenuItem() As MenuItemType
        Get
            Return WType
        End Get
        Set(ByVal Value As MenuItemType)
            WType = Value
        End Set
    End Property

    Private Sub MenuItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Panel1 covers the whole control, so it receives all the mouse events the handlers below
        ' rely on.
        Me.Panel1.Height = Me.Height
        Me.Panel1.Width = Me.Width

        Me.Panel1.Location = New Point(0, 0)

        Me.Panel1.BackgroundImage = Nothing

        Dim g As Graphics
        ' The bitmap has the control's current size, so a resize is only reflected on the next
        ' redraw.
        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp)
        g.Flush()

        Me.Invalidate()

        Dim f As Font = New Font("Arial", LabelFontSize(LabelStr), FontStyle.Regular)
        Dim s As Brush = New SolidBrush(Color.Navy)

        Dim m_Height As Single = g.MeasureString(LabelStr, f).Height
        ' Centres the text vertically. With a height of 30 and a text height of 16, the text is
        ' drawn at 15 − 8 = 7.
        m_Height = Me.Height \ 2 - m_Height / 2

        g.DrawString(LabelStr, f, s, 0, m_Height)

        Me.Panel1.BackgroundImage = bmp

        Me.Panel1.Refresh()
        Me.Panel1.BringToFront()
    End Sub

    ''' <summary>
    ''' Hover state. It fills a rounded rectangle from white at the top to steel blue at the bottom
    ''' and draws the label over it.
    ''' </summary>
    Sub DrawImage()
        Dim g As Graphics
        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp)
        g.Flush()

        ' Corner radius. Each corner arc is drawn in a 5 × 5 box.
        Dim curve As Single = 2.5F

        Me.Invalidate()
        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)

        Dim gp As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath

        ' The path runs clockwise from the top-left corner and closes through the left edge. Each
        ' arc's start angle continues where the previous edge ended.
        gp.AddArc(0.0!, 0.0!, curve * 2, curve * 2, 180, 90)
        gp.AddLine(curve * 2, 0, Me.Width - (curve * 2), 0)
        gp.AddArc(Me.Width - (curve * 2), 0.0!, curve * 2, curve * 2, 270, 90)
        gp.AddLine(Me.Width, curve * 2, Me.Width, Me.Height - (curve * 2))             'Right
        gp.AddArc(Me.Width - (curve * 2), Me.Height - (curve * 2), curve * 2, curve * 2, 0, 90)

        gp.AddLine(Me.Width - (curve * 2), Me.Height, curve * 2, Me.Height)        'Bottom
        gp.AddArc(0.0!, Me.Height - (curve * 2), curve * 2, curve * 2, 90, 90)

        gp.AddLine(0, Me.Height - (curve * 2), 0, curve * 2)    'Left
        Dim br As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.White, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        g.FillPath(br, gp)

        Dim s As Brush = New SolidBrush(Color.Navy)

        Dim f As Font = New Font("Arial", LabelFontSize(LabelStr), FontStyle.Regular)

        Dim m_Height As Single = g.MeasureString(LabelStr, f).Height
        m_Height = Me.Height \ 2 - m_Height / 2

        g.DrawString(LabelStr, f, s, 0, m_Height)
        g.Dispose() : br.Dispose() : s.Dispose() : f.Dispose() : gp.Dispose()

        ' Each hover creates a new bitmap, so the old one is released before it is replaced.
        If Me.Panel1.BackgroundImage IsNot Nothing Then Me.Panel1.BackgroundImage.Dispose()
        Me.Panel1.BackgroundImage = bmp

        Me.Panel1.Refresh()

        Me.Panel1.BringToFront()
    End Sub
    ''' <summary>
    ''' Resting state. It draws the label over a transparent bitmap and recreates Panel1 first if it
    ''' is missing.
    ''' </summary>
    Sub ClearImage()
        If Panel1 Is Nothing Then
            Panel1 = New Panel
        End If

        If Me.Panel1.BackgroundImage IsNot Nothing Then Me.Panel1.BackgroundImage.Dispose()
        Me.Panel1.BackgroundImage = Nothing

        Dim g As Graphics
        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(bmp)
        g.Flush()

        Me.Invalidate()

        Dim f As Font = New Font("Arial", LabelFontSize(LabelStr), FontStyle.Regular)
        Dim s As Brush = New SolidBrush(Color.Navy)

        Dim m_Height As Single = g.MeasureString(LabelStr, f).Height
        m_Height = Me.Height \ 2 - m_Height / 2

        g.DrawString(LabelStr, f, s, 0, m_Height)
        g.Dispose() : s.Dispose() : f.Dispose()

        Me.Panel1.BackgroundImage = bmp

        Me.Panel1.Refresh()
        Me.Panel1.BringToFront()

    End Sub

    Private Sub Item_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.MouseEnter
        Me.DrawImage()
    End Sub
    Private Sub Item_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.MouseLeave
        Me.ClearImage()
    End Sub
    Private Sub Item_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ' Paired with the MouseUp handler. A full click leaves the control back at its original
        ' position.
        Me.Location = New Point(Me.Location.X + 1, Me.Location.Y + 1)
    End Sub
    Private Sub Item_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp
        Me.Location = New Point(Me.Location.X - 1, Me.Location.Y - 1)
    End Sub
    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        ' Panels do not follow enum order. For example BPDataList (2) opens FormPanel.BPDataList (5)
        ' and BGChar (4) opens FormPanel.BGChartScatter (3). A type with no Case here does nothing
        ' on click, so a new enum member needs its own entry.
        Select Case WType
            Case MenuItemType.DownLoadData
                MainForm.OpenPanel(MainForm.FormPanel.DownLoadData)
            Case MenuItemType.BGDataList
                MainForm.OpenPanel(MainForm.FormPanel.BGDataList)
            Case MenuItemType.BGChar
                MainForm.OpenPanel(MainForm.FormPanel.BGChartScatter)
            Case MenuItemType.BGReport
                MainForm.OpenPanel(MainForm.FormPanel.BGPrintReport)
            Case MenuItemType.BPDataList
                MainForm.OpenPanel(MainForm.FormPanel.BPDataList)
            Case MenuItemType.BPChar
                MainForm.OpenPanel(MainForm.FormPanel.BPChartScatter)
            Case MenuItemType.BPReport
                MainForm.OpenPanel(MainForm.FormPanel.BPPrintReport)
            Case MenuItemType.SetMeter
                MainForm.OpenPanel(MainForm.FormPanel.MeterSet)
            Case MenuItemType.SetSoftware
                MainForm.OpenPanel(MainForm.FormPanel.SoftwareSet)
            Case MenuItemType.SetUserProfile
                MainForm.OpenPanel(MainForm.FormPanel.UserProfile)
            Case MenuItemType.ThermoDataList
                MainForm.OpenPanel(MainForm.FormPanel.ThermoDataList)
            Case MenuItemType.ThermoChart
                MainForm.OpenPanel(MainForm.FormPanel.ThermoChartScatter)
            Case MenuItemType.ThermoReport
                MainForm.OpenPanel(MainForm.FormPanel.ThermoPrintReport)
        End Select
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub Panel1_Paint_1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub MenuItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

    End Sub
    ''' <summary>
    ''' The size depends only on the language setting. For example, SLang 6 gives 7 points and any
    ''' unlisted value gives 10. All three drawing methods measure and centre the text with this
    ''' size.
    ''' </summary>
    Function LabelFontSize(ByVal LabelStr As String) As Integer
        Dim fontSize As Integer = 0
        Select Case My.Settings.SLang
            Case 9
                fontSize = 5
            Case 4, 5, 6, 8, 12
                fontSize = 7
            Case 13
                fontSize = 8
            Case 11
                fontSize = 9
            Case Else
                fontSize = 10
        End Select
        Return fontSize
    End Function

End Class
