' Extends IShellDispatch with NameSpace, which takes a VARIANT directory argument and returns a
' Folder interface; it is excluded when WINRT is defined.
Imports DotNetLib
#If Not WINRT Then
Imports System.Runtime.InteropServices

Namespace Global.Shell32
<ComImport(), Guid("A4C6892C-3BA9-11D2-9DEA-00C04FB16162"), TypeIdentifier()> _
Public Interface IShellDispatch2
	Inherits IShellDispatch
	#Region "Methods"
	<DispId(1610743810)> _
   Function [NameSpace](<[In](), MarshalAs(UnmanagedType.[Struct])> ByVal vDir As Object) As <MarshalAs(UnmanagedType.Interface)> Folder
	#End Region
End Interface
End Namespace
#End If
