' The programs the launcher hands off to: the game's batch, 7-Zip's batch, the URL opener.
Public Class ProgrammesTests
    <Fact>
    Public Sub Connexion_ecrit_le_lancement_du_jeu()
        Dim lignes = Banc.Lignes()
        lignes(34) = "Non"
        Preparer(lignes)
        Using fenetre = Demarrer()
            ' With no RAM chosen, 512M is expected for both -Xmx and -Xms. The typed password
            ' m"d%p must come out as m""d%%p, with the quote doubled and the percent sign written
            ' as %%, the batch escape for a literal percent. The trailing NewLine checks that the
            ' command ends its line.
            Assert.Contains("java -Xmx512M -Xms512M -cp minecraft.jar;lwjgl.jar;lwjgl_util.jar;jinput.jar; -Djava.library.path=natives net.minecraft.client.Minecraft ""--user=Steve"" ""--password=m""""d%%p"" ""127.0.0.1:25565""" & Environment.NewLine, Connecter(fenetre, "Steve", "m""d%p", False))
        End Using

        Using fenetre = Demarrer()
            ' An empty pseudo must raise only this message.
            Dim messages = Repondre(Sub() Connecter(fenetre, "", "mdp", False))
            Assert.Equal({"Entrez un pseudo."}, messages)
            ' Connecter deleted the batch before the click, so its absence shows that nothing was
            ' written.
            Assert.False(File.Exists(Path.Combine(Dossier, "Tempminecraft.bat")))
            Assert.Equal({"Entrez votre mot de passe."}, Repondre(Sub() Connecter(fenetre, "Steve", "", False)))
        End Using
    End Sub

    <Fact>
    Public Sub Une_nouvelle_version_est_telechargee_et_decompressee()
        Dim lignes = Banc.Lignes()
        lignes(5) = Url("jeu.zip") : lignes(6) = Url("version.txt")
        Preparer(lignes)
        ZipDuJeu()
        ' The local copy says 1 and the served one says 2, so the launcher must see a newer
        ' version and then store 2 locally.
        File.WriteAllText(Path.Combine(Serveur, "version.txt"), "1")
        File.WriteAllText(Path.Combine(Fichiers, "version.txt"), "2")

        Dim messages As New List(Of String)
        Demarrer(messages).Dispose()
        Assert.Contains("Nouvelle version du .jar disponible. Téléchargement et installation en cours...", messages)
        Assert.Equal("2", File.ReadAllText(Path.Combine(Serveur, "version.txt")))
        ' Attendre polls every 100 ms for up to ten seconds.
        Assert.True(Attendre(Path.Combine(Dossier, ".minecraft", "bin", "minecraft.jar")))
    End Sub

    <Fact>
    Public Sub Les_liens_vont_au_navigateur()
        Dim lignes = Banc.Lignes()
        lignes(10) = "http://127.0.0.1/facebook" : lignes(11) = "http://127.0.0.1/twitter"
        Preparer(lignes)
        Dim navigateur = Path.Combine(Fichiers, "navigateur")
        Dim journal = Path.Combine(Fichiers, "journal")
        ' The fake browser is a shell script that appends each URL it receives to the journal, and
        ' chmod makes it runnable.
        File.WriteAllText(navigateur, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & journal & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & navigateur).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", navigateur)

        Using fenetre = Demarrer()
            ' Cliquer raises OnClick through reflection, the way a mouse click reaches the
            ' control.
            For Each lien As Control In {fenetre.linkLabel1, fenetre.pictureBox1, fenetre.pictureBox2}
                Cliquer(lien)
            Next
        End Using
        ' The opener runs each URL in its own process, so the test polls for up to ten seconds
        ' until three lines are logged.
        For i = 1 To 100
            If File.Exists(journal) AndAlso File.ReadAllLines(journal).Length = 3 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The lines are sorted because the processes may finish in any order; linkLabel1 gives the
        ' site URL from index 4.
        Assert.Equal({"http://127.0.0.1/facebook", "http://127.0.0.1/site", "http://127.0.0.1/twitter"}, File.ReadAllLines(journal).OrderBy(Function(l) l))
    End Sub
End Class
