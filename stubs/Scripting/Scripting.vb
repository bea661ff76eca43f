' Stand-in for the Windows Scripting Runtime (the COM library scrrun.dll), which is not to be had
' under Mono: only the members that Form1.GetFiles calls, working on the real folder through System.IO.

Public Class FileSystemObject
    Public Function GetFolder(ByVal FolderPath As String) As Folder
        Return New Folder(FolderPath)
    End Function
End Class

Public Class Folder
    Public ReadOnly Path As String

    Friend Sub New(ByVal FolderPath As String)
        Path = IO.Path.GetFullPath(FolderPath)
    End Sub

    Public ReadOnly Property Files As IEnumerable(Of File)
        Get
            Return IO.Directory.GetFiles(Path).Select(Function(FilePath) New File(FilePath)).ToArray()
        End Get
    End Property

    Public ReadOnly Property SubFolders As IEnumerable(Of Folder)
        Get
            Return IO.Directory.GetDirectories(Path).Select(Function(SubPath) New Folder(SubPath)).ToArray()
        End Get
    End Property
End Class

Public Class File
    Private FilePath As String

    Friend Sub New(ByVal FilePath As String)
        Me.FilePath = FilePath
    End Sub

    Public ReadOnly Property Path As String
        Get
            Return FilePath
        End Get
    End Property

    ''' <summary>Setting the name renames the file on disk, in its folder.</summary>
    Public Property Name As String
        Get
            Return IO.Path.GetFileName(FilePath)
        End Get
        Set(ByVal value As String)
            Dim NewPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(FilePath), value)
            If NewPath <> FilePath Then IO.File.Move(FilePath, NewPath)
            FilePath = NewPath
        End Set
    End Property
End Class
