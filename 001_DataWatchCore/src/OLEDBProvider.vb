''' <summary>
''' Holds an OLE DB provider as a pair of strings, the code passed to the data API and the name
''' shown to users; the constants supply ready-made code and name pairs for the constructor.
''' </summary>
Public Class OLEDBProvider

    Public Const OLEDB_JetCode As String = "microsoft.jet.oledb.4.0"
    Public Const OLEDB_JetName As String = "Microsoft Jet 4.0 (Access, Excel)"

    Public Const OLEDB_otherCode As String = ""
    Public Const OLEDB_otherName As String = "Other"

    'provider.codeValue plain text API string value
    Private m_Code As String
    'provider.Name  text to be displayed by application
    Private m_Name As String

    ''' <summary>
    ''' Stores both arguments without checks, so either may be Nothing or empty.
    ''' </summary>
    Public Sub New(ByVal Code As String, ByVal name As String)
        Me.m_Code = Code
        Me.m_Name = name
    End Sub

    Public Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal Value As String)
            m_Code = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

End Class
