''' <summary>
''' A temporary file made for one run: an attachment, or (as GadamiChart) a chart image. Dispose
''' deletes the file.
''' </summary>
Public Class GadamiFile
    Implements IDisposable

    Public _FullFilename As String
    Public _Filename As String

    Public Sub New(ByVal fullFilename As String)
        _FullFilename = fullFilename
        _Filename = System.IO.Path.GetFileName(fullFilename)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            System.IO.File.Delete(_FullFilename)
        Catch ex As Exception
        End Try
    End Sub

End Class

''' <summary>
''' A chart image with its place in the report: the table it belongs to, its size and its location
''' (top, left, right or bottom).
''' </summary>
Public Class GadamiChart
    Inherits GadamiFile

    Public _Tablenumber As Integer
    Public _Height As String
    Public _Width As String
    Public _Location As String

    Public Sub New(ByVal fullFilename As String, ByVal tableNumber As Integer, ByVal height As String, ByVal width As String, ByVal location As String)
        MyBase.New(fullFilename)
        _Tablenumber = tableNumber
        _Height = height
        _Width = width
        _Location = location
    End Sub

End Class
