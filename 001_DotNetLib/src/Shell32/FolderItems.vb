Imports DotNetLib
#If Not WINRT Then
Imports System.Runtime.InteropServices

Namespace Global.Shell32
''' <summary>
''' Returned by Folder.Items; none of its members are called here.
''' </summary>
<ComImport(), Guid("744129E0-CBE5-11CE-8350-444553540000"), TypeIdentifier()> _
Public Interface FolderItems
End Interface
End Namespace
#End If
