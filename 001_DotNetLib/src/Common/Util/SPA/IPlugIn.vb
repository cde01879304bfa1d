' A pluggable component that also exposes a read-only name.
Namespace Common.Util.SPA
    Public Interface IPlugIn
        Inherits IPluggable
        ReadOnly Property Name() As String
    End Interface
End Namespace
