' Stand-in for the Windows Shell (Shell.Application), a host program these machines lack.
' Only what Form1.UnZip calls: NameSpace(path), a folder's Items and CopyHere, which unpacks a zip.
<System.Runtime.InteropServices.ProgId("Shell.Application")>
Public Class ShellApplication
    Public Function [NameSpace](ByVal path As String) As ShellFolder
        Return New ShellFolder(path)
    End Function
End Class

Public Class ShellFolder
    Public ReadOnly Path As String

    Public Sub New(ByVal path As String)
        Me.Path = path
    End Sub

    ' The items of a folder or zip stand for the folder itself.
    Public ReadOnly Property Items As ShellFolder
        Get
            Return Me
        End Get
    End Property

    Public Sub CopyHere(ByVal items As ShellFolder, ByVal options As Integer)
        System.IO.Compression.ZipFile.ExtractToDirectory(items.Path, Path)
    End Sub
End Class
