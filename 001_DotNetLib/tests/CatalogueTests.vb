Imports System.IO
Imports DotNetLib.Common.Files.MimetypeHelper
Imports DotNetLib.Common.Util.SPA
Imports DotNetLib.Common.Util.SPA.Attributes
Imports Microsoft.Win32

' WinForms under Mono and the working folder that MimetypePool uses are shared by the whole
' process, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MimetypePoolTests
    ''' <summary>
    ''' Mono's registry starts empty; every Windows has file associations with a DefaultIcon.
    ''' </summary>
    Private Shared Sub SeedRegistry()
        Registry.ClassesRoot.CreateSubKey(".txt").SetValue("", "txtfile")
        Registry.ClassesRoot.CreateSubKey("txtfile\DefaultIcon").SetValue("", "notepad.exe,0")
    End Sub

    <Fact> Sub StoresTheCatalogueAndReadsItBack()
        SeedRegistry()
        Dim oldDir = Environment.CurrentDirectory
        ' The test runs in a fresh temporary working folder because the pool writes MIME.TYPES
        ' into the current directory, as the File.Exists check below shows. The Finally block
        ' restores the previous folder.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))).FullName
        Try
            Dim first As New MimetypePool
            ' The lookup ignores case: ".PDF" returns the entry whose Extension is the lower-case
            ' ".pdf".
            Dim pdf = first.GetTypeByExtension(".PDF")
            Assert.Equal({"Portable Document Format", ".pdf", "application/pdf"}, {pdf.MimeTypeString, pdf.Extension, pdf.ContentType})
            Assert.NotNull(pdf.MimeIcon)
            Assert.Equal("True Type Font", first.GetTypeByExtension(".ttf").MimeTypeString)
            ' An unknown extension does not throw. It returns a catch-all entry whose Extension is
            ' ".???".
            Dim unknown = first.GetTypeByExtension(".zzz")
            Assert.Equal({"unbekannte Datei", ".???"}, {unknown.MimeTypeString, unknown.Extension})
            Assert.Equal("Ordner", first.GetFolder.MimeTypeString)
            Assert.Equal("Verknüpfung", first.GetLink.Extension)
            Assert.True(File.Exists("MIME.TYPES"))

            ' A second pool in the same folder reads the stored MIME.TYPES back, with the same
            ' extensions and descriptions in the same order and icons rebuilt. ".pdf" now carries
            ' "text/plain", so the content type does not survive the round trip.
            Dim second As New MimetypePool
            Assert.Equal(first.MimeTypes.Select(Function(m) m.Extension & m.MimeTypeString), second.MimeTypes.Select(Function(m) m.Extension & m.MimeTypeString))
            Assert.Equal("text/plain", second.GetTypeByExtension(".pdf").ContentType)
            Assert.NotNull(second.MimeTypes(0).MimeIcon)

            ' After the file is overwritten with unreadable text, the third pool falls back to the
            ' built-in catalogue. It has the same count and the original "application/pdf" content
            ' type.
            File.WriteAllText("MIME.TYPES", "kaputt")
            Dim third As New MimetypePool
            Assert.Equal(first.MimeTypes.Count, third.MimeTypes.Count)
            Assert.Equal("application/pdf", third.GetTypeByExtension(".pdf").ContentType)
        Finally
            Environment.CurrentDirectory = oldDir
        End Try
    End Sub
End Class

Public Class HostApp
    Implements IPlugInBasedApplication
    Public ReadOnly Property Name As String Implements IPlugInBasedApplication.Name
        Get
            Return "Host"
        End Get
    End Property
End Class

''' <summary>
''' The PlugIn attribute supplies the display name. PlainPlugIn has none, so its wrapper's Name
''' falls back to the class name.
''' </summary>
<PlugIn("Rechner")> Public Class CalcPlugIn
    Inherits PlugIn(Of HostApp)
End Class

Public Class PlainPlugIn
    Inherits PlugIn(Of HostApp)
End Class

Public Class PlugInTests
    <Fact> Sub WrapsAPlugInForItsApplication()
        Dim host As New HostApp
        ' The wrapper is built from the host and the plug-in type. The assertions check that the
        ' created plug-in's Application exposes this same host object and its Name.
        Dim wrapped As IApplicationPlugIn(Of CalcPlugIn) = New ApplicationPlugIn(Of CalcPlugIn)(host, GetType(CalcPlugIn))
        Assert.Equal("Rechner", wrapped.Name)
        Assert.Equal("Host", wrapped.PlugInProxy.Application.Name)
        Assert.Same(host, wrapped.PlugInProxy.Application.ApplicationProxy)
        Assert.Equal("PlainPlugIn", New ApplicationPlugIn(Of PlainPlugIn)(host, GetType(PlainPlugIn)).Name)
    End Sub
End Class
