' Two class-only attributes that each carry a display name; PlugIn takes its name from
' PlugInAttribute and falls back to the class name when it is absent.
Namespace Common.Util.SPA.Attributes
<AttributeUsage(AttributeTargets.Class)> _
Public Class PlugInApplicationAttribute
    Inherits Attribute


    Public Property Name As String

    Public Sub New(name As String)
        Me.Name = name
    End Sub
End Class

<AttributeUsage(AttributeTargets.Class)> _
Public Class PlugInAttribute
    Inherits Attribute

    Public Property Name As String

    Public Sub New(name As String)
        Me.Name = name
    End Sub
End Class
End Namespace
