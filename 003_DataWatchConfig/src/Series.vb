''' <summary>
''' One data series of a chart as the Graph dialog keeps it until the chart is stored.
''' </summary>
Public Class Series
    Public chartType As String
    Public col As String
    Public YaxisType As String
End Class
