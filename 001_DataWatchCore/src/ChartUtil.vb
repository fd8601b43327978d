Imports System.Xml
Imports Dundas.Charting.WinControl

''' <summary>
''' Draws the enabled charts of a data task into PNG files, and keeps a chart's appearance as text.
''' </summary>
Public Class ChartUtil

    ''' <summary>
    ''' One GadamiChart for each enabled graph element of the email element. Errors are logged.
    ''' </summary>
    Public Function GenerateGraphs(ByVal emailNode As XmlNode, ByVal dataSet As DataSet, ByVal log As Log) As ArrayList
        Dim charts As New ArrayList
        Dim graphNode As XmlNode
        For Each graphNode In emailNode.SelectNodes("graph")
            If LCase(Value(graphNode, "enabled")) <> "no" Then
                Dim series As New ArrayList
                Dim seriesNode As XmlNode
                For Each seriesNode In graphNode.SelectNodes("series")
                    series.Add(New String() {Value(seriesNode, "dataColumn"), Value(seriesNode, "chartType"), Value(seriesNode, "yAxisType")})
                Next
                Dim appearance As String = ""
                If Not graphNode.SelectSingleNode("appearanceXML") Is Nothing Then appearance = graphNode.SelectSingleNode("appearanceXML").InnerText
                AddChart(charts, Value(graphNode, "ID"), Value(graphNode, "tableNumber"), Value(graphNode, "location"), Value(graphNode, "height"), Value(graphNode, "width"), Value(graphNode, "xAxisColumn"), appearance, series, dataSet, log)
            End If
        Next
        Return charts
    End Function

    ''' <summary>
    ''' The same from the typed data set, for the preview in the configuration window.
    ''' </summary>
    Public Function GenerateGraphs(ByVal emailRow As NewDataSet.emailRow, ByVal dataSet As DataSet, ByVal log As Log) As ArrayList
        Dim charts As New ArrayList
        Dim graphRow As NewDataSet.graphRow
        For Each graphRow In emailRow.GetgraphRows
            If LCase(Value(graphRow, "enabled")) <> "no" Then
                Dim series As New ArrayList
                Dim seriesRow As NewDataSet.seriesRow
                For Each seriesRow In graphRow.GetseriesRows
                    series.Add(New String() {Value(seriesRow, "dataColumn"), Value(seriesRow, "chartType"), Value(seriesRow, "yAxisType")})
                Next
                AddChart(charts, Value(graphRow, "ID"), Value(graphRow, "tableNumber"), Value(graphRow, "location"), Value(graphRow, "height"), Value(graphRow, "width"), Value(graphRow, "xAxisColumn"), Value(graphRow, "appearanceXML"), series, dataSet, log)
            End If
        Next
        Return charts
    End Function

    ' An attribute's text, or "" when it is missing.
    Private Function Value(ByVal node As XmlNode, ByVal name As String) As String
        If node.Attributes(name) Is Nothing Then Return ""
        Return node.Attributes(name).Value
    End Function

    ' A column's text, or "" when it is null or missing.
    Private Function Value(ByVal row As DataRow, ByVal name As String) As String
        Try
            If Not IsDBNull(row(name)) Then Return CStr(row(name))
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ' Draws one chart from table tableNumber (1-based): a point per row of its view (a burst pass
    ' shows its own rows), X labels from xAxisColumn, a series per entry {dataColumn, chartType,
    ' yAxisType}.
    Private Sub AddChart(ByVal charts As ArrayList, ByVal id As String, ByVal tableNumber As String, ByVal location As String, ByVal height As String, ByVal width As String, ByVal xAxisColumn As String, ByVal appearance As String, ByVal series As ArrayList, ByVal dataSet As DataSet, ByVal log As Log)
        Try
            Dim table As DataTable = dataSet.Tables(CInt(tableNumber) - 1)
            Dim chart As New Chart
            Dim area As New ChartArea
            area.Name = "Default"
            chart.ChartAreas.Add(area)
            If Val(width) > 0 Then chart.Width = CInt(Val(width))
            If Val(height) > 0 Then chart.Height = CInt(Val(height))
            If appearance <> "" Then RestoreChartAppearance(chart, appearance)
            Dim seriesInfo As String()
            For Each seriesInfo In series
                Dim oSeries As New Series
                oSeries.Name = seriesInfo(0)
                If seriesInfo(1) <> "" Then oSeries.ChartType = seriesInfo(1)
                If LCase(seriesInfo(2)) = "secondary" Then oSeries.YAxisType = AxisType.Secondary
                Dim row As DataRowView
                For Each row In table.DefaultView
                    oSeries.Points.AddXY(row(xAxisColumn), row(seriesInfo(0)))
                Next
                chart.Series.Add(oSeries)
            Next
            Dim oFileUtil As New FileUtil
            Dim filename As String = oFileUtil.GetTempFilename(".png")
            chart.SaveAsImage(filename, ChartImageFormat.Png)
            chart.Dispose()
            charts.Add(New GadamiChart(filename, CInt(tableNumber), height, width, location))
        Catch ex As Exception
            log.Add("Error generating chart " & id & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The chart's palette, back colour, title, legend and 3D setting as an XML element.
    ''' </summary>
    Public Function GetChartAppearance(ByVal chart As Chart) As String
        Dim doc As New XmlDocument
        Dim node As XmlElement = doc.CreateElement("appearance")
        node.SetAttribute("palette", chart.Palette.ToString)
        node.SetAttribute("backColor", ColorTranslator.ToHtml(chart.BackColor))
        If chart.Titles.Count > 0 Then node.SetAttribute("title", chart.Titles(0).Text)
        node.SetAttribute("legend", IIf(chart.Legends(0).Enabled, "yes", "no"))
        node.SetAttribute("enable3D", IIf(chart.ChartAreas(0).Area3DStyle.Enable3D, "yes", "no"))
        doc.AppendChild(node)
        Return doc.OuterXml
    End Function

    ''' <summary>
    ''' Applies an appearance made by GetChartAppearance to the chart.
    ''' </summary>
    Public Sub RestoreChartAppearance(ByVal chart As Chart, ByVal text As String)
        Dim doc As New XmlDocument
        doc.LoadXml(text)
        Dim node As XmlElement = doc.DocumentElement
        chart.Palette = [Enum].Parse(GetType(ChartColorPalette), node.GetAttribute("palette"))
        chart.BackColor = ColorTranslator.FromHtml(node.GetAttribute("backColor"))
        chart.Titles.Clear()
        If node.GetAttribute("title") <> "" Then chart.Titles.Add(New Title(node.GetAttribute("title")))
        chart.Legends(0).Enabled = node.GetAttribute("legend") <> "no"
        chart.ChartAreas(0).Area3DStyle.Enable3D = node.GetAttribute("enable3D") = "yes"
    End Sub

End Class
