' Stand-in for Windows' COM shell Shell32, which this machine doesn't have: only the members that
' Form_Load calls to unpack the game folder's zip. A zip opened as a folder hands its entries on
' to the framework's zip support; CopyHere puts them in the target folder as the shell would,
' overwriting what is there.
Imports System.IO
Imports System.IO.Compression

Namespace Shell32
    Friend Class Shell
        Public Function [NameSpace](dossier As String) As Folder
            Return New Folder(dossier)
        End Function
    End Class

    Friend Class Folder
        Private ReadOnly _chemin As String

        Public Sub New(chemin As String)
            _chemin = chemin
        End Sub

        Public ReadOnly Property Items As FolderItems
            Get
                Return New FolderItems(_chemin)
            End Get
        End Property

        Public Sub CopyHere(elements As FolderItems, options As Integer)
            Using archive As ZipArchive = ZipFile.OpenRead(elements.Chemin)
                For Each entree As ZipArchiveEntry In archive.Entries
                    Dim cible As String = Path.Combine(_chemin, entree.FullName)
                    Directory.CreateDirectory(Path.GetDirectoryName(cible))
                    If entree.Name <> "" Then entree.ExtractToFile(cible, True)
                Next
            End Using
        End Sub
    End Class

    Friend Class FolderItems
        Public ReadOnly Chemin As String

        Public Sub New(chemin As String)
            Me.Chemin = chemin
        End Sub
    End Class
End Namespace
