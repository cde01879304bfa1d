' Lifecycle contract for something that can be started, stopped and waited on.
Namespace Common.Util.SPA.Runable
    Public Interface IRunnable
        Sub Start()
        Sub [Stop]()
        Sub WaitToStop()
    End Interface
End Namespace
