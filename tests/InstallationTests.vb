Public Class InstallationTests
    <Fact>
    Public Sub Le_premier_demarrage_installe_le_dossier_du_jeu()
        Dim lignes = Banc.Lignes()
        lignes(5) = Url("jeu.zip")
        Preparer(lignes)
        ZipDuJeu()
        Directory.Delete(Path.Combine(Dossier, ".minecraft"), True)

        Dim messages As New List(Of String)
        Demarrer(messages).Dispose()
        Assert.Equal({"Veuillez relancer le launcher."}, messages)
        Assert.Equal("nouveau", File.ReadAllText(Path.Combine(Dossier, ".minecraft", "bin", "minecraft.jar")))
    End Sub
End Class
