Module Startup

    '   The real reason why we need this StartUp Module is because of
    '   The automatic HiDPI Support.  The sub' from the main form don't
    '   seem to want to run explicitly the Sub Main() if we put it on
    '   the DataWatch.frmMain class.

    <STAThread()> Sub Main()
        Dim oConductor As DataWatchCore.Conductor = New DataWatchCore.Conductor
        ' Run returns only when the program ends, so the release below happens at shutdown.
        oConductor.Run()
        oConductor = Nothing
    End Sub

End Module
