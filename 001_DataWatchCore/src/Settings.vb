''' <summary>
''' Exposes two shared flags kept in the registry through RegUtil under their own names. Each getter
''' reads the registry on every access and returns True when the read fails or finds nothing.
''' Otherwise it returns the stored text.
''' </summary>
Public Class Settings


    Public Shared Property CSVHeader()
        Get
            Dim regUtil As New RegUtil
            Dim rtn As String
            Try
                rtn = regUtil.GetValue("CSVHeader")
            Catch ex As Exception
                rtn = ""
            End Try
            ' Nothing compares equal to "" here, so a missing value also takes the default.
            If rtn = "" Then
                Return True 'Default csv to hv header
            Else
                Return rtn
            End If
        End Get
        Set(ByVal Value)
            Dim regUtil As New RegUtil
            ' The untyped Value is converted to text, so True is stored as "True".
            regUtil.SetValue("CSVHeader", Value)
        End Set
    End Property

    Public Shared Property Hyperlink()
        Get
            Dim regUtil As New RegUtil
            Dim rtn As String
            Try
                rtn = regUtil.GetValue("Hyperlink")
            Catch ex As Exception
                rtn = ""
            End Try
            If rtn = "" Then
                Return True
            Else
                Return rtn
            End If
        End Get
        Set(ByVal Value)
            Dim regUtil As New RegUtil
            regUtil.SetValue("Hyperlink", Value)
        End Set
    End Property
End Class
