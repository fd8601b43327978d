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
    ''' Draws its series on the screen or into an image: a pie for the first pie or doughnut series,
    ''' otherwise columns, lines, areas or points over one category axis, coloured by the palette.
    ''' Bar and stacked types are drawn as plain columns.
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
                    Case Else : bmp.Save(imageFileName, ImageFormat.Png)
                End Select
            End Using
        End Sub

        Friend Function PaletteColor(ByVal index As Integer) As Color
            Dim colors() As Color
            Select Case Palette
                Case ChartColorPalette.None : colors = New Color() {Color.SteelBlue}
                Case ChartColorPalette.Bright : colors = New Color() {Color.Green, Color.Blue, Color.Purple, Color.Lime, Color.Fuchsia, Color.Teal, Color.Yellow, Color.Gray, Color.Aqua, Color.Navy, Color.Maroon, Color.Red}
                Case ChartColorPalette.Grayscale : colors = New Color() {Color.FromArgb(200, 200, 200), Color.FromArgb(96, 96, 96), Color.FromArgb(160, 160, 160), Color.FromArgb(64, 64, 64), Color.FromArgb(128, 128, 128), Color.FromArgb(32, 32, 32)}
                Case ChartColorPalette.Excel : colors = New Color() {Color.FromArgb(153, 153, 255), Color.FromArgb(153, 51, 102), Color.FromArgb(255, 255, 204), Color.FromArgb(204, 255, 255), Color.FromArgb(102, 0, 102), Color.FromArgb(255, 128, 128), Color.FromArgb(0, 102, 204), Color.FromArgb(204, 204, 255)}
                Case ChartColorPalette.Light : colors = New Color() {Color.Lavender, Color.PeachPuff, Color.LemonChiffon, Color.MistyRose, Color.Honeydew, Color.AliceBlue, Color.AntiqueWhite, Color.LightCyan}
                Case ChartColorPalette.Pastel : colors = New Color() {Color.SkyBlue, Color.LimeGreen, Color.MediumOrchid, Color.LightCoral, Color.SteelBlue, Color.YellowGreen, Color.Turquoise, Color.HotPink, Color.Khaki, Color.Tan}
                Case ChartColorPalette.EarthTones : colors = New Color() {Color.FromArgb(255, 128, 0), Color.DarkGoldenrod, Color.FromArgb(192, 64, 0), Color.OliveDrab, Color.Peru, Color.ForestGreen, Color.Chocolate, Color.Olive, Color.SandyBrown, Color.SaddleBrown}
                Case ChartColorPalette.SemiTransparent : colors = New Color() {Color.FromArgb(150, 255, 0, 0), Color.FromArgb(150, 0, 128, 0), Color.FromArgb(150, 0, 0, 255), Color.FromArgb(150, 255, 255, 0), Color.FromArgb(150, 255, 0, 255), Color.FromArgb(150, 0, 255, 255)}
                Case ChartColorPalette.Berry : colors = New Color() {Color.BlueViolet, Color.MediumOrchid, Color.RoyalBlue, Color.MediumVioletRed, Color.Blue, Color.Orchid, Color.MediumSlateBlue, Color.Purple}
                Case ChartColorPalette.Chocolate : colors = New Color() {Color.Sienna, Color.Chocolate, Color.DarkRed, Color.Peru, Color.Brown, Color.SandyBrown, Color.SaddleBrown, Color.Firebrick}
                Case ChartColorPalette.Fire : colors = New Color() {Color.Gold, Color.Red, Color.DeepPink, Color.Crimson, Color.DarkOrange, Color.Magenta, Color.Yellow, Color.OrangeRed}
                Case ChartColorPalette.SeaGreen : colors = New Color() {Color.SeaGreen, Color.MediumAquamarine, Color.SteelBlue, Color.DarkCyan, Color.CadetBlue, Color.MediumSeaGreen, Color.MediumTurquoise, Color.LightSteelBlue}
                Case Else : colors = New Color() {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130), Color.FromArgb(18, 156, 221)}
            End Select
            Return colors(index Mod colors.Length)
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

        ' A point's label on the X axis: its axis label, else its X value, else its position.
        Private Function Label(ByVal s As WinControl.Series, ByVal index As Integer) As String
            If index >= s.Points.Count Then Return ""
            If s.Points(index).AxisLabel <> "" Then Return s.Points(index).AxisLabel
            If s.Points(index).XValue = 0 Then Return CStr(index + 1)
            Return s.Points(index).XValue.ToString
        End Function

        Private Sub Draw(ByVal g As Graphics, ByVal width As Integer, ByVal height As Integer)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(BackColor)
            Dim area As New Rectangle(8, 8, width - 16, height - 16)
            Dim b3D As Boolean = ChartAreas.Count > 0 AndAlso ChartAreas(0).Area3DStyle.Enable3D
            Dim centered As New StringFormat With {.Alignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap, .Trimming = StringTrimming.EllipsisCharacter}

            Using textBrush As New SolidBrush(ForeColor), titleFont As New Font(Font.FontFamily, Font.Size + 3, FontStyle.Bold)
                For Each t As Title In Titles
                    Dim h As Integer = CInt(g.MeasureString(t.Text, titleFont, area.Width).Height)
                    g.DrawString(t.Text, titleFont, textBrush, New RectangleF(area.X, area.Y, area.Width, h), centered)
                    area.Y += h + 4
                    area.Height -= h + 4
                Next

                ' A pie shows the first pie or doughnut series alone; the legend then names its points.
                Dim pie As WinControl.Series = Nothing
                For Each s As WinControl.Series In Series
                    If pie Is Nothing AndAlso Kind(s) = "pie" Then pie = s
                Next
                Dim names As New List(Of String)
                If pie Is Nothing Then
                    For Each s As WinControl.Series In Series
                        names.Add(s.Name)
                    Next
                Else
                    For i As Integer = 0 To pie.Points.Count - 1
                        names.Add(Label(pie, i))
                    Next
                End If

                If Legends.Count > 0 AndAlso Legends(0).Enabled AndAlso names.Count > 0 Then
                    Dim legendWidth As Integer = 0
                    For Each n As String In names
                        legendWidth = Math.Max(legendWidth, CInt(g.MeasureString(n, Font).Width) + 20)
                    Next
                    legendWidth = Math.Min(legendWidth, area.Width \ 3)
                    Dim y As Integer = area.Y + Math.Max(0, (area.Height - names.Count * (Font.Height + 2)) \ 2)
                    For i As Integer = 0 To names.Count - 1
                        Using br As New SolidBrush(PaletteColor(i))
                            g.FillRectangle(br, area.Right - legendWidth, y + 2, 10, 10)
                        End Using
                        g.DrawString(names(i), Font, textBrush, New RectangleF(area.Right - legendWidth + 14, y, legendWidth - 14, Font.Height + 2), New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter})
                        y += Font.Height + 2
                    Next
                    area.Width -= legendWidth + 8
                End If

                If pie Is Nothing Then
                    DrawAxes(g, area, b3D, textBrush, centered)
                Else
                    DrawPie(g, pie, area, b3D)
                End If
            End Using
        End Sub

        Private Sub DrawPie(ByVal g As Graphics, ByVal pie As WinControl.Series, ByVal area As Rectangle, ByVal b3D As Boolean)
            Dim total As Double = 0
            For Each p As DataPoint In pie.Points
                If p.YValues(0) > 0 Then total += p.YValues(0)
            Next
            Dim size As Integer = Math.Min(area.Width, area.Height) - 8
            If size < 10 OrElse total = 0 Then Return
            Dim r As New Rectangle(area.X + (area.Width - size) \ 2, area.Y + (area.Height - size) \ 2, size, size)
            Dim depth As Integer = 0
            If b3D Then
                ' Tilted: a flatter ellipse over darker layers.
                depth = size \ 12
                r.Height = size * 6 \ 10
                r.Y += (size - r.Height - depth) \ 2
            End If
            If pie.ShadowOffset > 0 Then
                Using br As New SolidBrush(Color.FromArgb(80, 0, 0, 0))
                    g.FillEllipse(br, r.X + pie.ShadowOffset, r.Y + depth + pie.ShadowOffset, r.Width, r.Height)
                End Using
            End If
            For d As Integer = depth To 0 Step -1
                Dim start As Single = -90
                For i As Integer = 0 To pie.Points.Count - 1
                    Dim v As Double = pie.Points(i).YValues(0)
                    If v > 0 Then
                        Dim sweep As Single = CSng(v / total * 360)
                        Using br As New SolidBrush(IIf(d > 0, ControlPaint.Dark(PaletteColor(i)), PaletteColor(i)))
                            g.FillPie(br, r.X, r.Y + d, r.Width, r.Height, start, sweep)
                        End Using
                        If d = 0 AndAlso Not pie.BorderColor.IsEmpty Then
                            Using pen As New Pen(pie.BorderColor)
                                g.DrawPie(pen, r.X, r.Y, r.Width, r.Height, start, sweep)
                            End Using
                        End If
                        start += sweep
                    End If
                Next
            Next
            If LCase(pie.ChartType) = "doughnut" Then
                Using br As New SolidBrush(BackColor)
                    g.FillEllipse(br, r.X + r.Width \ 4, r.Y + r.Height \ 4, r.Width \ 2, r.Height \ 2)
                End Using
            End If
        End Sub

        Private Function NiceStep(ByVal raw As Double) As Double
            Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f As Double = raw / magnitude
            If f <= 1 Then Return magnitude
            If f <= 2 Then Return 2 * magnitude
            If f <= 5 Then Return 5 * magnitude
            Return 10 * magnitude
        End Function

        Private Function YPos(ByVal v As Double, ByVal min As Double, ByVal max As Double, ByVal plot As Rectangle) As Single
            Return CSng(plot.Bottom - (v - min) / (max - min) * plot.Height)
        End Function

        Private Sub DrawAxes(ByVal g As Graphics, ByVal area As Rectangle, ByVal b3D As Boolean, ByVal textBrush As Brush, ByVal centered As StringFormat)
            ' Each Y axis (primary left, secondary right) spans 0 and the values of its series.
            Dim min(1), max(1), stepSize(1) As Double
            Dim used(1) As Boolean
            Dim count As Integer = 0
            Dim labels As WinControl.Series = Nothing
            For Each s As WinControl.Series In Series
                Dim a As Integer = CInt(s.YAxisType)
                used(a) = True
                If s.Points.Count > count Then count = s.Points.Count : labels = s
                For Each p As DataPoint In s.Points
                    min(a) = Math.Min(min(a), p.YValues(0))
                    max(a) = Math.Max(max(a), p.YValues(0))
                Next
            Next
            Dim labelWidth(1) As Integer
            For a As Integer = 0 To 1
                If max(a) = min(a) Then max(a) = min(a) + 1
                stepSize(a) = NiceStep((max(a) - min(a)) / 5)
                min(a) = Math.Floor(min(a) / stepSize(a)) * stepSize(a)
                max(a) = Math.Ceiling(max(a) / stepSize(a)) * stepSize(a)
                labelWidth(a) = CInt(Math.Max(g.MeasureString(min(a).ToString("#,##0.##"), Font).Width, g.MeasureString(max(a).ToString("#,##0.##"), Font).Width)) + 6
            Next
            If Not used(1) Then labelWidth(1) = 0

            Dim depth As Integer = 0
            If b3D Then depth = Math.Min(12, area.Width \ 25)
            Dim plot As New Rectangle(area.X + labelWidth(0), area.Y + 4 + depth, area.Width - labelWidth(0) - labelWidth(1) - depth, area.Height - Font.Height - 10 - depth)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            Using gridPen As New Pen(Color.FromArgb(200, 200, 200))
                If depth > 0 Then
                    g.DrawRectangle(gridPen, plot.X + depth, plot.Y - depth, plot.Width, plot.Height)
                    g.DrawLine(gridPen, plot.X, plot.Bottom, plot.X + depth, plot.Bottom - depth)
                End If
                For a As Integer = 0 To 1
                    If used(a) Then
                        Dim v As Double = min(a)
                        Do While v <= max(a) + stepSize(a) / 2
                            Dim y As Single = YPos(v, min(a), max(a), plot)
                            If a = 0 Then
                                g.DrawLine(gridPen, plot.X, y, plot.X + depth, y - depth)
                                g.DrawLine(gridPen, plot.X + depth, y - depth, plot.Right + depth, y - depth)
                                g.DrawString(v.ToString("#,##0.##"), Font, textBrush, New RectangleF(area.X, y - Font.Height / 2, labelWidth(0) - 3, Font.Height), New StringFormat With {.Alignment = StringAlignment.Far})
                            Else
                                g.DrawString(v.ToString("#,##0.##"), Font, textBrush, plot.Right + depth + 3, y - Font.Height / 2)
                            End If
                            v += stepSize(a)
                        Loop
                    End If
                Next
            End Using
            g.DrawLine(Pens.Black, plot.X, plot.Y, plot.X, plot.Bottom)
            g.DrawLine(Pens.Black, plot.X, plot.Bottom, plot.Right, plot.Bottom)
            If used(1) Then g.DrawLine(Pens.Black, plot.Right + depth, plot.Y - depth, plot.Right + depth, plot.Bottom - depth)
            If count = 0 Then Return

            ' One slot per point; labels are thinned out where they would overlap.
            Dim slot As Single = CSng(plot.Width / count)
            Dim widest As Single = 0
            For i As Integer = 0 To count - 1
                widest = Math.Max(widest, g.MeasureString(Label(labels, i), Font).Width)
            Next
            Dim every As Integer = 1 + CInt(Math.Floor(widest / slot))
            For i As Integer = 0 To count - 1 Step every
                g.DrawString(Label(labels, i), Font, textBrush, New RectangleF(plot.X + (i + 0.5F) * slot - slot * every / 2, plot.Bottom + 3, slot * every, Font.Height + 2), centered)
            Next

            Dim columns As Integer = 0
            For Each s As WinControl.Series In Series
                If Kind(s) = "column" Then columns += 1
            Next
            Dim column As Integer = 0
            For i As Integer = 0 To Series.Count - 1
                Dim s As WinControl.Series = Series(i)
                Dim a As Integer = CInt(s.YAxisType)
                If s.ShadowOffset > 0 Then DrawSeries(g, s, Color.FromArgb(80, 0, 0, 0), Color.Empty, s.ShadowOffset, s.ShadowOffset, plot, min(a), max(a), slot, column, columns)
                For d As Integer = depth To 1 Step -1
                    DrawSeries(g, s, ControlPaint.Dark(PaletteColor(i)), Color.Empty, d, -d, plot, min(a), max(a), slot, column, columns)
                Next
                DrawSeries(g, s, PaletteColor(i), s.BorderColor, 0, 0, plot, min(a), max(a), slot, column, columns)
                If Kind(s) = "column" Then column += 1
            Next
        End Sub

        Private Sub DrawSeries(ByVal g As Graphics, ByVal s As WinControl.Series, ByVal fill As Color, ByVal border As Color, ByVal dx As Integer, ByVal dy As Integer, ByVal plot As Rectangle, ByVal min As Double, ByVal max As Double, ByVal slot As Single, ByVal column As Integer, ByVal columns As Integer)
            Dim pts As New List(Of PointF)
            For j As Integer = 0 To s.Points.Count - 1
                pts.Add(New PointF(plot.X + (j + 0.5F) * slot + dx, YPos(s.Points(j).YValues(0), min, max, plot) + dy))
            Next
            If pts.Count = 0 Then Return
            Dim baseY As Single = YPos(Math.Max(min, Math.Min(max, 0)), min, max, plot) + dy
            Using br As New SolidBrush(fill), pen As New Pen(fill, 2)
                Select Case Kind(s)
                    Case "line"
                        If pts.Count > 1 Then g.DrawLines(pen, pts.ToArray) Else g.FillEllipse(br, pts(0).X - 3, pts(0).Y - 3, 6, 6)
                    Case "area"
                        pts.Add(New PointF(pts(pts.Count - 1).X, baseY))
                        pts.Add(New PointF(pts(0).X, baseY))
                        g.FillPolygon(br, pts.ToArray)
                        If Not border.IsEmpty Then g.DrawPolygon(New Pen(border), pts.ToArray)
                    Case "point"
                        For Each p As PointF In pts
                            g.FillEllipse(br, p.X - 4, p.Y - 4, 8, 8)
                        Next
                    Case Else
                        Dim w As Single = slot * 0.8F / columns
                        For Each p As PointF In pts
                            Dim r As New RectangleF(p.X - slot * 0.4F + column * w, Math.Min(p.Y, baseY), w, Math.Abs(baseY - p.Y))
                            g.FillRectangle(br, r)
                            If Not border.IsEmpty Then g.DrawRectangle(New Pen(border), r.X, r.Y, r.Width, r.Height)
                        Next
                End Select
            End Using
        End Sub

    End Class

End Namespace
