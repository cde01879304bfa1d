' Adds Started and Stopped events to the runnable lifecycle contract.
Namespace Common.Util.SPA.Runable
    Public Interface IRunnablePlugIn
        Inherits IRunnable
        Event Started As EventHandler
        Event Stopped As EventHandler
    End Interface
End Namespace
