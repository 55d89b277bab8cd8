Module Program
    Function Main(ByVal args As String()) As Integer
        Dim result = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        ' The runner then starts a watchdog on the thread pool. Mono aborts the process when it
        ' exits while that thread is still starting its timer, so it is given time to start.
        Threading.Thread.Sleep(200)
        Return result
    End Function
End Module
