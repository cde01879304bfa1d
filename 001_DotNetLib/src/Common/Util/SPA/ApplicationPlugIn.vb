Namespace Common.Util.SPA
''' <summary>
''' A class to connect the <see cref="IPlugIn"/> object with the <see cref="IApplicationPlugIn(Of TPlugIn)"/> object.
''' </summary>
''' <typeparam name="TPlugIn">The wrapped plug-in type that has to implement the <see cref="IPlugIn"/> interface.</typeparam>
''' <remarks>
''' <para>This class is a wrapper for <see cref="IPlugIn"/>: it creates the plug-in instance and passes the <see cref="IPlugInBasedApplication"/> object to the Application property of the plug-in.</para>
''' </remarks>
Public Class ApplicationPlugIn(Of TPlugIn)
    Implements IApplicationPlugIn(Of TPlugIn)

    Private m_Name As String
    Private m_PlugInProxy As TPlugIn

    Public ReadOnly Property Name As String Implements IApplicationPlugIn(Of TPlugIn).Name
        Get
            Return m_Name
        End Get
    End Property

    Public ReadOnly Property PlugInProxy As TPlugIn Implements IApplicationPlugIn(Of TPlugIn).PlugInProxy
        Get
            Return m_PlugInProxy
        End Get
    End Property

    ''' <summary>
    ''' Create a new <see cref="ApplicationPlugIn(Of TPlugIn)"/> instance. A plugInApplication must implement <see cref="IPlugInBasedApplication"/>.
    ''' </summary>
    Public Sub New(plugInApplication As IPlugInBasedApplication, plugInType As Type)
        ' plugInType must be creatable without arguments and convertible to TPlugIn, or this
        ' throws.
        m_PlugInProxy = CType(Activator.CreateInstance(plugInType), TPlugIn)
        ' Looked up by name on the runtime type, so the plug-in must expose an "Application"
        ' property that returns a non-null object with settable Name and ApplicationProxy
        ' properties.
        Dim appProperty = PlugInProxy.GetType.GetProperty("Application")
        Dim appInstance = appProperty.GetValue(PlugInProxy, Nothing)
        Dim appInstanceType = appInstance.GetType
        appInstanceType.GetProperty("Name").SetValue(appInstance, plugInApplication.Name, Nothing)
        appInstanceType.GetProperty("ApplicationProxy").SetValue(appInstance, plugInApplication, Nothing)
        ' TPlugIn instances must also implement IPlugIn. CObj lets DirectCast work on the open
        ' generic type.
        m_Name = DirectCast(CObj(PlugInProxy), IPlugIn).Name
    End Sub

End Class
End Namespace
