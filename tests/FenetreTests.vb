Imports System.Drawing

Public Class FenetreTests
    <Fact>
    Public Sub Demarre_avec_une_config_simple()
        Dim lignes = Banc.Lignes()
        lignes(10) = "http://127.0.0.1/facebook" : lignes(12) = Url("Message.txt") : lignes(34) = "Non" : lignes(58) = "False"
        Preparer(lignes)
        File.WriteAllText(Path.Combine(Fichiers, "Message.txt"), "Bienvenue")

        Using fenetre = Demarrer()
            Assert.Equal("Launcher Test.", fenetre.Text)
            Assert.NotNull(fenetre.BackgroundImage)
            Assert.Equal(16, fenetre.Icon.Width)
            Assert.Equal(Color.Red, fenetre.label1.ForeColor)
            Assert.Equal("http://127.0.0.1/site", fenetre.linkLabel1.Text)
            Assert.Equal("Bienvenue", fenetre.textBox2.Text)
            Assert.True(fenetre.pictureBox1.Visible)
            Assert.False(fenetre.pictureBox2.Visible)
            Assert.False(fenetre.toolStripDropDownButton2.Enabled)
            Assert.False(fenetre.button2.Visible)
            ' Lignes sets index 8 to "400" and index 9 to "600", and the window is expected to be
            ' 600 wide and 400 high.
            Assert.Equal(New Point(25, 24), fenetre.button1.Location)
            Assert.Equal(New Size(600, 400), fenetre.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Les_erreurs_de_config_arretent_le_launcher()
        Preparer(Banc.Lignes())
        File.Delete(Path.Combine(Dossier, "config.txt"))
        Dim messages As New List(Of String)
        ' The window is disposed at once, because only the messages shown while it loads are
        ' checked.
        Demarrer(messages).Dispose()
        ' Preparer deleted config.txt.drk, so neither file exists, and Assert.Single fails if the
        ' launcher shows more or fewer than one message.
        Assert.StartsWith("Fichier config.txt(.drk) introuvable", Assert.Single(messages))

        Preparer(Banc.Lignes())
        ' With both the plain and the .drk config present, one message is expected, and config.txt
        ' must still hold its first line "Test" afterwards.
        File.WriteAllText(Path.Combine(Dossier, "config.txt.drk"), "chiffré")
        messages.Clear()
        Demarrer(messages).Dispose()
        Assert.StartsWith("Fichier config.txt et config.txt.drk trouvé.", Assert.Single(messages))
        Assert.Equal("Test", File.ReadAllLines(Path.Combine(Dossier, "config.txt"))(0))

        Dim lignes = Banc.Lignes()
        ' An empty server name on the first line must stop the launcher with exactly this one
        ' message.
        lignes(0) = ""
        Preparer(lignes)
        messages.Clear()
        Demarrer(messages).Dispose()
        Assert.Equal("Nom du serveur invalide.", Assert.Single(messages))
    End Sub

    <Fact>
    Public Sub Le_bouton_de_mise_a_jour_telecharge_le_dossier_du_jeu()
        Dim lignes = Banc.Lignes()
        ' Index 5 points at the zip that ZipDuJeu writes into the temp folder.
        lignes(5) = Url("jeu.zip")
        Preparer(lignes)
        ZipDuJeu()

        Dim jar = Path.Combine(Dossier, ".minecraft", "bin", "minecraft.jar")
        Using fenetre = Demarrer()
            Dim messages = Repondre(Sub() fenetre.button2.PerformClick())
            Assert.Equal({"Téléchargement et installation en cours...", "Mise a jour de Minecraft réussi."}, messages)
            ' Preparer left "ancien" in the jar, so reading "nouveau" shows the zip was unpacked
            ' over the game folder.
            Assert.Equal("nouveau", File.ReadAllText(jar))
            ' A second update finds the first one's zip.
            File.WriteAllText(jar, "ancien")
            ' This second click must rewrite the jar again, not leave the reset content in place.
            Repondre(Sub() fenetre.button2.PerformClick())
            Assert.Equal("nouveau", File.ReadAllText(jar))
        End Using
    End Sub
End Class
