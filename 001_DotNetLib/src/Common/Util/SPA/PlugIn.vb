' Base class for plug-ins. Construction gives each plug-in a name and an empty application holder,
' and ApplicationPlugIn later fills that holder's Name and ApplicationProxy by reflection through
' the public Application property.
Imports DotNetLib.Common.Util.SPA.Attributes
Namespace Common.Util.SPA
Public MustInherit Class PlugIn(Of TApp)
    Implements IPlugIn

    Private m_Application As IPlugInApplication(Of TApp)
    Private m_Name As String

    Public Property Application As IPlugInApplication(Of TApp)
        Get
            Return m_Application
        End Get
        Friend Set(value As IPlugInApplication(Of TApp))
            m_Application = value
        End Set
    End Property

    Public ReadOnly Property Name As String Implements IPlugIn.Name
        Get
            Return m_Name
        End Get
    End Property

    Protected Sub New()
        Application = New PlugInApplication(Of TApp)
        Dim t = Me.GetType
        Dim attr = SPAHelper.GetAttribute(Of PlugInAttribute)(t)
        ' With no attribute found, a class named ReportPlugIn gets the name "ReportPlugIn".
        m_Name = If(attr Is Nothing, t.Name, attr.Name)
    End Sub

End Class

Friend Class PlugInApplication(Of TApp)
    Implements IPlugInApplication(Of TApp)
    Public Property ApplicationProxy As TApp Implements IPlugInApplication(Of TApp).ApplicationProxy

    Public Property Name As String Implements IPlugInApplication(Of TApp).Name

End Class

End Namespace
