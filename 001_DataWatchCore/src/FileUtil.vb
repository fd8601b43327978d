Imports System.IO
Imports System.Text

''' <summary>
''' Temporary files, the programs' folder and the CSV attachments.
''' </summary>
Public Class FileUtil

    ''' <summary>
    ''' The full path of a new file in the temp folder that does not exist yet, with the extension
    ''' given (".csv").
    ''' </summary>
    Public Function GetTempFilename(ByVal extension As String) As String
        Dim name As String
        Do
            name = Path.Combine(Path.GetTempPath(), "dw" & Path.GetFileNameWithoutExtension(Path.GetRandomFileName()) & extension)
        Loop While File.Exists(name)
        Return name
    End Function

    ''' <summary>
    ''' The full path of a file that ships beside the programs (emails.xml, dataMaster.xls).
    ''' </summary>
    Public Function GetBinFolderFullFilename(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
    End Function

    Public Sub WriteFile(ByVal fullFilename As String, ByVal text As String)
        File.WriteAllText(fullFilename, text)
    End Sub

    ''' <summary>
    ''' Writes one CSV file a table and adds each as a GadamiFile to Attachments. The first row holds
    ''' the column names unless Settings.CSVHeader is off.
    ''' </summary>
    Public Shared Sub GenerateCSV(ByVal DS As DataSet, ByVal Log As Log, ByVal Attachments As ArrayList)
        Dim fu As New FileUtil
        Dim bHeader As Boolean = CType(Settings.CSVHeader, Boolean)
        For Each Tbl As DataTable In DS.Tables
            Dim csv As New StringBuilder
            Dim fields As New List(Of String)
            If bHeader Then
                For Each col As DataColumn In Tbl.Columns
                    fields.Add(CSVField(col.ColumnName))
                Next
                csv.AppendLine(String.Join(",", fields.ToArray()))
            End If
            For Each row As DataRowView In Tbl.DefaultView
                fields.Clear()
                For Each col As DataColumn In Tbl.Columns
                    fields.Add(CSVField(row(col.ColumnName).ToString()))
                Next
                csv.AppendLine(String.Join(",", fields.ToArray()))
            Next
            Dim sFilename As String = fu.GetTempFilename(".csv")
            fu.WriteFile(sFilename, csv.ToString())
            Attachments.Add(New GadamiFile(sFilename))
        Next
    End Sub

    ''' <summary>
    ''' Opens a file or an address with the desktop's program for it. Mono's Process.Start does not
    ''' reach the desktop's opener (xdg-open), so there it is started directly.
    ''' </summary>
    Public Shared Sub OpenWithDesktop(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", Chr(34) & target & Chr(34))
        Else
            Process.Start(target)
        End If
    End Sub

    ''' <summary>
    ''' A value with a comma, a quote or a line break is quoted, its quotes doubled.
    ''' </summary>
    Private Shared Function CSVField(ByVal value As String) As String
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function

End Class
