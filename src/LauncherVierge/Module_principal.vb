' Holds the launcher's global state in one module whose members any code in the project can reach
' without qualification. Most values are untyped Object fields that start as Nothing and are
' filled and read elsewhere. Two properties hand out form-like instances and re-create them once
' disposed. A small serializable class wraps a single untyped value.
Imports VelvoRia

Namespace LauncherVierge
Module Variables
    Public _manager As New My.MyApplication()
    ''' <summary>
    ''' The Computer object gives access to machine details such as memory, file system and network
    ''' through one instance.
    ''' </summary>
    Public _computer As New Microsoft.VisualBasic.Devices.Computer

    ''' <summary>
    ''' Ending the comma list with "As Object" gives every name here the type Object, so each is
    ''' late-bound and holds Nothing until assigned.
    ''' </summary>
    Public boutonjar_emplacement_x, _
    boutonjar_emplacement_y, boutonlancement_emplacement_x, _
    boutonlancement_emplacement_y, Chargement_du_fichier_config_fini, _
    checkbox_emplacement_x, checkbox_emplacement_y, Config_crypter, _
    Couleur_pour_le_texte, Createur_Emplacement_souris, De_pass, _
    De_passage, Doitetrerelancer, Données_a_serealisé, Donnés_crypter_a_ouvrir, _
    Emplacement_Fichier_mdp, Etatelechargement, facebook_emplacement_x, Facebook_emplacement_y, Fenetre_de_base, _
    fichier_config_crypter_trouver, fichier_config_dispo, Icone_charer, Ipserveurminecraft, _
    jar_version_neuve, jar_version_vieille, labelmdp_emplacement_x, labelmdp_emplacement_y, labelpseudo_emplacement_x, _
    labelpseudo_emplacement_y, Lancer_en_jar, Lecture_simple, Lien_dossier_minecraft, Lien_mise_a_jour_dossier_minecraft, _
    Lien_page_facebook, Lien_page_twitter, LienIcone, _
    Lienimage, linklabel_emplacement_x, _
    linklabel_emplacement_y, Mdp_Doit_etre_sauvgarder, Mdp_uti, _
    Message_a_afficher, Minecraftversionjeune, Minecraftversionvieille, Mode_solo, _
    Motdepasse, Nom_Uti, NomServeur, Passage, Passagedepain, _
    Passagepain, Passetout, Ram_dedier, _
    Rapido_lecture, RetenirMdp, Lien_site_web, Son_au_lancement_perso, _
    taille_bouton_jar_x, taille_bouton_jar_y, taille_button_connect_x, Telechargement_a_faire_fini, _
    taille_button_connect_y, taille_checkbox_x, taille_checkbox_y, taille_facebook_x, _
    taille_facebook_y, taille_label_mdp_x, taille_label_mdp_y, taille_label_pseudo_x, _
    taille_label_pseudo_y, Taille_Launcher_X, Taille_Launcher_Y, taille_link_x, _
    taille_link_y, taille_textbox_mdp_x, taille_textbox_mdp_y, _
    taille_textbox_pseudo_x, taille_textbox_pseudo_y, taille_twitter_x, _
    taille_twitter_y, Telechargement_a_faire, Telechargement_a_faire_emplacement, _
    Text_decripter, textboxmdp_emplacement_y, textboxmdp_emplacement_x, _
    textboxpseudo_emplacement_y, textboxpseudo_emplacement_x, texte_a_crypter, _
    TOujours_vrais_deux, TrucouestMotdepasse, twitter_emplacement_y, _
    twitter_emplacement_x, Utilisateur, utilisateur_est_administrateur, _
    Variable_toujours_vrai, Variable_toujours_vrais, Varriable_inutiles, Verif_avant_suppresion, _
    Verif_avant_supprimer, Verification_dosser_serveur, verification_emplacement_user, _
    Verification_lors_sauvgarde_, VerificationIcone, Verificationimage As Object

    ''' <summary>
    ''' Created when the module is first touched, so the first read of the property below needs no
    ''' setup.
    ''' </summary>
    Private _Gerer_ram As New Gerer_ram

    Private _Fenêtre1 As New Fenêtre1

    Public Property Gerer_ram As Gerer_ram
        Get
            ' A disposed instance cannot be shown again, so the getter swaps in a fresh one and
            ' callers always receive a live object. It reads IsDisposed on the stored value, which
            ' therefore must not be Nothing.
            If _Gerer_ram.IsDisposed Then
                _Gerer_ram = New Gerer_ram
            End If
            Return _Gerer_ram
        End Get
        Set(value As Gerer_ram)
            _Gerer_ram = value
        End Set
    End Property

    Public Property Fenêtre1 As Fenêtre1
        Get
            ' Same re-creation rule as the property above, applied to the Fenêtre1 instance.
            If _Fenêtre1.IsDisposed Then
                _Fenêtre1 = New Fenêtre1
            End If
            Return _Fenêtre1
        End Get
        Set(value As Fenêtre1)
            _Fenêtre1 = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the lists below, this one is not created here and stays Nothing until some code
    ''' assigns it.
    ''' </summary>
    Public Fichiers_jar As List(Of Object) ' Sert a contenir les JAR 

    ' Liste a renseigné 
    Public Contenu_de_user As New List(Of Object) ' Pas Besoin de le renseigner dans la liste

    Public Donnes_utilisateur As New List(Of Object) ' PAs besoin de le renseignée 

    Public Tableaudelecture As New List(Of Object) ' Pas demander de la remplir il doit rester vide 
End Module


End Namespace

Namespace VelvoRia
    ''' <summary>
    ''' The attribute allows instances to be serialized, which also requires that whatever runtime
    ''' value sits in the untyped field is serializable.
    ''' </summary>
    <Serializable()> _
    Public Class Texte_a_crypter_utilisateur
        Public texte
    End Class
End Namespace
