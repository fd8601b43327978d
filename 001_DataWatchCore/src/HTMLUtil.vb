' Renders a DataSet as an HTML page in which each table sits in a row of an outer layout table,
' with chart images placed above, left of, right of or below it. DataSettoHTML first counts charts
' per table and location to find the widest row, then asks PageProperties for the page start and
' end and uses TableProperties for each inner table tag and title. It sets TableProps.TableNumber
' before each table is rendered, because the title lookup reads it. DataTableToHTML writes the
' grid, adds optional total and average rows, and saves binary image cells as temporary JPEG files
' that it appends to the shared chart list.
Option Explicit On 

Public Class HTMLUtil

    Public Function DataSettoHTML(ByVal DS As DataSet, ByVal Total As Boolean, ByVal Average As Boolean, ByVal PageProps As PageProperties, ByVal TableProps As TableProperties, Optional ByRef Graphs As ArrayList = Nothing) As String
        Dim HTML As String = ""
        Dim Tbl As DataTable, I As Integer
        Dim I2 As Integer
        Dim CellCount As Integer = 0
        Dim TotCols As Integer = 0
        Dim TotTopCharts As Integer = 0, TotMiddleCharts As Integer = 0, TotBottomCharts As Integer = 0
        Dim TopCharts, MiddleCharts, BottomCharts As Integer
        Dim Chart As GadamiChart, Found As Boolean
        ' Graphs is ByRef, so the caller's variable receives this new list, including any image
        ' entries DataTableToHTML adds to it.
        If Graphs Is Nothing Then Graphs = New ArrayList
        For Each Tbl In DS.Tables
            I += 1
            TopCharts = 0
            ' MiddleCharts starts at 1 because the table cell itself takes a column in the middle
            ' row. For example, 2 left charts and 1 right chart give 4.
            MiddleCharts = 1
            BottomCharts = 0
            ' Charts for other tables, or with a location other than top, left, right or bottom,
            ' are not counted.
            For Each Chart In Graphs
                If Chart._Tablenumber = I Then
                    Select Case (LCase(Chart._Location))
                        Case "top" : TopCharts += 1
                        Case "left", "right" : MiddleCharts += 1
                        Case "bottom" : BottomCharts += 1
                    End Select
                End If
            Next
            If TopCharts > TotTopCharts Then TotTopCharts = TopCharts
            If MiddleCharts > TotMiddleCharts Then TotMiddleCharts = MiddleCharts
            If BottomCharts > TotBottomCharts Then TotBottomCharts = BottomCharts
        Next
        ' TotCols is the widest top, middle or bottom row over all tables. Page start and end use
        ' it as the colspan, and the middle and bottom rows are padded to it.
        If TotTopCharts > TotCols Then TotCols = TotTopCharts
        If TotMiddleCharts > TotCols Then TotCols = TotMiddleCharts
        If TotBottomCharts > TotCols Then TotCols = TotBottomCharts

        HTML = PageProps.GetPageStart(TotCols, TableProps)
        I = 0
        For Each Tbl In DS.Tables
            I += 1
            ' Must be set before DataTableToHTML runs, since TableProperties._TableTitle picks the
            ' title by this number.
            TableProps.TableNumber = I
            Found = False
            CellCount = 0
            For Each Chart In Graphs
                If Chart._Tablenumber = I And LCase(Chart._Location) = "top" Then
                    ' The row opens only at the first matching chart. Unlike the middle and bottom
                    ' rows, the top row gets no padding cells.
                    If Not Found Then HTML &= "<tr>" : Found = True
                    CellCount += 1
                    HTML &= "<td>" & GetChartHTML(Chart) & "</td>"
                End If
            Next
            If Found Then HTML &= "</tr>"
            HTML &= "<tr>"
            CellCount = 0
            For Each Chart In Graphs
                If Chart._Tablenumber = I And LCase(Chart._Location) = "left" Then
                    CellCount += 1
                    HTML &= "<td>" & GetChartHTML(Chart) & "</td>"
                End If
            Next
            CellCount += 1
            ' The middle cell is written even when ShowTables is False, so side charts keep their
            ' columns. IIf evaluates both branches, so DataTableToHTML still runs and still writes
            ' image temp files in that case.
            HTML &= "<td>" & IIf(PageProps.ShowTables, DataTableToHTML(Tbl, Total, Average, TableProps, Graphs), "") & "</td>"

            For Each Chart In Graphs
                If Chart._Tablenumber = I And LCase(Chart._Location) = "right" Then
                    CellCount += 1
                    HTML &= "<td>" & GetChartHTML(Chart) & "</td>"
                End If
            Next
            ' Pads the row up to TotCols. For example, with TotCols = 3, one left chart plus the
            ' table gives CellCount = 2, so one empty cell is added.
            For I2 = CellCount + 1 To TotCols : HTML &= "<td>&nbsp;&nbsp;&nbsp;</td>" : Next I2
            HTML &= "</tr>"
            Found = False
            CellCount = 0
            For Each Chart In Graphs
                If Chart._Tablenumber = I And LCase(Chart._Location) = "bottom" Then
                    If Not Found Then HTML &= "<tr>" : Found = True
                    CellCount += 1
                    HTML &= "<td>" & GetChartHTML(Chart) & "</td>"
                End If
            Next
            ' Padding and the closing tag are added only when the table has at least one bottom
            ' chart.
            If Found Then
                For I2 = CellCount + 1 To TotCols : HTML &= "<td>&nbsp;&nbsp;&nbsp;</td>" : Next I2
            End If
            If Found Then HTML &= "</tr>"
        Next
        HTML &= PageProps.GetPageEnd(TotCols, PageProps)
        Return HTML
    End Function

    ''' <summary>
    ''' Builds an img tag from the chart's file name, adding height and width only when they are
    ''' non-empty strings.
    ''' </summary>
    Private Function GetChartHTML(ByVal chart As GadamiChart) As String
        Dim Tmp As String = "<img src=""" & chart._Filename & """"
        If chart._Height <> "" Then Tmp &= " height=""" & chart._Height & """"
        If chart._Width <> "" Then Tmp &= " width=""" & chart._Width & """"
        Tmp &= ">"
        Return Tmp
    End Function

    ''' <summary>
    ''' Renders one DataTable as an inner HTML table: a header row, one row per DefaultView row,
    ''' then optional separator, total and average rows. Image cells are saved to temp files and
    ''' added to Graphs.
    ''' </summary>
    Private Function DataTableToHTML(ByVal Tbl As DataTable, ByVal Total As Boolean, ByVal Average As Boolean, ByVal TableProps As TableProperties, ByRef Graphs As ArrayList) As String
        ' Indexed by column position like Tbl.Columns. Entries for hidden columns keep their
        ' defaults: no alignment, not numeric, and a zero total.
        Dim GridCols(Tbl.Columns.Count - 1) As GridCol
        Dim HasNumericCols As Boolean = False
        Dim I, I2 As Integer
        Dim AddTotalCols As Boolean
        Dim FileU As New FileUtil()
        ' When True, cell text goes through AutoTransform so URLs and e-mail addresses become
        ' links.
        Dim HasHyperlink As Boolean = CType(Settings.Hyperlink, Boolean)
        Dim PageStr, TitleStr As String

        PageStr = ""

        ' With no table alignment, the table is wrapped in center tags, which are closed at the
        ' end.
        If TableProps.Align = "" Then PageStr = "<center>"

        PageStr &= TableProps._TableTitle

        PageStr &= TableProps.GetTableTag()

        PageStr &= vbCrLf & "<tr>"
        TitleStr = ""
        For I = 1 To Tbl.Columns.Count
            ' Hidden columns are skipped here and in every later row, so all rows have the same
            ' number of cells.
            If Tbl.Columns(I - 1).ColumnMapping <> MappingType.Hidden Then
                TitleStr &= "<th"
                Select Case Tbl.Columns(I - 1).DataType.UnderlyingSystemType.Name
                    ' Only these CLR numeric types are right-aligned and summed.
                    Case "Decimal", "Double", "Int16", "Int32", "Int64", "Single", "UInt16", "UInt32", "UInt64"
                        GridCols(I - 1).Align = " align=""right"""
                        GridCols(I - 1).IsNumeric = True
                        HasNumericCols = True
                    Case Else
                        GridCols(I - 1).Align = ""
                End Select

                TitleStr &= GridCols(I - 1).Align & ">" & HtmlEncode(Tbl.Columns(I - 1).ColumnName) & "</th>"
            End If
        Next
        TitleStr &= "</tr>"
        ' An extra blank leading column is added to every row when totals or averages are shown,
        ' so the Total: and Average: labels have a cell.
        AddTotalCols = (HasNumericCols And (Total Or Average))
        If AddTotalCols Then PageStr &= "<td>&nbsp;&nbsp;&nbsp;</td>"
        TitleStr = PageStr & TitleStr
        For I = 1 To Tbl.DefaultView.Count
            TitleStr &= vbCrLf & "<tr"
            If I Mod 2 = 0 Then TitleStr &= " class=""alternatingRow"""
            TitleStr &= ">"
            If AddTotalCols Then TitleStr &= "<td>&nbsp;&nbsp;&nbsp;</td>"
            For I2 = 1 To Tbl.Columns.Count
                If Tbl.Columns(I2 - 1).ColumnMapping <> MappingType.Hidden Then
                    If GridCols(I2 - 1).IsNumeric Then
                        If Total Or Average Then
                            Try
                                ' Late-bound addition of the cell value. If it cannot be added,
                                ' the column is marked non-numeric and shows blanks in the total
                                ' and average rows, but it stays right-aligned.
                                GridCols(I2 - 1).Total += Tbl.DefaultView.Item(I - 1).Item(I2 - 1)
                            Catch ex As Exception
                                GridCols(I2 - 1).IsNumeric = False
                            End Try
                        End If
                    End If
                    ' Byte array columns are treated as pictures and written out as JPEG files.
                    If Tbl.Columns(I2 - 1).DataType.UnderlyingSystemType.Name = "Byte[]" Then
                        Dim Bytes As Byte()
                        Dim ImageData As System.IO.MemoryStream
                        Dim Picture As System.Drawing.Image
                        Dim TmpFile As String
                        Const ImageHeader As Integer = 78
                        Dim NewChart As GadamiChart
                        Bytes = Tbl.DefaultView.Item(I - 1).Item(I2 - 1)
                        ImageData = New System.IO.MemoryStream(Bytes)
                        TmpFile = FileU.GetTempFilename(".jpg")

                        ' The whole array is decoded first. Only if that fails is the header
                        ' skipped.
                        Try
                            'weird tiff image...
                            'first 78 bytes is a file header that we dont need...
                            'the rest is the tiff image data...

                            ImageData.Write(Bytes, 0, Bytes.Length)
                            ImageData.Position = 0
                            Picture = Drawing.Image.FromStream(ImageData)

                        Catch ex As Exception
                            ' The fallback reads from byte ImageHeader onward. If this decode also
                            ' fails, the exception leaves the method.
                            ImageData = New System.IO.MemoryStream(Bytes, ImageHeader, Bytes.Length - ImageHeader)
                            Picture = Drawing.Image.FromStream(ImageData)
                        End Try

                        Picture.Save(TmpFile, System.Drawing.Imaging.ImageFormat.Jpeg)
                        ' Table number -1 never matches a table in the layout loops, so the entry
                        ' is only recorded in Graphs and is never placed as a chart. Height and
                        ' width come from the decoded picture.
                        NewChart = New GadamiChart(TmpFile, -1, CStr(Picture.Height), CStr(Picture.Width), "")
                        Picture.Dispose()
                        ImageData.Dispose()
                        Graphs.Add(NewChart)
                        TitleStr &= "<td" & GridCols(I2 - 1).Align & "><img src=""" & NewChart._Filename & """></td>"
                    Else
                        TitleStr &= "<td" & GridCols(I2 - 1).Align & ">"
                        If HasHyperlink Then
                            TitleStr &= AutoTransform(Tbl.Columns(I2 - 1).ColumnName, Tbl.DefaultView.Item(I - 1).Item(I2 - 1).ToString)
                        Else

                            TitleStr &= HtmlEncode(Tbl.DefaultView.Item(I - 1).Item(I2 - 1).ToString())
                        End If

                        TitleStr &= "</td>"
                    End If
                End If
            Next
            TitleStr &= "</tr>"
        Next
        ' Separator row that draws a rule under each numeric column before the summary rows.
        If AddTotalCols Then
            TitleStr &= vbCrLf & "<tr><td>&nbsp;&nbsp;&nbsp;</td>"
            For I2 = 1 To Tbl.Columns.Count
                If Tbl.Columns(I2 - 1).ColumnMapping <> MappingType.Hidden Then
                    If GridCols(I2 - 1).IsNumeric Then
                        TitleStr &= "<td><hr></td>"
                    Else
                        TitleStr &= "<td>&nbsp;&nbsp;&nbsp;</td>"
                    End If
                End If
            Next
            TitleStr &= "</tr>"
        End If
        ' The Total: label sits in the extra leading column. Each numeric cell shows the Decimal
        ' sum, converted to a string by concatenation.
        If HasNumericCols And Total Then
            TitleStr &= vbCrLf & "<tr><td>Total:</td>"
            For I2 = 1 To Tbl.Columns.Count
                If Tbl.Columns(I2 - 1).ColumnMapping <> MappingType.Hidden Then
                    If GridCols(I2 - 1).IsNumeric Then
                        TitleStr &= "<td align=""right"">" & GridCols(I2 - 1).Total
                    Else
                        TitleStr &= "<td>&nbsp;&nbsp;&nbsp;"
                    End If
                    TitleStr &= "</td>"
                End If
            Next
            TitleStr &= "</tr>"
        End If
        If HasNumericCols And Average Then
            TitleStr &= vbCrLf & "<tr><td>Average:</td>"
            For I2 = 1 To Tbl.Columns.Count
                If Tbl.Columns(I2 - 1).ColumnMapping <> MappingType.Hidden Then
                    If GridCols(I2 - 1).IsNumeric Then
                        Dim TmpTotal As String
                        TmpTotal = ""
                        Try
                            ' Average is Total divided by the count of rows shown, for example
                            ' 10 / 4 = 2.5. With no rows the Decimal division throws and the cell
                            ' stays empty.
                            TmpTotal = CStr(GridCols(I2 - 1).Total / Tbl.DefaultView.Count)
                        Catch ex As Exception
                            'for Sql database errors
                        End Try
                        TitleStr &= "<td align=""right"">" & TmpTotal
                    Else
                        TitleStr &= "<td>&nbsp;&nbsp;&nbsp;"
                    End If
                    TitleStr &= "</td>"
                End If
            Next
            TitleStr &= "</tr>"
        End If
        TitleStr &= "</table>"
        If TableProps.Align = "" Then TitleStr &= "</center>"
        Return TitleStr
    End Function

    ''' <summary>
    ''' Per-column state for one DataTable: its header and cell alignment attribute, whether it is
    ''' still summed, and its running Decimal sum.
    ''' </summary>
    Private Structure GridCol
        Dim Align As String
        Dim IsNumeric As Boolean
        Dim Total As Decimal
    End Structure

    ''' <summary>
    ''' Escapes the four HTML-special characters so cell values and column names show as text. A
    ''' Nothing value gives an empty string.
    ''' </summary>
    Private Function HtmlEncode(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        ' The & has to be replaced first. Otherwise the & in "&lt;" produced by a later Replace
        ' would turn into "&amp;lt;".
        Return Value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    Private Function AutoTransform(ByVal ColName As String, ByVal Value As String) As String
        Dim Tmp As String = HtmlEncode(Value)
        Dim TmpStr As String
        Dim Email As Email

        Try
            TmpStr = LCase(Value)
            ' The scheme check uses the lower-cased copy, while the link shows the original value,
            ' encoded.
            If Left(TmpStr, 7) = "http://" Or Left(TmpStr, 8) = "https://" Or Left(TmpStr, 6) = "ftp://" _
              Or Left(TmpStr, 7) = "mailto:" Then
                Return "<a href=""" & HtmlEncode(Value) & """>" & HtmlEncode(Value) & "</a>"
            ElseIf InStr(LCase(ColName), "email") > 0 Then
                Email = New Email
                If Email.IsValidAddress(Value) Then
                    Return "<a href=""mailto:" & HtmlEncode(Value) & """>" & HtmlEncode(Value) & "</a>"
                End If
            End If
        Catch ex As Exception

        End Try
        Return Tmp
    End Function

