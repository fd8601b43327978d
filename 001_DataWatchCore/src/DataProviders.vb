' Runs semicolon-separated queries through ODBC or OLE DB into one DataSet, can write that DataSet
' into an Excel workbook through the Jet provider, and lists the OLE DB providers registered on
' the machine. A workbook is built by copying a template file to a temp path, then, for each
' table, copying the current sheet's heading row into the next sheet before filling the current
' one. The Jet inserts rely on the DataSet rows still being in the Added state, which the
' ExecuteDataSet methods leave them in. Errors during sheet generation are written to the Log and
' do not stop the run.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Win32

Public Class ODBCHelper

    ''' <summary>
    ''' Opens and then closes a connection, so a bad connection string or an unreachable source
    ''' surfaces as an exception to the caller; nothing is returned.
    ''' </summary>
    Public Shared Sub TestConnection(ByVal connectionString As String)
        Dim conn As OdbcConnection = New OdbcConnection(connectionString)
        conn.Open()
        conn.Close()
        conn.Dispose()
    End Sub


    ''' <summary>
    ''' Each segment of commandText split on ";" runs as its own query into the same DataSet. The
    ''' first fills the default table "Table" and later ones fill "Table1", "Table2" and so on, so
    ''' three statements give three tables in statement order. The connection is never opened here,
    ''' so the adapter opens and closes it around each Fill.
    ''' </summary>
    Public Shared Function ExecuteDataSet(ByVal connectionString As String, ByVal commandText As String) As System.Data.DataSet
        Dim ds As DataSet = New DataSet
        Dim Commands() As String = Split(commandText, ";")
        Dim nTbl As Integer, da As OdbcDataAdapter, cn As OdbcConnection
        cn = New OdbcConnection(connectionString)
        For Each Cmd As String In Commands
            da = New OdbcDataAdapter(Cmd, cn)
            ' Leaves the filled rows in the Added state, so a later DataAdapter.Update, as in
            ' GenerateSheet, treats every row as a new row to insert.
            da.AcceptChangesDuringFill = False
            If nTbl > 0 Then
                da.Fill(ds, "Table" & CStr(nTbl))
            Else
                da.Fill(ds)
            End If
            da.Dispose()
            nTbl = nTbl + 1
        Next
        cn.Close()
        cn.Dispose()
        Return ds
    End Function

End Class

