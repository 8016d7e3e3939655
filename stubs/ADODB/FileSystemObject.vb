' Stands in for the COM class Scripting.FileSystemObject (scrrun.dll), created late-bound with
' CreateObject("Scripting.FileSystemObject"): Mono's CreateObject finds it by its ProgId.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        Public Sub CopyFile(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            File.Copy(Local(Source), Local(Destination), OverWriteFiles)
        End Sub

        ''' <summary>
        ''' Force is ignored and wildcards are not expanded, unlike the COM class, which handles
        ''' both.
        ''' </summary>
        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            If Not File.Exists(Local(FileSpec)) Then Throw New FileNotFoundException("File not found", FileSpec)
            File.Delete(Local(FileSpec))
        End Sub

        Public Sub CreateFolder(ByVal Path As String)
            If Directory.Exists(Local(Path)) OrElse File.Exists(Local(Path)) Then Throw New IOException("File already exists")
            Directory.CreateDirectory(Local(Path))
        End Sub

        Private Shared Function Local(ByVal p As String) As String
            Return p.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        End Function

    End Class

End Namespace
