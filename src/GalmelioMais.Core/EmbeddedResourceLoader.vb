Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>
''' Reads a text file that the calling assembly embeds as a resource.
''' </summary>
Public NotInheritable Class EmbeddedResourceLoader

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The text of the calling assembly's embedded resource named fileName (its manifest name ends
    ''' with fileName, whatever namespace or folder prefix it carries).
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function LoadEmbeddedText(fileName As String) As String
        Dim caller As Assembly = Assembly.GetCallingAssembly()
        Dim name As String = caller.GetManifestResourceNames().FirstOrDefault(Function(n) n = fileName OrElse n.EndsWith("." & fileName, StringComparison.OrdinalIgnoreCase))
        If name Is Nothing Then Throw New FileNotFoundException("No embedded resource " & fileName & " in " & caller.GetName().Name & ".", fileName)
        Using reader As New StreamReader(caller.GetManifestResourceStream(name))
            Return reader.ReadToEnd()
        End Using
    End Function

End Class
