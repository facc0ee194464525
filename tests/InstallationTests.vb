Public Class InstallationTests
    <Fact>
    Public Sub Le_premier_demarrage_installe_le_dossier_du_jeu()
        Dim lignes = Banc.Lignes()
        lignes(5) = Url("jeu.zip") : lignes(6) = Url("version.txt")
        Preparer(lignes)
        ZipDuJeu()
        File.WriteAllText(Path.Combine(Fichiers, "version.txt"), "1")
        Directory.Delete(Path.Combine(Dossier, ".minecraft"), True)

        Dim messages As New List(Of String)
        Demarrer(messages).Dispose()
        Assert.Equal({"Veuillez relancer le launcher."}, messages)
        Assert.Equal("nouveau", File.ReadAllText(Path.Combine(Dossier, ".minecraft", "bin", "minecraft.jar")))
        ' The launcher that asks to be started again stops there: the version is checked by the next one.
        Assert.False(File.Exists(Path.Combine(Serveur, "version.txt")))
    End Sub
End Class
