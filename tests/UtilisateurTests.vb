' What the encryption serves: the encrypted config, the remembered user, the RAM given to the game.
Public Class UtilisateurTests
    <Fact>
    Public Sub Une_config_chiffree_est_lue_puis_effacee()
        Preparer(Banc.Lignes())
        Dim config = Path.Combine(Dossier, "config.txt")
        ' The config is encrypted into config.txt.drk with a key and IV built from empty strings,
        ' and the plain file is removed so that only the .drk remains.
        VelerSoftware_GeneralPlugin.EncryptOrDecryptFile(config, config & ".drk", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionEncrypt)
        File.Delete(config)

        Using fenetre = Demarrer()
            Assert.Equal("Launcher Test.", fenetre.Text)
        End Using
        ' Once the window has read the encrypted config, no plain config.txt may be left behind.
        Assert.False(File.Exists(config))
    End Sub

    <Fact>
    Public Sub L_utilisateur_est_retenu_par_connexion()
        Preparer(Banc.Lignes())
        Using fenetre = Demarrer()
            Connecter(fenetre, "Steve", "mdp", True)
        End Using
        ' Remembering the user must not leave a plain User.txt in the server folder.
        Assert.False(File.Exists(Path.Combine(Serveur, "User.txt")))
        Using fenetre = Demarrer()
            ' The next start refills the name, password and checkbox, and sets Ram_dedier to
            ' "512".
            Assert.Equal({"Steve", "mdp", "True", "512"}, {fenetre.textBox1.Text, fenetre.maskedTextBox1.Text, CStr(fenetre.checkBox1.Checked), CStr(Ram_dedier)})
            Connecter(fenetre, "Alex", "mdp", False)
        End Using
        Using fenetre = Demarrer()
            ' After Alex connects without remembering, only the name is kept; the password is
            ' empty and the box is unchecked.
            Assert.Equal({"Alex", "", "False"}, {fenetre.textBox1.Text, fenetre.maskedTextBox1.Text, CStr(fenetre.checkBox1.Checked)})
        End Using
    End Sub

    <Fact>
    Public Sub Un_fichier_utilisateur_sans_nom_est_efface()
        Preparer(Banc.Lignes())
        Dim utilisateur = Path.Combine(Serveur, "User.txt")
        ' The first line, the name, is empty, followed by a password, the RAM and the end marker;
        ' the file is then encrypted like the config.
        File.WriteAllText(utilisateur, vbCrLf & "mdp" & vbCrLf & "512" & vbCrLf & "End of user file")
        VelerSoftware_GeneralPlugin.EncryptOrDecryptFile(utilisateur, Path.Combine(Serveur, "User.drk"), VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionEncrypt)
        File.Delete(utilisateur)

        Dim messages As New List(Of String)
        Demarrer(messages).Dispose()
        Assert.Equal({"Fichier utilisateur corrompu."}, messages)
        ' The corrupt user file leads to one message, and User.drk is deleted.
        Assert.False(File.Exists(Path.Combine(Serveur, "User.drk")))
    End Sub

    <Fact>
    Public Sub La_ram_choisie_va_au_jeu()
        Preparer(Banc.Lignes())
        Using fenetre = Demarrer()
            ' Repondre's timer types 1024 into the RAM dialog and clicks its button, and the next
            ' batch must carry -Xmx1024M.
            Repondre(Sub() fenetre.ramToolStripMenuItem.PerformClick(), ram:="1024")
            Assert.Contains("-Xmx1024M", Connecter(fenetre, "Steve", "mdp", False))
        End Using
    End Sub
End Class
