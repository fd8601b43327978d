' Stand-in for one member of Microsoft.VisualBasic, Err.Raise, compiled into DataWatchCore. Under
' Mono's Microsoft.VisualBasic, Err.Raise(94800, , "...") throws a FormatException with Mono's own
' text instead of an exception carrying the description given, as .NET does. This module's Err
' takes over Conductor's unchanged call, and its Raise throws an exception with the description.
Friend Module ErrStandIn

    Friend ReadOnly Property Err As RaisedError
        Get
            Return New RaisedError
        End Get
    End Property

    Friend Class RaisedError
        Public Sub Raise(ByVal Number As Integer, Optional ByVal Source As Object = Nothing, Optional ByVal Description As Object = Nothing)
            Throw New Exception(CStr(Description))
        End Sub
    End Class

End Module
