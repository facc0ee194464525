Imports System.IO

Namespace LauncherVierge
Partial Public Class Fenêtre1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole startup sequence. It requires exactly one of config.txt or config.txt.drk,
    ''' decrypts the latter, clears leftovers from earlier runs and reads the config into fields by
    ''' line number. It then fetches missing server assets, restarting if any were fetched, makes
    ''' sure .minecraft exists, applies look and layout, restores the saved user and compares the
    ''' remote version. Every Application.Exit or Application.Restart here is followed by Exit Sub,
    ''' because those calls return and the remaining steps would otherwise still run.
    ''' </summary>
    Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The notifyIcon1 balloon is requested with a 1000 ms timeout as loading begins.
        ' notifyIcon3 marks a restart and notifyIcon2 marks the end of loading.
        notifyIcon1.ShowBalloonTip(1000)
        ' Kept True so the config reading block guarded by this value always runs.
        Variable_toujours_vrai = True
        fichier_config_dispo = _computer.FileSystem.FileExists(Application.StartupPath + "\config.txt")
        fichier_config_crypter_trouver = _computer.FileSystem.FileExists(Application.StartupPath + "\config.txt.drk")
        ' Outcomes: only .drk present continues to decryption, and only config.txt present
        ' continues as plain text. Both present, or neither present, shows an error and quits.
        If fichier_config_crypter_trouver = True Then
            If fichier_config_dispo = True Then
                MessageBox.Show("Fichier config.txt et config.txt.drk trouvé." + System.Environment.NewLine + "Impossible de continuer.", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Application.Exit()
                Exit Sub
            End If
        Else
            If fichier_config_dispo = True Then
            Else
                ' The message names the startup folder so the user knows where the file is
                ' expected.
                MessageBox.Show("Fichier config.txt(.drk) introuvable dans :" + System.Environment.NewLine + Application.StartupPath + System.Environment.NewLine + System.Environment.NewLine + "Demandez le à votre administrateur.", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Application.Exit()
                Exit Sub
            End If
        End If
        If fichier_config_crypter_trouver = True Then
            ' Writes the decrypted text to config.txt so the readers below use one path whatever
            ' the source. That plaintext copy is deleted again once all fields are read.
            VelerSoftware_GeneralPlugin.EncryptOrDecryptFile(Application.StartupPath + "\config.txt.drk", Application.StartupPath + "\config.txt", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionDecrypt)
        End If

        ' The temp copies of background and icon are dropped on every start. The later checks that
        ' reuse them therefore normally copy fresh ones from the server folder.
        Rapido_lecture = _computer.FileSystem.FileExists(Path.GetTempPath() & "iconelauncherminecraft.ico")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Path.GetTempPath() & "iconelauncherminecraft.ico", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        Rapido_lecture = _computer.FileSystem.FileExists(Path.GetTempPath() & "Fondlauncherminecraft.png")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Path.GetTempPath() & "Fondlauncherminecraft.png", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        ' Removes intermediate files that an earlier extraction may have left inside .minecraft.
        Rapido_lecture = _computer.FileSystem.FileExists(Application.StartupPath + "\.minecraft\7z.exe")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Application.StartupPath + "\.minecraft\7z.exe", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        Rapido_lecture = _computer.FileSystem.FileExists(Application.StartupPath + "\.minecraft\Temp.bat")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Application.StartupPath + "\.minecraft\Temp.bat", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        Rapido_lecture = _computer.FileSystem.FileExists(Application.StartupPath + "\.minecraft\.minecraft.zip")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Application.StartupPath + "\.minecraft\.minecraft.zip", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        ' The batch and the archive in the startup folder are also removed. The two-argument
        ' DownloadFile used later does not overwrite, so an old .minecraft.zip would make the
        ' fresh download fail.
        Rapido_lecture = _computer.FileSystem.FileExists(Application.StartupPath + "\7z.bat")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Application.StartupPath + "\7z.bat", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        Rapido_lecture = _computer.FileSystem.FileExists(Application.StartupPath + "\.minecraft.zip")
        If Rapido_lecture = True Then
            _computer.FileSystem.DeleteFile(Application.StartupPath + "\.minecraft.zip", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        ' Each block below reopens config.txt, appends every line to Tableaudelecture and assigns
        ' one field from a fixed index. The list is never cleared, so after block k has read one
        ' line it holds k times the line count plus one entries; this always covers index k for a
        ' non-empty file. Index k gives config line k, counted from 0, when the file has more than
        ' k lines. As an example, 62 blocks over a 60-line file leave 3720 entries.
        If Variable_toujours_vrai = True Then
            ' The second argument lets a byte order mark choose the encoding.
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[0]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                ' Concatenating with empty strings turns a Nothing from ReadLine into an empty
                ' string, so an empty file still adds one blank entry.
                Tableaudelecture.Add("" & Passagepain & "")
                ' Reassigned on every line, but index 0 is fixed after the first Add, so the value
                ' does not change within the loop.
                NomServeur = Tableaudelecture(0)

                ' EndOfStream is tested after the read, so the loop always reads at least one line
                ' and stops right after the last one.
                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            ' NomServeur names the per-server folder used for every asset below, so an empty first
            ' line stops the launcher.
            If NomServeur = "" Then
                MessageBox.Show("Nom du serveur invalide.", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.None)
                Application.Exit()
                Exit Sub
            End If
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[1]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Ipserveurminecraft = Tableaudelecture(1)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[2]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Lienimage and LienIcone, read in the next block, are addresses. An empty line
                ' skips the background or icon download.
                Lienimage = Tableaudelecture(2)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[3]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                LienIcone = Tableaudelecture(3)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[4]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Lien_site_web = Tableaudelecture(4)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[5]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Archive address for .minecraft. When it is empty, a fixed fallback address is
                ' used for a first install and the reinstall button is hidden.
                Lien_dossier_minecraft = Tableaudelecture(5)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[6]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Address of a remote version text that is compared against version.txt near the
                ' end. An empty line disables that check.
                Lien_mise_a_jour_dossier_minecraft = Tableaudelecture(6)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[7]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Couleur_pour_le_texte = Tableaudelecture(7)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[8]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Sizes and positions stay as text here. They are converted to integers only when
                ' Size and Point are built near the end, so these lines must hold whole numbers
                ' whenever the default window is not used.
                Taille_Launcher_X = Tableaudelecture(8)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[9]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Taille_Launcher_Y = Tableaudelecture(9)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[10]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' An empty line hides the matching picture box later. A set link makes the box
                ' visible, and clicking it opens the link through Process.Start.
                Lien_page_facebook = Tableaudelecture(10)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[11]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Lien_page_twitter = Tableaudelecture(11)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[12]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Holds the address of a text file, not the text itself. The file is downloaded
                ' and its content replaces this value before display.
                Message_a_afficher = Tableaudelecture(12)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[13]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Address of a WAV file that is downloaded once into the server folder and played
                ' at the end of loading.
                Son_au_lancement_perso = Tableaudelecture(13)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[14]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Positions start here. Entries 14 to 33 are x/y pairs for the launch button, jar
                ' button, checkbox, first picture box, password label, pseudo label, link label,
                ' password box, pseudo box and second picture box, in that order.
                boutonlancement_emplacement_x = Tableaudelecture(14)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[15]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                boutonlancement_emplacement_y = Tableaudelecture(15)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[16]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                boutonjar_emplacement_x = Tableaudelecture(16)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[17]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                boutonjar_emplacement_y = Tableaudelecture(17)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[18]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                checkbox_emplacement_x = Tableaudelecture(18)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[19]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                checkbox_emplacement_y = Tableaudelecture(19)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[20]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                facebook_emplacement_x = Tableaudelecture(20)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[21]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Facebook_emplacement_y = Tableaudelecture(21)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[22]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                labelmdp_emplacement_x = Tableaudelecture(22)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[23]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                labelmdp_emplacement_y = Tableaudelecture(23)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[24]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                labelpseudo_emplacement_x = Tableaudelecture(24)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[25]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                labelpseudo_emplacement_y = Tableaudelecture(25)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[26]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                linklabel_emplacement_x = Tableaudelecture(26)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[27]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                linklabel_emplacement_y = Tableaudelecture(27)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[28]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                textboxmdp_emplacement_x = Tableaudelecture(28)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[29]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                textboxmdp_emplacement_y = Tableaudelecture(29)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[30]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                textboxpseudo_emplacement_x = Tableaudelecture(30)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[31]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                textboxpseudo_emplacement_y = Tableaudelecture(31)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[32]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                twitter_emplacement_x = Tableaudelecture(32)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[33]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                twitter_emplacement_y = Tableaudelecture(33)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[34]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Fenetre_de_base is read again from entry 53 below and finally from entry 34 just
                ' before the layout is applied. Only that last read decides the layout.
                Fenetre_de_base = Tableaudelecture(34)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[35]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Config_crypter = Tableaudelecture(35)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[36]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Varriable_inutiles = Tableaudelecture(33)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[37]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Mode_solo = Tableaudelecture(34)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[38]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' The size fields that follow come from entries 35 to 52 in the order read, each
                ' as an x then y pair. The order is: pseudo label, password label, password box,
                ' checkbox, connect button, jar button, first picture box, second picture box and
                ' pseudo box.
                taille_label_pseudo_x = Tableaudelecture(35)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[39]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_label_pseudo_y = Tableaudelecture(36)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[40]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_label_mdp_x = Tableaudelecture(37)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[41]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_label_mdp_y = Tableaudelecture(38)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[42]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_textbox_mdp_x = Tableaudelecture(39)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[43]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_textbox_mdp_y = Tableaudelecture(40)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[44]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_checkbox_x = Tableaudelecture(41)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[45]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_checkbox_y = Tableaudelecture(42)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[46]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_button_connect_x = Tableaudelecture(43)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[47]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_button_connect_y = Tableaudelecture(44)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[48]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_bouton_jar_x = Tableaudelecture(45)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[49]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_bouton_jar_y = Tableaudelecture(46)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[50]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_facebook_x = Tableaudelecture(47)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[51]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_facebook_y = Tableaudelecture(48)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[52]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_twitter_x = Tableaudelecture(49)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[53]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_twitter_y = Tableaudelecture(50)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[54]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_textbox_pseudo_x = Tableaudelecture(51)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[55]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_textbox_pseudo_y = Tableaudelecture(52)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[56]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                Fenetre_de_base = Tableaudelecture(53)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[57]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' The link label position read earlier from entries 26 and 27 is replaced here by
                ' entries 54 and 55, so those later lines are the ones applied.
                linklabel_emplacement_x = Tableaudelecture(54)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[58]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                linklabel_emplacement_y = Tableaudelecture(55)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[59]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_link_x = Tableaudelecture(56)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[60]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                taille_link_y = Tableaudelecture(57)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop
            Passagedepain = New StreamReader(Application.StartupPath + "\config.txt", True) '[61]
            Do While True
                Passagepain = Passagedepain.ReadLine()
                Tableaudelecture.Add("" & Passagepain & "")
                ' Entry 58 is the last one read, so a config needs at least 59 lines for every
                ' index here to fall within the first pass.
                Lancer_en_jar = Tableaudelecture(58)

                If Passagedepain.EndOfStream = True Then
                    Passagedepain.Close()
                    Exit Do
                End If
            Loop


        End If

        ' Only the copy produced by decryption is removed. A config.txt supplied as plain text
        ' stays in place.
        If fichier_config_crypter_trouver = True Then
            _computer.FileSystem.DeleteFile(Application.StartupPath + "\config.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        ' A missing server folder means a first run. The folder is created, the background and
        ' icon are fetched, and Doitetrerelancer requests a restart once all downloads are done.
        Verification_dosser_serveur = _computer.FileSystem.DirectoryExists("" & Application.StartupPath & "\" & NomServeur & "")
        If Verification_dosser_serveur = False Then
            Doitetrerelancer = True
            _computer.FileSystem.CreateDirectory("" & Application.StartupPath & "\" & NomServeur & "")
            If Lienimage = "" Then
            Else
                Telechargement_a_faire = "" & Lienimage & ""
                Telechargement_a_faire_emplacement = "" & Application.StartupPath & "\" & NomServeur & "\Fond.png"
                ' The flag goes True before the worker starts, so the worker's closing False
                ' cannot be overwritten. The loop below spins on the UI thread until that False
                ' arrives.
                Telechargement_a_faire_fini = True
                backgroundWorker1.RunWorkerAsync("")
                timer1.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                ' Stopping the timer keeps later ticks from writing IsBusy into the flag that the
                ' next download reuses.
                timer1.Stop()
            End If
            If LienIcone = "" Then
            Else
                Telechargement_a_faire = "" & LienIcone & ""
                Telechargement_a_faire_emplacement = "" & Application.StartupPath & "\" & NomServeur & "\Icone.ico"
                ' Here the worker starts before the flag is set True. If the worker finishes
                ' first, clearing the flag again depends on the timer2 tick copying IsBusy.
                backgroundWorker2.RunWorkerAsync("")
                Telechargement_a_faire_fini = True
                timer2.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                timer2.Stop()
            End If
        End If
        ' Also covers a folder that exists but has lost Fond.png. After the first-run branch the
        ' file is normally present, so this is skipped; an empty link skips the check entirely.
        Verificationimage = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\Fond.png")
        If Lienimage = "" Then
        Else
            If Verificationimage = False Then
                Doitetrerelancer = True
                Telechargement_a_faire = "" & Lienimage & ""
                Telechargement_a_faire_emplacement = "" & Application.StartupPath & "\" & NomServeur & "\Fond.png"
                Telechargement_a_faire_fini = True
                backgroundWorker1.RunWorkerAsync("")
                timer1.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                timer1.Stop()
            End If
        End If
        ' The same check for the icon, using the third worker and its timer.
        VerificationIcone = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\Icone.ico")
        If LienIcone = "" Then
        Else
            If VerificationIcone = False Then
                Doitetrerelancer = True
                Telechargement_a_faire = "" & LienIcone & ""
                Telechargement_a_faire_emplacement = "" & Application.StartupPath & "\" & NomServeur & "\Icone.ico"
                Telechargement_a_faire_fini = True
                backgroundWorker3.RunWorkerAsync("")
                timer3.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                timer3.Stop()
            End If
        End If

        ' The sound is fetched only when Son.wav is absent, so changing the link in the config
        ' does not replace an existing file.
        If Son_au_lancement_perso = "" Then
        Else
            Rapido_lecture = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\Son.wav")
            If Rapido_lecture = False Then
                Telechargement_a_faire = "" & Son_au_lancement_perso & ""
                Telechargement_a_faire_emplacement = "" & Application.StartupPath & "\" & NomServeur & "\Son.wav"
                Telechargement_a_faire_fini = True
                backgroundWorker4.RunWorkerAsync("")
                timer4.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                timer4.Stop()
            End If
        End If

        ' Restarting loads the freshly downloaded assets through the normal path on the next run,
        ' where the existence checks above all pass and no restart is requested.
        If Doitetrerelancer = True Then
            notifyIcon3.ShowBalloonTip(1000)
            Application.Restart()
            Exit Sub
        End If

        ' Without an archive link the reinstall button has nothing to download, so it is hidden
        ' and disabled.
        If Lien_dossier_minecraft = "" Then
            button2.Visible = False
            button2.Enabled = False
        End If
        Me.Text = "Launcher " & NomServeur & "."

        ' When .minecraft is missing, the archive comes from a fixed address if no link is
        ' configured, otherwise from Lien_dossier_minecraft. It is unpacked with the Windows shell
        ' into a newly created folder. The user is then asked to start the launcher again and the
        ' launcher quits.
        Rapido_lecture = _computer.FileSystem.DirectoryExists("" + Application.StartupPath + "\.minecraft")
        If Lien_dossier_minecraft = "" Then
            If Rapido_lecture = True Then
            Else
                Telechargement_a_faire = "http://downloads.example/launcher/.minecraft.zip"
                Telechargement_a_faire_emplacement = "" + Application.StartupPath + "\.minecraft.zip"
                Telechargement_a_faire_fini = True
                backgroundWorker5.RunWorkerAsync("")
                timer5.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                timer5.Stop()
                ' The destination folder is created first so CopyHere has an existing folder to
                ' copy into.
                _computer.FileSystem.CreateDirectory("" + Application.StartupPath + "\.minecraft")
                Dim Shell = New Shell32.Shell()
                Dim DirDestination = Shell.NameSpace("" + Application.StartupPath + "\.minecraft\")
                Dim DirSource = Shell.NameSpace("" + Application.StartupPath + "\.minecraft.zip")
                ' CopyHere takes the archive's items, so its top-level entries land directly
                ' inside .minecraft.
                DirDestination.CopyHere(DirSource.Items, 16)
                ' Quitting here means the new files are picked up on the next manual start rather
                ' than through Application.Restart.
                MessageBox.Show("Veuillez relancer le launcher.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Exit()
                Exit Sub
            End If
        Else
            If Rapido_lecture = True Then
            Else
                Telechargement_a_faire = "" & Lien_dossier_minecraft & ""
                Telechargement_a_faire_emplacement = "" + Application.StartupPath + "\.minecraft.zip"
                Telechargement_a_faire_fini = True
                backgroundWorker5.RunWorkerAsync("")
                timer5.Start()
                Do While Telechargement_a_faire_fini = True
                Loop
                timer5.Stop()
                _computer.FileSystem.CreateDirectory("" + Application.StartupPath + "\.minecraft")
                Dim Shell = New Shell32.Shell()
                Dim DirDestination = Shell.NameSpace("" + Application.StartupPath + "\.minecraft\")
                Dim DirSource = Shell.NameSpace("" + Application.StartupPath + "\.minecraft.zip")
                DirDestination.CopyHere(DirSource.Items, 16)
                MessageBox.Show("Veuillez relancer le launcher.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Exit()
                Exit Sub
            End If
        End If

        ' The form shows a temp copy of Fond.png. Because startup deletes that copy, it is
        ' normally recreated here from the server folder; with no Fond.png, the designer
        ' background stays.
        Rapido_lecture = _computer.FileSystem.FileExists(Path.GetTempPath() & "Fondlauncherminecraft.png")
        If Rapido_lecture = True Then
            Me.BackgroundImage = System.Drawing.Image.FromFile(Path.GetTempPath() & "Fondlauncherminecraft.png")
        Else
            Rapido_lecture = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\Fond.png")
            If Rapido_lecture = True Then
                _computer.FileSystem.CopyFile("" & Application.StartupPath & "\" & NomServeur & "\Fond.png", Path.GetTempPath() & "Fondlauncherminecraft.png", True)
                Me.BackgroundImage = System.Drawing.Image.FromFile(Path.GetTempPath() & "Fondlauncherminecraft.png")
            End If
        End If

        ' The label shows the site address, and linkLabel1_Click opens the same value.
        If Lien_site_web = "" Then
        Else
            linkLabel1.Text = "" & Lien_site_web & ""
        End If

        ' The same temp-copy approach is used for the window icon, taken from Icone.ico.
        Rapido_lecture = _computer.FileSystem.FileExists(Path.GetTempPath() & "iconelauncherminecraft.ico")
        If Rapido_lecture = True Then
            Me.Icon = New System.Drawing.Icon(Path.GetTempPath() & "iconelauncherminecraft.ico")
        Else
            Rapido_lecture = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\Icone.ico")
            If Rapido_lecture = True Then
                _computer.FileSystem.CopyFile("" & Application.StartupPath & "\" & NomServeur & "\Icone.ico", Path.GetTempPath() & "iconelauncherminecraft.ico", True)
                Me.Icon = New System.Drawing.Icon(Path.GetTempPath() & "iconelauncherminecraft.ico")
            End If
        End If

        ' The text is looked up as a color name, for example Red, and the result colors both
        ' labels and the checkbox.
        If Couleur_pour_le_texte = "" Then
        Else
            label1.ForeColor = Color.FromName(Couleur_pour_le_texte)
            label2.ForeColor = Color.FromName(Couleur_pour_le_texte)
            checkBox1.ForeColor = Color.FromName(Couleur_pour_le_texte)
        End If

        ' Empty social links hide their picture boxes. Links that are set are shown again near the
        ' end of loading.
        If Lien_page_facebook = "" Then
            pictureBox1.Visible = False
        End If

        If Lien_page_twitter = "" Then
            pictureBox2.Visible = False
        End If

        ' The old Message.txt is deleted first because the two-argument DownloadFile does not
        ' overwrite. The message is read with the system default code page, not UTF-8.
        If Message_a_afficher = "" Then
            textBox2.Visible = False
        Else
            Rapido_lecture = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\Message.txt")
            If Rapido_lecture = True Then
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\Message.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
            _computer.Network.DownloadFile("" & Message_a_afficher & "", "" & Application.StartupPath & "\" & NomServeur & "\Message.txt")
            ' From here Message_a_afficher holds the downloaded text instead of the address.
            Message_a_afficher = _computer.FileSystem.ReadAllText("" & Application.StartupPath & "\" & NomServeur & "\Message.txt", System.Text.Encoding.Default)
            textBox2.Visible = True
            textBox2.Text = "" & Message_a_afficher & ""
        End If

        ' This last read of entry 34 overrides the earlier ones. Oui and Non become True and
        ' False, and any other text is kept as read.
        Fenetre_de_base = Tableaudelecture(34)
        If Fenetre_de_base = "Oui" Then
            Fenetre_de_base = True
        ElseIf Fenetre_de_base = "Non" Then
            Fenetre_de_base = False
        End If

        If Fenetre_de_base = True Then
        Else
            ' In the custom layout, each Point takes the _y field as horizontal and the _x field
            ' as vertical. The window size likewise takes its width from Taille_Launcher_Y, while
            ' the control sizes take their width from the _x field.
            Me.Size = New Drawing.Size(Taille_Launcher_Y, Taille_Launcher_X)
            label1.Location = New Point(labelpseudo_emplacement_y, labelpseudo_emplacement_x)
            label2.Location = New Point(labelmdp_emplacement_y, labelmdp_emplacement_x)
            checkBox1.Location = New Point(checkbox_emplacement_y, checkbox_emplacement_x)
            pictureBox1.Location = New Point(Facebook_emplacement_y, facebook_emplacement_x)
            pictureBox2.Location = New Point(twitter_emplacement_y, twitter_emplacement_x)
            button1.Location = New Point(boutonlancement_emplacement_y, boutonlancement_emplacement_x)
            button2.Location = New Point(boutonjar_emplacement_y, boutonjar_emplacement_x)
            linkLabel1.Location = New Point(linklabel_emplacement_y, linklabel_emplacement_x)
            textBox1.Location = New Point(textboxpseudo_emplacement_y, textboxpseudo_emplacement_x)
            maskedTextBox1.Location = New Point(textboxmdp_emplacement_y, textboxmdp_emplacement_x)
            button2.Size = New Size(taille_bouton_jar_x, taille_bouton_jar_y)
            button1.Size = New Size(taille_button_connect_x, taille_button_connect_y)
            checkBox1.Size = New Size(taille_checkbox_x, taille_checkbox_y)
            pictureBox1.Size = New Size(taille_facebook_x, taille_facebook_y)
            label2.Size = New Size(taille_label_mdp_x, taille_label_mdp_y)
            label1.Size = New Size(taille_label_pseudo_x, taille_label_pseudo_y)
            maskedTextBox1.Size = New Size(taille_textbox_mdp_x, taille_textbox_mdp_y)
            textBox1.Size = New Size(taille_textbox_pseudo_x, taille_textbox_pseudo_y)
            pictureBox2.Size = New Size(taille_twitter_x, taille_twitter_y)
            linkLabel1.Size = New Size(taille_link_x, taille_link_y)
        End If

        ' A saved user file is decrypted into tempo.txt and read with the same append-and-index
        ' scheme as the config. Entry 0 is the user name, 1 the password and 2 the RAM value.
        Lecture_simple = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\User.drk")
        If Lecture_simple = True Then
            VelerSoftware_GeneralPlugin.EncryptOrDecryptFile("" & Application.StartupPath & "\" & NomServeur & "\User.drk", Application.StartupPath + "\tempo.txt", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionDecrypt)
            Varriable_inutiles = New StreamReader(Application.StartupPath + "\tempo.txt", True)
            Do While True
                Passetout = Varriable_inutiles.ReadLine()
                Donnes_utilisateur.Add("" & Passetout & "")
                Nom_Uti = Donnes_utilisateur(0)

                If Varriable_inutiles.EndOfStream = True Then
                    Varriable_inutiles.Close()
                    Exit Do
                End If
            Loop
            ' Each pass appends the whole file again to Donnes_utilisateur. Indexes 1 and 2
            ' therefore resolve to the file's own lines when it has at least three lines, the same
            ' rule as for the config list.
            Varriable_inutiles = New StreamReader(Application.StartupPath + "\tempo.txt", True)
            Do While True
                Passetout = Varriable_inutiles.ReadLine()
                Donnes_utilisateur.Add("" & Passetout & "")
                Mdp_uti = Donnes_utilisateur(1)

                If Varriable_inutiles.EndOfStream = True Then
                    Varriable_inutiles.Close()
                    Exit Do
                End If
            Loop
            Varriable_inutiles = New StreamReader(Application.StartupPath + "\tempo.txt", True)
            Do While True
                Passetout = Varriable_inutiles.ReadLine()
                Donnes_utilisateur.Add("" & Passetout & "")
                Ram_dedier = Donnes_utilisateur(2)

                If Varriable_inutiles.EndOfStream = True Then
                    Varriable_inutiles.Close()
                    Exit Do
                End If
            Loop
            ' The decrypted copy is deleted before the values are checked, so it does not remain
            ' even when the file is judged corrupt.
            _computer.FileSystem.DeleteFile("" + Application.StartupPath + "\tempo.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            ' An empty name marks the file as corrupt and deletes it. A stored password also ticks
            ' checkBox1.
            If Nom_Uti = "" Then
                MessageBox.Show("Fichier utilisateur corrompu.", "LauncherVierge", MessageBoxButtons.OK, MessageBoxIcon.None)
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.drk", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Else
                textBox1.Text = "" & Nom_Uti & ""
                If Mdp_uti = "" Then
                Else
                    maskedTextBox1.Text = "" & Mdp_uti & ""
                    checkBox1.Checked = True
                End If
            End If
        End If

        ' The reinstall button is offered only when an archive link exists and no version link
        ' drives automatic updates.
        If Lien_mise_a_jour_dossier_minecraft = "" AndAlso Lien_dossier_minecraft <> "" Then
            button2.Enabled = True
            button2.Visible = True
        End If

        ' The remote version text is saved as versiona.txt and then renamed over version.txt in
        ' both branches. The next start therefore compares against what was fetched now, and the
        ' non-overwriting download never finds versiona.txt already present.
        If Lien_mise_a_jour_dossier_minecraft = "" Then
        Else
            _computer.Network.DownloadFile("" & Lien_mise_a_jour_dossier_minecraft & "", "" & Application.StartupPath & "\" & NomServeur & "\versiona.txt")
            Rapido_lecture = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\version.txt")
            If Rapido_lecture = True Then
                ' Both files are read as UTF-8 before version.txt is deleted and versiona.txt
                ' takes its name.
                jar_version_vieille = _computer.FileSystem.ReadAllText("" & Application.StartupPath & "\" & NomServeur & "\version.txt", System.Text.Encoding.UTF8)
                jar_version_neuve = _computer.FileSystem.ReadAllText("" & Application.StartupPath & "\" & NomServeur & "\versiona.txt", System.Text.Encoding.UTF8)
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\version.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                _computer.FileSystem.RenameFile("" & Application.StartupPath & "\" & NomServeur & "\versiona.txt", "version.txt")

                ' The comparison is on exact text, so any difference, even in whitespace or line
                ' endings, counts as a new version.
                If jar_version_neuve = "" & jar_version_vieille & "" Then
                Else
                    ' A changed version with no archive link only reports that the update is
                    ' cancelled. Since version.txt has already been replaced, the next start sees
                    ' no change.
                    If Lien_dossier_minecraft = "" Then
                        MessageBox.Show("Aucun lien de téléchargement du fichier .jar trouvé. Mise a jour annulée.", "Erreur mise a jour", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("Nouvelle version du .jar disponible. Téléchargement et installation en cours...", "Mise a jour", MessageBoxButtons.OK, MessageBoxIcon.None)
                        Rapido_lecture = _computer.FileSystem.FileExists("" + Application.StartupPath + "\.minecraft\bin\minecraft.jar")
                        If Rapido_lecture = True Then
                            _computer.FileSystem.DeleteFile("" + Application.StartupPath + "\.minecraft\bin\minecraft.jar", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                        End If
                        ' The startup cleanup removed any .minecraft.zip, so this non-overwriting
                        ' download has a free target.
                        _computer.Network.DownloadFile("" & Lien_dossier_minecraft & "", "" + Application.StartupPath + "\.minecraft.zip")
                        _computer.FileSystem.WriteAllText("" + Application.StartupPath + "\7z.bat", "@echo off" + System.Environment.NewLine + "7z.exe x .minecraft.zip -o.minecraft -aoa", False, System.Text.Encoding.UTF8)
                        ChDir(Application.StartupPath)
                        ' Unlike the reinstall button, Shell does not wait here, so loading
                        ' finishes while 7z is still extracting.
                        Shell("7z.bat", AppWinStyle.MinimizedFocus, False)
                    End If
                End If
            Else
                ' On the first check there is no version.txt, so the fetched version becomes the
                ' baseline without any update.
                _computer.FileSystem.RenameFile("" & Application.StartupPath & "\" & NomServeur & "\versiona.txt", "version.txt")
            End If
        End If

        ' Re-shows and enables the social icons whose links are set, after the layout step has
        ' placed and sized them.
        If Lien_page_facebook = "" Then
        Else
            pictureBox1.Visible = True
            pictureBox1.Enabled = True
        End If

        If Lien_page_twitter = "" Then
        Else
            pictureBox2.Enabled = True
            pictureBox2.Visible = True
        End If

        If Son_au_lancement_perso = "" Then
        Else
            ' Background mode returns at once, so the sound plays while the form appears.
            _computer.Audio.Play("" & Application.StartupPath & "\" & NomServeur & "\Son.wav", AudioPlayMode.Background)
        End If

        ' An empty entry becomes False. toolStripDropDownButton2 stays enabled only when the value
        ' compares equal to True.
        If Lancer_en_jar = "" Then
            Lancer_en_jar = False
        End If

        If Lancer_en_jar = True Then
        Else
            toolStripDropDownButton2.Enabled = False
        End If

        notifyIcon2.ShowBalloonTip(1000)
    End Sub

End Class
End Namespace
