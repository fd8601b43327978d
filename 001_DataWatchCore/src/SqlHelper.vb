Imports System.Data.SqlClient

''' <summary>
''' Runs commands on SQL Server. Each call opens and closes its own connection.
''' </summary>
Public Class SqlHelper

    ''' <summary>
    ''' Fill opens and closes the connection itself, so no Open call is needed here, and the
    ''' returned DataSet stays usable after the Using block disposes the connection.
    ''' </summary>
    Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String) As DataSet
        Using cn As New SqlConnection(connectionString)
            Dim cmd As New SqlCommand(commandText, cn)
            cmd.CommandType = commandType
            Dim ds As New DataSet
            Dim da As New SqlDataAdapter(cmd)
            ' Filled rows keep the Added state instead of Unchanged, so an adapter Update given
            ' this DataSet would insert them as new rows.
            da.AcceptChangesDuringFill = False
            da.Fill(ds)
            Return ds
        End Using
    End Function

    Public Shared Function ExecuteNonQuery(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String) As Integer
        Using cn As New SqlConnection(connectionString)
            Dim cmd As New SqlCommand(commandText, cn)
            cmd.CommandType = commandType
            ' Unlike Fill, ExecuteNonQuery needs an already open connection.
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

End Class