End Class

''' <summary>
''' Holds the attributes of each inner table tag and the per-table titles. DataSettoHTML moves
''' TableNumber from table to table so that _TableTitle returns the right title.
''' </summary>
Public Class TableProperties
    Public Width As String
    Public Border As String
    ''' <summary>
    ''' Kept at 5 unless the e-mail row supplies a value.
    ''' </summary>
    Public CellSpacing As String = "5"
    Public CellPadding As String
    Public Align As String
    Public BGColor As String
    Public Other As String
    Private _TableTitles() As String
    Public TableNumber As Integer
    ''' <summary>
    ''' Titles are separated by ||. For example, Sales||Costs gives Sales for table 1 and Costs for
    ''' table 2.
    ''' </summary>
    Public WriteOnly Property TableTitles()
        Set(ByVal Value)
            Try
                _TableTitles = Split(Value, "||")
            Catch ex As Exception
                _TableTitles = Nothing
            End Try
        End Set
    End Property

    ''' <summary>
    ''' TableNumber is 1-based. When the number is out of range or no titles were set, the lookup
    ''' throws and an empty string is returned.
    ''' </summary>
    Public ReadOnly Property _TableTitle()
        Get
            Try
                Return _TableTitles(TableNumber - 1)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Each field is copied in its own Try, so a column that cannot be read leaves only that field
    ''' at its default.
    ''' </summary>
    Public Sub New(ByVal EmailRow As NewDataSet.emailRow)
        With EmailRow
            Try : Width = .tableWidth : Catch ex As Exception : End Try
            Try : Border = .tableBorder : Catch ex As Exception : End Try
            Try : CellSpacing = .tableCellSpacing : Catch ex As Exception : End Try
            Try : CellPadding = .tableCellPadding : Catch ex As Exception : End Try
            Try : Align = .tableAlign : Catch ex As Exception : End Try
            Try : BGColor = .tableBGColor : Catch ex As Exception : End Try
            Try : Other = .tableOther : Catch ex As Exception : End Try
            Try : TableTitles = .tableTitles : Catch ex As Exception : End Try
        End With
    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Adds only the non-empty attributes. Other is appended as it stands, so it can hold any extra
    ''' attribute text.
    ''' </summary>
    Public Function GetTableTag() As String
        Dim Tmp As String = "<table"
        If Width <> "" Then Tmp &= " width=""" & Width & """"
        If Border <> "" Then Tmp &= " border=""" & Border & """"
        If CellSpacing <> "" Then Tmp &= " cellspacing=""" & CellSpacing & """"
        If CellPadding <> "" Then Tmp &= " cellpadding=""" & CellPadding & """"
        If Align <> "" Then Tmp &= " align=""" & Align & """"
        If BGColor <> "" Then Tmp &= " bgcolor=""" & BGColor & """"
        If Other <> "" Then Tmp &= " " & Other
        Tmp &= ">"
        Return Tmp
    End Function

End Class

''' <summary>
''' Supplies the page head, title and footer, and whether tables are shown. It checks registration
''' once when constructed, and GetPageEnd uses that result.
''' </summary>
Public Class PageProperties
    Public Footer, Head, Title As String
    Public ShowTables As Boolean
    ''' <summary>
    ''' Set only by LoadState, which both constructors call.
    ''' </summary>
    Private IsRegistered As Boolean = False


    Public Sub New(ByVal EmailRow As NewDataSet.emailRow)
        With EmailRow
            Try : Footer = .footer : Catch ex As Exception : End Try
            Try : Head = .heading : Catch ex As Exception : End Try
            Try : Title = .title : Catch ex As Exception : End Try
            ' Any value other than no, in any letter case, shows tables. If the column cannot be
            ' read, ShowTables stays False.
            Try : ShowTables = (LCase(.HTML) <> "no") : Catch ex As Exception : End Try
        End With
        LoadState()
    End Sub

    Public Sub New()
        LoadState()
    End Sub

    Private Sub LoadState()
        Dim Registration As New License
        IsRegistered = Registration.IsRegistered()
    End Sub

    ''' <summary>
    ''' Opens the page and the outer layout table, aligned like the inner tables or centered by
    ''' default. A non-blank title spans all totCols columns.
    ''' </summary>
    Public Function GetPageStart(ByVal totCols As Integer, ByVal tableProps As TableProperties) As String

        Dim HTML, Align As String

        Align = "center"
        If Trim(tableProps.Align) <> "" Then Align = tableProps.Align

        HTML = "<html>" & vbCrLf & "<head>" & vbCrLf _
          & Head & vbCrLf & "</head>" & vbCrLf & "<body>" & vbCrLf & "<table align=""" & Align & """>" & vbCrLf

        If Trim(Title) <> "" Then
            HTML &= "<tr><td colspan=""" & totCols & """ align=""center""><h3>" & Title & "</h3></td></tr>" & vbCrLf
        End If

        Return HTML
    End Function

    ''' <summary>
    ''' Closes the layout table and the page. The footer comes from the pageProps argument, and the
    ''' registration notice from this instance's IsRegistered flag.
    ''' </summary>
    Public Function GetPageEnd(ByVal totCols As Integer, ByVal pageProps As PageProperties) As String
        Dim HTML As String

        If pageProps.Footer <> "" Then
            HTML &= vbCrLf & "<tr><td colspan=""" & totCols & """>" & pageProps.Footer & "</td></tr>"
        End If
        If Not IsRegistered Then
            HTML &= vbCrLf & "<tr><td colspan=""" & totCols & """>" & UnregisteredMessage() & "</td></tr>"
        End If

        HTML &= vbCrLf & "</table>" & vbCrLf & "</body>" & vbCrLf & "</html>"
        Return HTML
    End Function

    ''' <summary>
    ''' Fixed HTML that GetPageEnd puts in a full-width row when IsRegistered is False.
    ''' </summary>
    Public Function UnregisteredMessage() As String
        Return "<br><br><font size=""2"" color=""#cc00cc"">generated by Gadami<br>" _
          & "<a href=""http://www.telnero.com"">http://www.telnero.com</a></font>"
    End Function

End Class
