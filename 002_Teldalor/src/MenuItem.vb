Public Class MenuItem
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

    ''' <summary>
    ''' The designer places Panel1 at (7, 5) at 140 x 30. Here it is stretched to cover the whole
    ''' control, so it receives every mouse event.
    ''' </summary>
    Private Sub MenuItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Panel1.Height = Me.Height
        Me.Panel1.Width = Me.Width

        Me.Panel1.Location = New Point(0, 0)

        Me.Panel1.BackgroundImage = Nothing

        Dim gg As Graphics
        ' The bitmap matches the control size. ARGB keeps unpainted pixels transparent, so only
        ' the label text shows.
        Dim gb As Bitmap = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        gg = Graphics.FromImage(gb)
        gg.Flush()

        Me.Invalidate()

        Dim f As Font = New Font("Arial", Cover(LabelStr), FontStyle.Regular)
        Dim s As Brush = New SolidBrush(Color.Navy)

        Dim m_Height As Single = gg.MeasureString(LabelStr, f).Height
        ' Centres the text vertically. Height \ 2 is integer division: with Height 38 and a text
        ' height of 14, the top is 19 - 7 = 12.
        m_Height = Me.Height \ 2 - m_Height / 2

        ' Text starts at x = 0, so long labels are clipped on the right rather than wrapped.
        gg.DrawString(LabelStr, f, s, 0, m_Height)

        Me.Panel1.BackgroundImage = gb

        Me.Panel1.Refresh()
        Me.Panel1.BringToFront()
    End Sub

    ''' <summary>
    ''' Hover look: a vertical white-to-steel-blue gradient in a rounded rectangle, with the label
    ''' drawn on top.
    ''' </summary>
    Sub DrawImage()
        Dim gg As Graphics
        Dim gb As Bitmap = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        gg = Graphics.FromImage(gb)
        gg.Flush()

        Dim curve As Single = 2.5F

        Me.Invalidate()
        Dim rect As Rectangle = New Rectangle(0.0!, 0.0!, Me.Width, Me.Height)

        Dim gp As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath

        ' Traces the outline clockwise from the top-left corner. Each corner is an arc of diameter
        ' curve * 2 = 5, so the gradient fill gets rounded corners.
        gp.AddArc(0.0!, 0.0!, curve * 2, curve * 2, 180, 90)
        gp.AddLine(curve * 2, 0, Me.Width - (curve * 2), 0)
        gp.AddArc(Me.Width - (curve * 2), 0.0!, curve * 2, curve * 2, 270, 90)
        gp.AddLine(Me.Width, curve * 2, Me.Width, Me.Height - (curve * 2))             'Right
        gp.AddArc(Me.Width - (curve * 2), Me.Height - (curve * 2), curve * 2, curve * 2, 0, 90)

        gp.AddLine(Me.Width - (curve * 2), Me.Height, curve * 2, Me.Height)        'Bottom
        gp.AddArc(0.0!, Me.Height - (curve * 2), curve * 2, curve * 2, 90, 90)

        gp.AddLine(0, Me.Height - (curve * 2), 0, curve * 2)    'Left
        Dim br As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.White, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        gg.FillPath(br, gp)

        Dim s As Brush = New SolidBrush(Color.Navy)

        Dim f As Font = New Font("Arial", Cover(LabelStr), FontStyle.Regular)

        Dim m_Height As Single = gg.MeasureString(LabelStr, f).Height
        m_Height = Me.Height \ 2 - m_Height / 2

        gg.DrawString(LabelStr, f, s, 0, m_Height)
        gg.Dispose() : br.Dispose() : s.Dispose() : f.Dispose() : gp.Dispose()

        If Me.Panel1.BackgroundImage IsNot Nothing Then Me.Panel1.BackgroundImage.Dispose()
        Me.Panel1.BackgroundImage = gb

        Me.Panel1.Refresh()

        Me.Panel1.BringToFront()
    End Sub
    ''' <summary>
    ''' Non-hover look, the same drawing as Load: label only, no gradient.
    ''' </summary>
    Sub ClearImage()
        If Panel1 Is Nothing Then
            Panel1 = New Panel
        End If

        If Me.Panel1.BackgroundImage IsNot Nothing Then Me.Panel1.BackgroundImage.Dispose()
        Me.Panel1.BackgroundImage = Nothing

        Dim gg As Graphics
        Dim gb As Bitmap = New Bitmap(Me.Width, Me.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        gg = Graphics.FromImage(gb)
        gg.Flush()

        Me.Invalidate()

        Dim f As Font = New Font("Arial", Cover(LabelStr), FontStyle.Regular)
        Dim s As Brush = New SolidBrush(Color.Navy)

        Dim m_Height As Single = gg.MeasureString(LabelStr, f).Height
        m_Height = Me.Height \ 2 - m_Height / 2

        gg.DrawString(LabelStr, f, s, 0, m_Height)
        gg.Dispose() : s.Dispose() : f.Dispose()

        Me.Panel1.BackgroundImage = gb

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
        ' The item shifts 1 pixel right and down while pressed, and MouseUp shifts it back. The
        ' two handlers must stay paired, or the item drifts a pixel per click.
        Me.Location = New Point(Me.Location.X + 1, Me.Location.Y + 1)
    End Sub
    Private Sub Item_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp
        Me.Location = New Point(Me.Location.X - 1, Me.Location.Y - 1)
    End Sub
    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        ' Panel numbers do not follow enum order. For example BPDataList (2) opens panel 5 and
        ' BGChar (4) opens panel 3. A type with no Case here does nothing on click, so a new enum
        ' member needs its own entry.
        Select Case WType
            Case MenuItemType.DownLoadData
                MainForm.OpenPanel(1)
            Case MenuItemType.BGDataList
                MainForm.OpenPanel(2)
            Case MenuItemType.BGChar
                MainForm.OpenPanel(3)
            Case MenuItemType.BGReport
                MainForm.OpenPanel(4)
            Case MenuItemType.BPDataList
                MainForm.OpenPanel(5)
            Case MenuItemType.BPChar
                MainForm.OpenPanel(6)
            Case MenuItemType.BPReport
                MainForm.OpenPanel(7)
            Case MenuItemType.SetMeter
                MainForm.OpenPanel(8)
            Case MenuItemType.SetSoftware
                MainForm.OpenPanel(9)
            Case MenuItemType.SetUserProfile
                MainForm.OpenPanel(10)
            Case MenuItemType.ThermoDataList
                MainForm.OpenPanel(11)
            Case MenuItemType.ThermoChart
                MainForm.OpenPanel(12)
            Case MenuItemType.ThermoReport
                MainForm.OpenPanel(13)
        End Select
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub Panel1_Paint_1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub MenuItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

    End Sub
    ''' <summary>
    ''' Maps the SLang setting to a font size in points; any unlisted value gives 10. The LabelStr
    ''' argument is not read.
    ''' </summary>
    Function Cover(ByVal LabelStr As String) As Integer
        Dim tempstring As Integer = 0
        Select Case My.Settings.SLang
            Case 9
                tempstring = 5
            Case 4, 5, 6, 8, 12
                tempstring = 7
            Case 13
                tempstring = 8
            Case 11
                tempstring = 9
            Case Else
                tempstring = 10
        End Select
        Return tempstring
    End Function

End Class