Public Class OLEDBHelper

    ''' <summary>
    ''' Workbook in the program folder that is copied as the starting point of every export.
    ''' </summary>
    Const MasterFile As String = "dataMaster.xls"
    ''' <summary>
    ''' Number of columns, named col1 onward, that every sheet query spans.
    ''' </summary>
    Const MaxCols As Integer = 127
    ''' <summary>
    ''' Tables beyond this count are logged and not written.
    ''' </summary>
    Const MaxSheets As Integer = 15

    Public Shared Sub TestConnection(ByVal connectionString As String)
        Dim conn As OleDbConnection = New OleDbConnection(connectionString)
        conn.Open()
        conn.Close()
        conn.Dispose()
    End Sub


    ''' <summary>
    ''' OLE DB counterpart of the ODBC ExecuteDataSet, with the same table naming and the same
    ''' Added-state rows.
    ''' </summary>
    Public Shared Function ExecuteDataSet(ByVal connectionString As String, ByVal commandText As String) As System.Data.DataSet
        Dim ds As DataSet = New DataSet
        Dim Commands() As String = Split(commandText, ";")
        Dim nTbl As Integer, da As OleDbDataAdapter, cn As OleDbConnection
        cn = New OleDbConnection(connectionString)
        For Each Cmd As String In Commands
            da = New OleDbDataAdapter(Cmd, cn)
            da.AcceptChangesDuringFill = False
            If nTbl > 0 Then
                da.Fill(ds, "Table" & CStr(nTbl))
            Else
                da.Fill(ds)
            End If
            da.Dispose()
            nTbl = nTbl + 1
        Next
        cn.Close()
        cn.Dispose()
        Return ds
    End Function

    ''' <summary>
    ''' Filename is ByRef, so on return it holds the path of the new temp workbook. Tables map in
    ''' order to Sheet1, Sheet2 and so on: table iTbl-1 goes to sheet iTbl.
    ''' </summary>
    Public Shared Sub GenerateSpreadsheet(ByVal DS As DataSet, ByRef Filename As String, ByVal Log As Log)
        ' Set up logic to replicate data from a provider that can return
        ' multiple recordsets simultaneously, but provide each in its
        ' own spreadsheet tab

        Dim iTbl As Integer
        Dim fu As FileUtil = New FileUtil

        ' Get a temp filename - must not exist, but with extension
        Filename = fu.GetTempFilename(".xls")
        ' The copy overwrites any existing file, and its attributes are then reset so that a
        ' read-only template does not produce a copy Jet cannot write to.
        System.IO.File.Copy(fu.GetBinFolderFullFilename(MasterFile), Filename, True)
        System.IO.File.SetAttributes(Filename, FileAttributes.Normal)

        ' Populate spreadsheet with data
        For iTbl = 1 To DS.Tables.Count
            ' Every table beyond MaxSheets logs the warning on its own loop pass, so 17 tables log
            ' it twice, on passes 16 and 17.
            If iTbl > MaxSheets Then
                Log.Add("Only " & MaxSheets & " allowed; Sheets " & iTbl & " to " & DS.Tables.Count & " will not be set")
            Else
                ' Before sheet n is filled, its untouched heading row is copied into a new sheet
                ' n+1, so the next table has a row to update. The last table needs no following
                ' sheet. For 3 tables the order is: copy 1→2, fill 1, copy 2→3, fill 2, fill 3.
                If iTbl < DS.Tables.Count Then InsertColHeadings(iTbl, iTbl + 1, Filename, Log)
                GenerateSheet(DS.Tables(iTbl - 1), iTbl, Filename, Log)
            End If
        Next iTbl

    End Sub

    ''' <summary>
    ''' HDR=YES makes the source sheet's first row supply the names col1 onward, and SELECT ... INTO
    ''' creates the target sheet with those names as its heading row. Errors are logged rather than
    ''' raised, and the connection is closed either way.
    ''' </summary>
    Private Shared Sub InsertColHeadings(ByVal FromSheet As Integer, ByVal ToSheet As Integer, ByVal Filename As String, ByVal Log As Log)
        Dim sSQL As String, Cmd As OleDbCommand
        Dim cnExcel As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filename & ";Extended Properties='Excel 8.0;HDR=YES;MAXSCANROWS=1'")
        cnExcel.Open()
        sSQL = "SELECT " & GetAllColNames() & " INTO [Sheet" & ToSheet & "] FROM [Sheet" & FromSheet & "$]"
        Cmd = New OleDbCommand(sSQL, cnExcel)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As OleDbException
            Log.Add("Error inserting column headings: " & ex.Message)
        End Try
        cnExcel.Close()
    End Sub

    ''' <summary>
    ''' With HDR=NO, Jet names the columns F1, F2 and so on and treats the heading row as data,
    ''' which lets the UPDATE below overwrite it. Rows are then appended in this order: the table
    ''' rows, a blank row, a timestamp, and for unregistered copies two more lines.
    ''' </summary>
    Private Shared Function GenerateSheet(ByVal Tbl As DataTable, ByVal SheetNumber As Integer, ByVal Filename As String, ByVal Log As Log)
        ' Receives a table in a dataset
        ' Updates a new spreadsheet at the (already open) stream
        Dim n As Integer, Daptr As OleDbDataAdapter
        Dim cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filename & ";Extended Properties='Excel 8.0;HDR=NO;MAXSCANROWS=1'")
        Dim sSQL As String, sCols As String = ""
        Dim Cmd As OleDbCommand

        ' Open the db connection
        cn.Open()

        ' Set column headings
        For n = 0 To Tbl.Columns.Count - 1
            ' sCols builds the insert column list "F1, F2, ...". sSQL builds "Fn = 'name'" pairs
            ' with single quotes doubled, so a heading like O'Neil stays one literal.
            sCols = sCols & IIf(sCols = "", "", ", ") & "F" & CStr(n + 1)
            sSQL = sSQL & IIf(sSQL = "", "", ", ") & "F" & CStr(n + 1) & " = '" & Replace(Tbl.Columns.Item(n).ColumnName, "'", "''") & "'"
        Next
        ' The remaining columns up to MaxCols are set to NULL, which clears the template headings.
        ' A 3-column table sets F1 to F3 to its names and F4 to F127 to NULL.
        For n = Tbl.Columns.Count To MaxCols - 1
            sSQL = sSQL & IIf(sSQL = "", "", ", ") & "F" & CStr(n + 1) & " = NULL"
        Next
        ' With no WHERE clause the UPDATE touches every row of the sheet, which at this point
        ' holds only the copied heading row.
        sSQL = "UPDATE [Sheet" & SheetNumber & "$] SET " & sSQL
        Cmd = New OleDbCommand(sSQL, cn)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As System.Data.OleDb.OleDbException
            Log.Add("Error setting column headings on sheet " & SheetNumber & ": " & ex.Message)
        End Try
        Cmd = Nothing

        ' Set up data adapter
        Daptr = New OleDbDataAdapter("Select " & GetAllColNames() & " From [Sheet" & SheetNumber & "$]", cn)
        With Daptr
            .InsertCommand = New OleDbCommand("Insert Into [Sheet" & SheetNumber & "$] (" & sCols & ") " & _
                "VALUES (" & Replace(sCols, "col", "@prm") & ")", cn)
        End With
        Dim DBType As OleDbType
        ' OLE DB parameters bind by position, so one parameter is added per column in column
        ' order, each reading from the DataRow column of the same name.
        For n = 0 To Tbl.Columns.Count - 1
            ' Assign parameters to insert command
            DBType = DataTypeSystemToOLEDB(Tbl.Columns.Item(n).DataType)
            ' 0 is OleDbType.Empty, which means the type could not be mapped. That column's
            ' parameter stays NULL, so the parameters after it still line up with their columns.
            If DBType = 0 Then
                Log.Add("Could not map column " & Tbl.Columns.Item(n).ColumnName _
                    & " system type " & Tbl.Columns(n).DataType.Name & " to OLEDB type")
                Daptr.InsertCommand.Parameters.Add("@prm" & n + 1, OleDbType.VarChar).Value = DBNull.Value
            Else
                ' The size falls back to 1024 when MaxLength is unset, which is -1 for non-string
                ' columns. For example, an Int32 column gets 1024 and a string column with
                ' MaxLength 50 gets 50.
                Daptr.InsertCommand.Parameters.Add("@prm" & n + 1, DBType, IIf(Tbl.Columns.Item(n).MaxLength <= 0, 1024, Tbl.Columns.Item(n).MaxLength), Tbl.Columns(n).ColumnName)
            End If
        Next

        ' Populate data (and close connection)
        Try
            ' Update runs the InsertCommand for each row still in the Added state; rows whose
            ' changes were already accepted are not inserted.
            Daptr.Update(Tbl)
        Catch ex As System.Data.OleDb.OleDbException
            Log.Add("Error loading data into sheet " & SheetNumber & ": " & ex.Message)
        End Try
        Daptr = Nothing

        ' Insert two blank lines
        sSQL = "INSERT INTO [Sheet" & SheetNumber & "$] (F1) VALUES (' ')"
        Cmd = New OleDbCommand(sSQL, cn)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As System.Data.OleDb.OleDbException
            Log.Add("Error inserting blank line into sheet " & SheetNumber & ": " & ex.Message)
        End Try
        ' The #...# form is a Jet date literal, so the timestamp lands as a date cell. Jet reads
        ' it month first, whatever the machine's culture.
        sSQL = "INSERT INTO [Sheet" & SheetNumber & "$] (F1) VALUES (#" & Now.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#)"
        Cmd = New OleDbCommand(sSQL, cn)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            Log.Add("Error inserting time stamp into sheet " & SheetNumber & ": " & ex.Message)
        End Try
        ' Unregistered copies get two extra rows after the timestamp. Both inserts share one Try,
        ' so if the first fails the second is not attempted.
        Dim l As License = New License
        If Not l.IsRegistered Then
            Try
                sSQL = "INSERT INTO [Sheet" & SheetNumber & "$] (F1) VALUES ('generated by " & Application.ProductName & "')"
                Cmd = New OleDbCommand(sSQL, cn)
                Cmd.ExecuteNonQuery()
                sSQL = "INSERT INTO [Sheet" & SheetNumber & "$] (F1) VALUES ('http://www.vendor.example')"
                Cmd = New OleDbCommand(sSQL, cn)
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Log.Add("Error inserting program name into sheet " & SheetNumber & ": " & ex.Message)
            End Try
        End If
        l = Nothing
        cn.Close()
    End Function

    ''' <summary>
    ''' Matches on the full type name. Any type not listed, Object included, returns 0 for the
    ''' caller to log. Byte and Byte[] both map to a long binary type.
    ''' </summary>
    Private Shared Function DataTypeSystemToOLEDB(ByVal SystemType As Type) As OleDbType
        Select Case SystemType.ToString
            Case "System.Boolean" : Return OleDbType.Boolean
            Case "System.Byte", "System.Byte[]" : Return OleDbType.LongVarBinary
            Case "System.Char" : Return OleDbType.Char
            Case "System.DateTime" : Return OleDbType.Date
            Case "System.Decimal" : Return OleDbType.Decimal
            Case "System.Double" : Return OleDbType.Double
            Case "System.Guid" : Return OleDbType.Guid
            Case "System.Int16" : Return OleDbType.SmallInt
            Case "System.Int32" : Return OleDbType.Integer
            Case "System.Int64" : Return OleDbType.BigInt
            Case "System.SByte" : Return OleDbType.TinyInt
            Case "System.Single" : Return OleDbType.Single
            Case "System.String" : Return OleDbType.VarChar
            Case "System.TimeSpan" : Return OleDbType.DBTime
            Case "System.UInt16" : Return OleDbType.UnsignedSmallInt
            Case "System.UInt32" : Return OleDbType.UnsignedInt
            Case "System.UInt64" : Return OleDbType.UnsignedBigInt
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Builds "col1, col2, ..., col127". InsertColHeadings only works if these names form the
    ''' heading row of the sheet it reads with HDR=YES.
    ''' </summary>
    Private Shared Function GetAllColNames() As String
        Dim i As Integer, sFields As String = ""
        For i = 1 To MaxCols
            sFields = sFields & IIf(i = 1, "", ", ") & "col" & CStr(i)
        Next
        Return sFields
    End Function

    ''' <summary>
    ''' Returns a bubble-sorted array of distinct OLEProviders
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAllOleDbProviders() As System.Collections.DictionaryEntry()
        ' Scans every CLSID under HKEY_CLASSES_ROOT and keeps the entries SearchKeys recognises:
        ' Key holds the ProgID value and Value holds the provider's description.
        Dim ProviderInfo As System.Collections.DictionaryEntry
        ' Starts with one empty slot and count at -1, so the first provider found fills slot 0. If
        ' none is found, the single empty entry is returned.
        Dim Providers(0) As System.Collections.DictionaryEntry
        Dim I As Integer
        Dim J As Integer
        Dim count As Short = -1

        'Open the ROOT registry key
        Dim RK As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot

        'Find the OLEProvider subkey
        Dim subkey As RegistryKey = RK.OpenSubKey("CLSID", False)

        'Get and loop through the subkeys
        Dim subkeyNames() As String = subkey.GetSubKeyNames
        For I = 0 To subkeyNames.Length - 1
            Dim key As RegistryKey = subkey.OpenSubKey(subkeyNames(I), False)
            'Search the key for the OLEDB provider
            ProviderInfo = SearchKeys(key)
            key.Close()

            'If the key was retrieved populate the Providers array
            If ProviderInfo.Key IsNot Nothing Then
                count += 1
                ReDim Preserve Providers(count)
                Providers(count) = ProviderInfo
            End If
        Next
        subkey.Close()

        'Sort the array 
        For I = 1 To Providers.Length
            For J = 1 To Providers.Length - I
                If LCase(Providers(J - 1).Value) > LCase(Providers(J).Value) Then
                    Dim id As String = Providers(J).Key
                    Dim Value As String = Providers(J).Value

                    Providers(J).Key = Providers(J - 1).Key
                    Providers(J).Value = Providers(J - 1).Value
                    Providers(J - 1).Key = id
                    Providers(J - 1).Value = Value
                End If
            Next
        Next

        Return Providers
    End Function

    ''' <summary>
    ''' Tests if the registry key has the OLEDB provider sub-key 
    ''' </summary>
    ''' <param name="key">Registry key that is checked for the OLEDB provider</param>
    ''' <returns>entry containing the Guid information</returns>
    ''' <remarks></remarks>
    Private Shared Function SearchKeys(ByVal key As Microsoft.Win32.RegistryKey) As System.Collections.DictionaryEntry
        Dim ProviderEntry As System.Collections.DictionaryEntry = Nothing

        'If there is a OLE DB Provider subkey then get its Guid and type definition
        Dim subkey As Microsoft.Win32.RegistryKey = key.OpenSubKey("OLE DB Provider")
        If Not subkey Is Nothing Then
            Dim entryname() As String
            ProviderEntry = New System.Collections.DictionaryEntry

            entryname = subkey.GetValueNames
            'Save the GUID and Name of the Provider in Entry() variable
            Dim progIdKey As Microsoft.Win32.RegistryKey = key.OpenSubKey("ProgID", False)
            ' The ProgID key is read with the first value name taken from the OLE DB Provider
            ' subkey, so both reads use the same value name.
            ProviderEntry.Key = progIdKey.GetValue(entryname(0))
            progIdKey.Close()

            entryname = subkey.GetValueNames
            ProviderEntry.Value = subkey.GetValue(entryname(0))
            subkey.Close()
        End If
        Return ProviderEntry
    End Function

End Class
