Imports DotNetLib
#If Not WINRT Then
Imports System.Runtime.InteropServices

Namespace Global.Shell32
''' <summary>
''' Base of IShellDispatch2; none of its members are called here.
''' </summary>
<ComImport(), Guid("D8F015C0-C278-11CE-A49E-444553540000"), TypeIdentifier()> _
Public Interface IShellDispatch
End Interface
End Namespace
#End If
