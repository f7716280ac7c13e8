'------------------------------------------------------------------------
'スタブ: Microsoft Scripting Runtime (COM) の代わり。
'Form1 が呼ぶ FolderExists と CopyFolder だけを .NET の System.IO で行う。
'------------------------------------------------------------------------
Public Interface IFileSystem3
    Function FolderExists(FolderSpec As String) As Boolean
    Sub CopyFolder(Source As String, Destination As String)
End Interface

Public Class FileSystemObject
    Implements IFileSystem3

    'フォルダの有無
    Public Function FolderExists(FolderSpec As String) As Boolean Implements IFileSystem3.FolderExists
        Return Directory.Exists(FolderSpec)
    End Function

    'Source の中身をサブフォルダごと Destination へコピー (同名ファイルは上書き)
    Public Sub CopyFolder(Source As String, Destination As String) Implements IFileSystem3.CopyFolder
        Directory.CreateDirectory(Destination)
        For Each f As String In Directory.GetFiles(Source)
            File.Copy(f, Path.Combine(Destination, Path.GetFileName(f)), True)
        Next
        For Each d As String In Directory.GetDirectories(Source)
            CopyFolder(d, Path.Combine(Destination, Path.GetFileName(d)))
        Next
    End Sub

End Class
