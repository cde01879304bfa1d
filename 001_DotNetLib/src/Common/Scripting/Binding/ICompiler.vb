#If Not WINRT Then
Imports System.CodeDom.Compiler
#End If
Imports System.Collections.Specialized

Namespace Common.Scripting.Binding
''' <summary>Represents a compiler abstraction.</summary>
Public Interface ICompiler
    ''' <summary>Gets the compiler name.</summary>
    ''' <value>The compiler name.</value>
    ReadOnly Property Name() As String

    ''' <summary>Gets or sets the compilation results.</summary>
    ''' <value>The compile results.</value>
    Property Results() As CompilerResults

    ''' <summary>Gets or sets the script extension.</summary>
    ''' <value>The script extension.</value>
    Property ScriptExtension() As String

    ''' <summary>Gets or sets the assembly references.</summary>
    ''' <value>The assembly references.</value>
    Property AssemblyReferences() As List(Of String)

    ''' <summary>Gets or sets the compiler options.</summary>
    ''' <value>The compiler options.</value>
    Property CompilerOptions() As Dictionary(Of String, String)

    ''' <summary>Gets or sets embedded resources.</summary>
    ''' <value>The embedded resources.</value>
    Property EmbeddedResources() As StringCollection

    ''' <summary>Compiles the specified code.</summary>
    ''' <param name="param">The parameters.</param>
    ''' <param name="source">Source code to compile.</param>
    ''' <returns><c>true</c> if no errors occured, <c>false</c> otherwise.</returns>
    Function Compile(ByVal param As CompilerParameters, ByVal source As String) As Boolean
End Interface
End Namespace
