' Stand-in for the VB runtime's Microsoft.VisualBasic.Devices.Computer, declared under the same
' full name so that the launcher's _computer takes it without a change to its calls.
' Mono's FileSystemProxy.DeleteFile(file, showUI, recycle) calls DeleteDirectory and throws
' DirectoryNotFoundException for every file. This class replaces that one member with the shared
' Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile, which works, and hands every other member
' to the real runtime.
Namespace Microsoft.VisualBasic.Devices
    Friend Class Computer
        Inherits ServerComputer

        Public ReadOnly Property Audio As New Audio

        Public Shadows ReadOnly Property FileSystem As New SystemeDeFichiers(MyBase.FileSystem)
    End Class

    Friend Class SystemeDeFichiers
        Private ReadOnly _reel As MyServices.FileSystemProxy

        Public Sub New(reel As MyServices.FileSystemProxy)
            _reel = reel
        End Sub

        Public Sub DeleteFile(file As String, showUI As FileIO.UIOption, recycle As FileIO.RecycleOption)
            FileIO.FileSystem.DeleteFile(file, showUI, recycle)
        End Sub

        Public Function FileExists(file As String) As Boolean
            Return _reel.FileExists(file)
        End Function

        Public Function DirectoryExists(directory As String) As Boolean
            Return _reel.DirectoryExists(directory)
        End Function

        Public Sub CreateDirectory(directory As String)
            _reel.CreateDirectory(directory)
        End Sub

        Public Sub WriteAllText(file As String, text As String, append As Boolean, encoding As System.Text.Encoding)
            _reel.WriteAllText(file, text, append, encoding)
        End Sub

        Public Function ReadAllText(file As String, encoding As System.Text.Encoding) As String
            Return _reel.ReadAllText(file, encoding)
        End Function

        Public Sub CopyFile(source As String, destination As String, overwrite As Boolean)
            _reel.CopyFile(source, destination, overwrite)
        End Sub

        Public Sub RenameFile(file As String, newName As String)
            _reel.RenameFile(file, newName)
        End Sub
    End Class
End Namespace
