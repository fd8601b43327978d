' Stand-in for the outside Dundas chart library: the chart control and its parts, drawn plainly with System.Drawing.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace WinControl

    Public Enum ChartColorPalette
        None
        Bright
        Grayscale
        Excel
        Light
        Pastel
        EarthTones
        SemiTransparent
        Berry
        Chocolate
        Fire
        SeaGreen
        BrightPastel
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartImageFormat
        Png
        Jpeg
        Bmp
    End Enum

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property AxisLabel As String = ""

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            Me.XValue = xValue
            Me.YValues = New Double() {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        ' The X value becomes the point's axis label; an empty Y value counts as 0.
        Public Function AddXY(ByVal xValue As Object, ByVal yValue As Object) As Integer
            Dim point As New DataPoint(0, 0)
            If Not xValue Is Nothing AndAlso Not IsDBNull(xValue) Then point.AxisLabel = xValue.ToString
            If IsNumeric(xValue) Then point.XValue = CDbl(xValue)
            If Not yValue Is Nothing AndAlso Not IsDBNull(yValue) Then point.YValues(0) = CDbl(yValue)
            Add(point)
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Public Property Name As String = ""
        ' A chart type name as the chart wizard lists them, e.g. Column, Line, Pie, StackedArea.
        Public Property ChartType As String = "Column"
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property BorderColor As Color = Color.Empty
        Public Property ShadowOffset As Integer = 0
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean = False
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class Legend
        Public Property Enabled As Boolean = True
    End Class

    Public Class Title
        Public Property Text As String = ""

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class BorderSkin
        Public Property PageColor As Color = Color.White
    End Class

    ''' <summary>
    ''' Draws its series plainly on the screen or into an image: a pie for the first pie or doughnut
    ''' series, otherwise columns, lines, areas or points over one category axis and one Y scale.
    ''' Bar and stacked types are drawn as columns; 3D, borders and shadows are kept, not drawn.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property Palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Public Property ChartData As String = ""
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Series As New List(Of WinControl.Series)
        Public ReadOnly Property Legends As New List(Of Legend)
        Public ReadOnly Property Titles As New List(Of Title)
        Private m_bInitializing As Boolean = False

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Size = New Size(300, 300)
            BackColor = Color.White
            Legends.Add(New Legend)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_bInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_bInitializing = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Not m_bInitializing Then Draw(e.Graphics, ClientSize.Width, ClientSize.Height)
        End Sub

        Public Sub SaveAsImage(ByVal imageFileName As String, ByVal format As ChartImageFormat)
            Using bmp As New Bitmap(Width, Height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Draw(g, Width, Height)
                End Using
                Select Case format
                    Case ChartImageFormat.Jpeg : bmp.Save(imageFileName, ImageFormat.Jpeg)
                    Case ChartImageFormat.Bmp : bmp.Save(imageFileName, ImageFormat.Bmp)
                    ' Any format other than Jpeg or Bmp is saved as PNG, and the enum here has
                    ' only these three, whereas Dundas's ChartImageFormat also offers formats such
                    ' as Gif, Tiff and Emf.
                    Case Else : bmp.Save(imageFileName, ImageFormat.Png)
                End Select
            End Using
        End Sub

        ' The palette picks where the fixed colour list starts.
        Private Function PaletteColor(ByVal index As Integer) As Color
            Dim colors() As Color = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.Firebrick, Color.MediumPurple, Color.Goldenrod, Color.Teal}
            ' In Dundas each palette is its own set of colours; in this stub every palette, None
            ' included, uses the same seven colours, only starting at a different one, so the
            ' Bright palette (1) colours series 0 Orange.
            Return colors((index + CInt(Palette)) Mod colors.Length)
        End Function

        Private Function Kind(ByVal s As WinControl.Series) As String
            Select Case LCase(s.ChartType)
                Case "pie", "doughnut" : Return "pie"
                Case "line", "spline", "stepline" : Return "line"
                Case "area", "splinearea", "stackedarea", "100%stackedarea" : Return "area"
                Case "point", "bubble" : Return "point"
                Case Else : Return "column"
            End Select
        End Function

        Private Sub Draw(ByVal g As Graphics, ByVal width As Integer, ByVal height As Integer)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(BackColor)
            Dim area As New Rectangle(8, 8, width - 16, height - 16)
            Using textBrush As New SolidBrush(ForeColor)
                For Each t As Title In Titles
                    g.DrawString(t.Text, Font, textBrush, area.X, area.Y)
                    area.Y += Font.Height + 4
                    area.Height -= Font.Height + 4
                Next

                ' A pie shows the first pie or doughnut series alone; the legend then names its points.
                Dim pie As WinControl.Series = Series.Find(Function(s) Kind(s) = "pie")
                Dim names As New List(Of String)
                If pie Is Nothing Then
                    For Each s As WinControl.Series In Series
                        names.Add(s.Name)
                    Next
                Else
                    For Each p As DataPoint In pie.Points
                        names.Add(p.AxisLabel)
                    Next
                End If
                If Legends.Count > 0 AndAlso Legends(0).Enabled AndAlso names.Count > 0 Then
                    Dim x As Integer = area.Right - area.Width \ 4
                    For i As Integer = 0 To names.Count - 1
                        Using br As New SolidBrush(PaletteColor(i))
                            g.FillRectangle(br, x, area.Y + i * (Font.Height + 2) + 2, 10, 10)
                        End Using
                        g.DrawString(names(i), Font, textBrush, x + 14, area.Y + i * (Font.Height + 2))
                    Next
                    area.Width -= area.Width \ 4 + 8
                End If

                If pie Is Nothing Then
                    DrawAxes(g, area, textBrush)
                Else
                    DrawPie(g, pie, area)
                End If
            End Using
        End Sub

        Private Sub DrawPie(ByVal g As Graphics, ByVal pie As WinControl.Series, ByVal area As Rectangle)
            Dim total As Double = 0
            For Each p As DataPoint In pie.Points
                If p.YValues(0) > 0 Then total += p.YValues(0)
            Next
            Dim size As Integer = Math.Min(area.Width, area.Height) - 8
            If size < 10 OrElse total = 0 Then Return
            Dim start As Single = -90
            For i As Integer = 0 To pie.Points.Count - 1
                If pie.Points(i).YValues(0) > 0 Then
                    Dim sweep As Single = CSng(pie.Points(i).YValues(0) / total * 360)
                    Using br As New SolidBrush(PaletteColor(i))
                        g.FillPie(br, area.X + (area.Width - size) \ 2, area.Y + (area.Height - size) \ 2, size, size, start, sweep)
                    End Using
                    start += sweep
                End If
            Next
        End Sub

        ' All series share one Y scale from the lowest value (or 0) to the highest (or 0); each point
        ' has a slot on the X axis, and the columns of a slot stand side by side.
        Private Sub DrawAxes(ByVal g As Graphics, ByVal area As Rectangle, ByVal textBrush As Brush)
            Dim min, max As Double
            Dim labels As WinControl.Series = Nothing
            For Each s As WinControl.Series In Series
                If labels Is Nothing OrElse s.Points.Count > labels.Points.Count Then labels = s
                For Each p As DataPoint In s.Points
                    min = Math.Min(min, p.YValues(0))
                    max = Math.Max(max, p.YValues(0))
                Next
            Next
            If max = min Then max = min + 1
            Dim labelWidth As Integer = CInt(Math.Max(g.MeasureString(min.ToString("#,##0.##"), Font).Width, g.MeasureString(max.ToString("#,##0.##"), Font).Width)) + 6
            Dim plot As New Rectangle(area.X + labelWidth, area.Y + 4, area.Width - labelWidth, area.Height - Font.Height - 10)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            g.DrawString(max.ToString("#,##0.##"), Font, textBrush, area.X, plot.Y - Font.Height \ 2)
            g.DrawString(min.ToString("#,##0.##"), Font, textBrush, area.X, plot.Bottom - Font.Height \ 2)
            g.DrawLine(Pens.Black, plot.X, plot.Y, plot.X, plot.Bottom)
            g.DrawLine(Pens.Black, plot.X, plot.Bottom, plot.Right, plot.Bottom)
            If labels Is Nothing OrElse labels.Points.Count = 0 Then Return

            Dim slot As Single = CSng(plot.Width / labels.Points.Count)
            For i As Integer = 0 To labels.Points.Count - 1
                g.DrawString(labels.Points(i).AxisLabel, Font, textBrush, New RectangleF(plot.X + i * slot, plot.Bottom + 3, slot, Font.Height + 2), New StringFormat With {.Alignment = StringAlignment.Center})
            Next
            Dim columns As Integer = Series.FindAll(Function(s) Kind(s) = "column").Count
            Dim column As Integer = 0
            Dim baseY As Single = CSng(plot.Bottom - (0 - min) / (max - min) * plot.Height)
            For i As Integer = 0 To Series.Count - 1
                Dim s As WinControl.Series = Series(i)
                Dim pts As New List(Of PointF)
                For j As Integer = 0 To s.Points.Count - 1
                    pts.Add(New PointF(plot.X + (j + 0.5F) * slot, CSng(plot.Bottom - (s.Points(j).YValues(0) - min) / (max - min) * plot.Height)))
                Next
                If pts.Count = 0 Then Continue For
                Using br As New SolidBrush(PaletteColor(i)), pen As New Pen(PaletteColor(i), 2)
                    Select Case Kind(s)
                        Case "line"
                            If pts.Count > 1 Then g.DrawLines(pen, pts.ToArray) Else g.FillEllipse(br, pts(0).X - 3, pts(0).Y - 3, 6, 6)
                        Case "area"
                            pts.Add(New PointF(pts(pts.Count - 1).X, baseY))
                            pts.Add(New PointF(pts(0).X, baseY))
                            g.FillPolygon(br, pts.ToArray)
                        Case "point"
                            For Each p As PointF In pts
                                g.FillEllipse(br, p.X - 4, p.Y - 4, 8, 8)
                            Next
                        Case Else
                            Dim w As Single = slot * 0.8F / columns
                            For Each p As PointF In pts
                                g.FillRectangle(br, p.X - slot * 0.4F + column * w, Math.Min(p.Y, baseY), w, Math.Abs(baseY - p.Y))
                            Next
                            column += 1
                    End Select
                End Using
            Next
        End Sub

    End Class

End Namespace
