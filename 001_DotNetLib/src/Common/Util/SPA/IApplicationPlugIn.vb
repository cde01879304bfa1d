Namespace Common.Util.SPA
    ''' <summary>
    ''' A plug-in as the application sees it: its name and the plug-in instance.
    ''' </summary>
    Public Interface IApplicationPlugIn(Of TPlugIn)
        ReadOnly Property Name() As String
        ReadOnly Property PlugInProxy() As TPlugIn
    End Interface
End Namespace
