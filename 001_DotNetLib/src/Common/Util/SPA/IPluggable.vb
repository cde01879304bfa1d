Namespace Common.Util.SPA
    ''' <summary>
    ''' Marks what takes part in the plug-in system: plug-ins and the applications that load them.
    ''' </summary>
    Public Interface IPluggable
    End Interface
End Namespace
