' Stands in for the COM class Scripting.FileSystemObject (scrrun.dll), which CreateObject makes
' here from the ProgId; the members frmHoshu and frmS0036 call, done with System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Sub CopyFile(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
        File.Copy(Source, Destination, OverWriteFiles)
    End Sub

    ''' <summary>
    ''' Throws when the folder already exists, as the COM method does.
    ''' </summary>
    Public Function CreateFolder(ByVal Path As String) As DirectoryInfo
        If Directory.Exists(Path) Then Throw New IOException("File already exists: " & Path)
        Return Directory.CreateDirectory(Path)
    End Function

    ''' <summary>
    ''' Throws when the file does not exist, as the COM method does.
    ''' </summary>
    Public Sub DeleteFile(ByVal FileSpec As String)
        If Not File.Exists(FileSpec) Then Throw New FileNotFoundException("File not found", FileSpec)
        File.Delete(FileSpec)
    End Sub

End Class
