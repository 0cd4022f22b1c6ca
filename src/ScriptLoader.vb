Imports System.CodeDom.Compiler
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.CodeAnalysis
Imports Microsoft.CodeAnalysis.VisualBasic

''' <summary>
''' Compiles a site script (Visual Basic source) in memory with Roslyn and creates its class.
''' The script is compiled against every assembly the running program has loaded (the framework,
''' Microsoft.VisualBasic, Interfaces), plus the file at referencePath when there is one. Only
''' errors are listed in the results, each with its line, so a script with warnings still loads.
''' </summary>
Friend NotInheritable Class ScriptLoader

    Public Enum LoadOptions
        [Default]
    End Enum

    Public Shared Function Compile(ByVal source As String, ByVal referencePath As String, ByVal options As LoadOptions) As CompilerResults
        Dim references As New List(Of MetadataReference)
        For Each loaded As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If Not loaded.IsDynamic AndAlso loaded.Location <> String.Empty Then references.Add(MetadataReference.CreateFromFile(loaded.Location))
        Next
        If File.Exists(referencePath) Then references.Add(MetadataReference.CreateFromFile(referencePath))

        Dim compilation As VisualBasicCompilation = VisualBasicCompilation.Create(Guid.NewGuid().ToString(), {VisualBasicSyntaxTree.ParseText(source)}, references, New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary))
        Dim results As New CompilerResults(New TempFileCollection())
        Using image As New MemoryStream()
            Dim emitted = compilation.Emit(image)
            For Each diagnostic As Diagnostic In emitted.Diagnostics
                If diagnostic.Severity = DiagnosticSeverity.Error Then
                    Dim start = diagnostic.Location.GetLineSpan().StartLinePosition
                    results.Errors.Add(New CompilerError(String.Empty, start.Line + 1, start.Character + 1, diagnostic.Id, diagnostic.GetMessage()))
                End If
            Next
            If emitted.Success Then results.CompiledAssembly = Assembly.Load(image.ToArray())
        End Using
        Return results
    End Function

    ''' <summary>
    ''' Creates the class whose ProgId or full name is typeName, as CreateObject does; Nothing when
    ''' the script holds no such class.
    ''' </summary>
    Public Shared Function CreateInstance(ByVal compiled As Assembly, ByVal typeName As String) As Object
        For Each candidate As Type In compiled.GetExportedTypes()
            If Marshal.GenerateProgIdForType(candidate) = typeName Then Return Activator.CreateInstance(candidate)
        Next
        Return Nothing
    End Function

End Class
