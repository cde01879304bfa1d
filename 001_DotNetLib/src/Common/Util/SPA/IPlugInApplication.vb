Namespace Common.Util.SPA
    ''' <summary>
    ''' The application as the plug-in sees it: the application instance and its name.
    ''' </summary>
    Public Interface IPlugInApplication(Of TApp)
        ReadOnly Property ApplicationProxy() As TApp
        ReadOnly Property Name() As String
    End Interface
End Namespace
