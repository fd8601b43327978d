''' <summary>
''' Helpers for the recipients of a data task: "To by SQL" addresses and the burst passes.
''' </summary>
Public Class DataSetUtil

    ''' <summary>
    ''' The values of one column of the first table joined by the separator. Column 1 is the first.
    ''' </summary>
    Public Function ColumnToString(ByVal DS As DataSet, ByVal Column As Integer, ByVal Separator As String) As String
        Dim values As New List(Of String)
        For Each row As DataRow In DS.Tables(0).Rows
            values.Add(Trim(row(Column - 1).ToString()))
        Next
        Return String.Join(Separator, values.ToArray())
    End Function

    ''' <summary>
    ''' The distinct values of a column of the first table, in the order they first appear.
    ''' </summary>
    Public Function GetDistinctColumnValues(ByVal DS As DataSet, ByVal ColumnName As String) As Collection
        Dim values As New Collection
        For Each row As DataRow In DS.Tables(0).Rows
            Dim value As String = row(ColumnName).ToString()
            If Not values.Contains(value) Then values.Add(value, value)
        Next
        Return values
    End Function

    ''' <summary>
    ''' Narrows the DefaultView of every table that has the column to the rows holding the value.
    ''' </summary>
    Public Sub Filter(ByVal DS As DataSet, ByVal ColumnName As String, ByVal Value As String)
        For Each Tbl As DataTable In DS.Tables
            If Tbl.Columns.Contains(ColumnName) Then
                Tbl.DefaultView.RowFilter = "Convert([" & ColumnName.Replace("]", "\]") & "], 'System.String') = '" & Value.Replace("'", "''") & "'"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the current pass's values into the title: each [column] of the first table is
    ''' replaced by that column's value in the first row of its view.
    ''' </summary>
    Public Function ReplaceTitle(ByVal DS As DataSet, ByVal Title As String) As String
        Dim Tbl As DataTable = DS.Tables(0)
        If Tbl.DefaultView.Count = 0 Then Return Title
        For Each col As DataColumn In Tbl.Columns
            Title = Replace(Title, "[" & col.ColumnName & "]", Tbl.DefaultView(0)(col.ColumnName).ToString(), , , CompareMethod.Text)
        Next
        Return Title
    End Function

End Class
