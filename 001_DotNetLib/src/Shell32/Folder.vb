' COM interop declaration of a folder interface, compiled only when WINRT is not defined.
Imports DotNetLib
#If Not WINRT Then
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Global.Shell32
''' <summary>
''' The Guid identifies the COM interface, and DefaultMember makes Title the default property in
''' Visual Basic.
''' </summary>
<ComImport(), Guid("BBCBDE60-C3FF-11CE-8350-444553540000"), TypeIdentifier(), DefaultMember("Title")> _
Public Interface Folder
	#Region "Members"
	<DispId(0)> _
   ReadOnly Property Title() As <MarshalAs(UnmanagedType.BStr)> String
	<DispId(1610743812)> _
   Function Items() As <MarshalAs(UnmanagedType.Interface)> FolderItems
	<DispId(1610743816)> _
   Sub CopyHere(<[In](), MarshalAs(UnmanagedType.[Struct])> ByVal vItem As Object, <[In](), [Optional](), MarshalAs(UnmanagedType.[Struct])> ByVal vOptions As Object)
	#End Region
End Interface
End Namespace
#End If
