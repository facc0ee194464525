Imports System.IO.Compression
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' What the tests share: the launcher's folder laid out as a user has it, and a user who answers
' each window the launcher opens.
Module Banc
    Public ReadOnly Dossier As String = Application.StartupPath
    Public ReadOnly Serveur As String = Path.Combine(Dossier, "Test")
    Public ReadOnly Fichiers As String = Path.Combine(Path.GetTempPath(), "launcher-tests")

    ''' <summary>The 59 lines of a config whose files are on this machine (layout in shared/NOTES.md).</summary>
    Public Function Lignes() As String()
        Dim l(58) As String
        For i = 14 To 57
            l(i) = CStr(10 + i)
        Next
        l(0) = "Test" : l(1) = "127.0.0.1:25565" : l(2) = Url("Fond.png") : l(3) = Url("Icone.ico")
        l(4) = "http://127.0.0.1/site" : l(5) = "" : l(6) = "" : l(7) = "Red" : l(8) = "400" : l(9) = "600"
        l(10) = "" : l(11) = "" : l(12) = "" : l(13) = "" : l(34) = "Oui" : l(53) = "Oui" : l(58) = "True"
        Return l
    End Function

    Public Function Url(nom As String) As String
        Return New Uri(Path.Combine(Fichiers, nom)).AbsoluteUri
    End Function

    ''' <summary>A clean launcher folder with this config, the server folder and its art, and the game folder.</summary>
    Public Sub Preparer(lignes As String())
        For Each nom In {"config.txt", "config.txt.drk", ".minecraft.zip", "Tempminecraft.bat", "7z.bat", "tempo.txt"}
            File.Delete(Path.Combine(Dossier, nom))
        Next
        For Each nom In {Serveur, Path.Combine(Dossier, ".minecraft"), Path.Combine(Dossier, "bin"), Fichiers}
            If Directory.Exists(nom) Then Directory.Delete(nom, True)
        Next
        Directory.CreateDirectory(Fichiers)
        Directory.CreateDirectory(Serveur)
        File.Copy(Path.Combine(Dossier, "Fond.png"), Path.Combine(Serveur, "Fond.png"))
        File.Copy(Path.Combine(Dossier, "Icone.ico"), Path.Combine(Serveur, "Icone.ico"))
        Directory.CreateDirectory(Path.Combine(Dossier, ".minecraft", "bin"))
        File.WriteAllText(Path.Combine(Dossier, ".minecraft", "bin", "minecraft.jar"), "ancien")
        File.WriteAllLines(Path.Combine(Dossier, "config.txt"), lignes)
    End Sub

    ''' <summary>A zip of the game folder at Url("jeu.zip"): bin/minecraft.jar.</summary>
    Public Sub ZipDuJeu()
        Dim zip = Path.Combine(Fichiers, "jeu.zip")
        Using archive = ZipFile.Open(zip, ZipArchiveMode.Create)
            Using ecriture As New StreamWriter(archive.CreateEntry("bin/minecraft.jar").Open())
                ecriture.Write("nouveau")
            End Using
        End Using
    End Sub

    ''' <summary>Starts the launcher as a new process would: fresh settings, then Fenêtre1 shown.</summary>
    Public Function Demarrer(Optional messages As List(Of String) = Nothing) As Fenêtre1
        Tableaudelecture.Clear()
        Donnes_utilisateur.Clear()
        Nom_Uti = Nothing : Mdp_uti = Nothing : Ram_dedier = Nothing : Doitetrerelancer = Nothing
        ' A launcher that called Application.Exit left its quit message on this thread, which a new
        ' process would not see: it is taken off before the next window.
        Application.DoEvents()
        Dim fenetre As New Fenêtre1
        Dim vus = Repondre(Sub() fenetre.Show())
        If messages IsNot Nothing Then messages.AddRange(vus)
        Return fenetre
    End Function

    ''' <summary>Runs an action as a user at the screen: each message box is read and closed, and the
    ''' RAM dialog, when it opens, gets the value given.</summary>
    Public Function Repondre(action As Action, Optional ram As String = Nothing) As List(Of String)
        Dim vus As New List(Of String)
        Dim champ = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic).GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using minuterie As New Timer With {.Interval = 50}
            AddHandler minuterie.Tick,
                Sub()
                    For Each ouverte In Application.OpenForms.Cast(Of Form)().ToList()
                        If ouverte.GetType() Is champ.DeclaringType Then
                            vus.Add(CStr(champ.GetValue(ouverte)))
                            ouverte.Close()
                        ElseIf TypeOf ouverte Is Gerer_ram AndAlso ouverte.Visible Then
                            DirectCast(ouverte, Gerer_ram).textBox1.Text = ram
                            DirectCast(ouverte, Gerer_ram).button1.PerformClick()
                        End If
                    Next
                End Sub
            minuterie.Start()
            action()
        End Using
        Return vus
    End Function

    ''' <summary>Fills the pseudo and the password and clicks Connexion; gives the batch it wrote.</summary>
    Public Function Connecter(fenetre As Fenêtre1, pseudo As String, motDePasse As String, retenir As Boolean) As String
        Dim batch = Path.Combine(Dossier, "Tempminecraft.bat")
        File.Delete(batch)
        fenetre.textBox1.Text = pseudo
        fenetre.maskedTextBox1.Text = motDePasse
        fenetre.checkBox1.Checked = retenir
        Repondre(Sub() fenetre.button1.PerformClick())
        Return If(File.Exists(batch), File.ReadAllText(batch), "")
    End Function

    ''' <summary>A click on a control as the mouse gives it.</summary>
    Public Sub Cliquer(controle As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(controle, {EventArgs.Empty})
    End Sub

    ''' <summary>Waits up to ten seconds for a file that another program writes.</summary>
    Public Function Attendre(fichier As String) As Boolean
        For i = 1 To 100
            If File.Exists(fichier) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function
End Module
