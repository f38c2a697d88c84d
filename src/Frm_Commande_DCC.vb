' Main window of a DCC locomotive controller: its handlers start and stop frame emission, open the
' DCC serial port, load, create and save machine configuration files, and switch the trace and
' error log files on and off. Most state sits in shared variables that these handlers read and
' write, such as the port mode Type_Port (S for SPROG, otherwise direct), Fichier_Cfg, Prog and
' Fonction. The Démarrer and Arrêt d'urgence buttons are kept as a pair, one visible at a time.
' Before a configuration screen or the decoder programming tool is opened, emission is stopped
' through the emergency stop button. While the external programming tool runs, the serial port is
' closed and a polling timer waits for that process to end, then reopens the port and restores the
' previous state.
Partial Public Class Frm_Commande_DCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created afresh each time the decoder programming tool is launched; its own tick disables and
    ''' disposes it once the tool's process is gone.
    ''' </summary>
    Private Timer_Prolok As System.Windows.Forms.Timer

    Private Sub Btn_Arret_Urgence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Arret_Urgence.Click

        ' Modif du 07/12/16 Fonction arrete d'urgence
        '                    *************************
        ' Arrete tous les convois en cours
        ' et arrete l'émission des commandes.

        Fin_emission_trames()
        ' Init des indications du courant
        Lbl_Courant.Text = ""
        ' White background together with the cleared text resets the current display shown while
        ' emission runs.
        Lbl_Courant.BackColor = Color.White
        ' Changement affichae du bouton de controle
        Btn_Arret_Urgence.Visible = False
        ' Swapping visibility is what keeps exactly one of the two control buttons on screen, so
        ' emission can only be stopped while running and started while stopped.
        Btn_Demarrer.Visible = True

    End Sub

    Private Sub Btn_Demarrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Demarrer.Click

        ' Modif du 10/12/16  Bouton de deémarrage de l'émission des trames
        '                    **************************************************

        Btn_Demarrer.Visible = False
        ' changement affichae du bouton de controle
        Btn_Arret_Urgence.Visible = True
        ' The buttons are swapped before emission starts, so Arrêt d'urgence is already available
        ' if starting fails part way.
        Demarre_Emission_Trame()
        ' Fin de la modif du 10/11/16
    End Sub

    Private Sub Ouverture_Port_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ouverture_Port.Click


        ' A port number of 0 means none is known yet, so the port is searched for instead of
        ' opened.
        If Num_Port = 0 Then
            Call Cherche_Port_DCC(Num_Port)
        Else
            Call Ouvrir_Port_DCC(Num_Port)


            ' The mode message is shown only if the open succeeded; otherwise the label keeps its
            ' previous text.
            If MScomm1.IsOpen Then
                If Type_Port = "S" Then
                    Lbl_Resultat.Text = "Port DCC ouvert mode SPROG"

                Else
                    Lbl_Resultat.Text = "Port DCC ouvert mode Direct"

                End If
            End If

        End If

    End Sub

    Private Sub Timer_prolok_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Resume Next makes any failing statement be skipped and the handler go on; a failed Open
        ' still disables the timer and restores the menus below.
        On Error GoTo reponse
        Dim prolok As String
        Dim processes As Long

        ' VERIFIE SI LE PROCESSUS PROLOK EXISTE

        If Type_Port = "S" Then
            ' The process to watch depends on the mode: DccCenter for SPROG, prolok otherwise;
            ' GetProcessesByName takes the name without the .exe extension.
            prolok = "DccCenter"
        Else
            prolok = "prolok"
        End If

        processes = Process.GetProcessesByName(prolok).Length

        ' While at least one matching process exists the tool is still open, and the check repeats
        ' on the next tick, every 5000 ms.
        If processes > 0 Then Exit Sub
        MScomm1.PortName = Port_DCC
        MScomm1.Open()
        ' DTR is turned off right after reopening the port that was closed when the tool was
        ' launched.
        MScomm1.DtrEnable = False

        Timer_Prolok.Enabled = False
        Timer_Prolok.Dispose()
        ' Clearing Prog lets the programming menu launch the tool again, and Fonction gets back
        ' the value saved before the launch.
        Prog = 0
        Fonction = Fonction_origine
        Mnu_Configuration.Enabled = True
        Btn_Demarrer.Visible = True

        Exit Sub

reponse:
        Resume Next

    End Sub

    Private Sub Timer_Recherche_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Recherche.Tick
        ' One-shot timer: the first tick records that nothing was received in the shared Trouve,
        ' then stops itself.
        Trouve = "Pas de réception"
        Timer_Recherche.Enabled = False
    End Sub

    Private Sub Mnu_Fichier_Quitter_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Quitter.Click
        Me.Close()
    End Sub

    Private Sub Frm_Commande_DCC_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs after the window has closed, whether by the Quitter menu or by the window's own
        ' close button.
        Call Quitte_Sauve()
    End Sub

    Private Sub Commande_DCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All start-up initialisation is delegated to Main when the form loads.
        Call Main()
    End Sub

    Private Sub Mnu_Panneau_commande_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Panneau_commande.Click
        Call Creation_panneau_commande(0, 0, 10, 250)
    End Sub

    Private Sub Mnu_Configuration_Configuration_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Configuration_Configuration.Click

        ' 29/07/16 ajout arret d'urgence
        If Btn_Arret_Urgence.Visible Then Btn_Arret_Urgence.PerformClick()

        ' Démarrer stays hidden while the machine configuration window is in use.
        Btn_Demarrer.Visible = False
        Frm_Machines.Show()

    End Sub
    Private Sub Mnu_Fichier_Traces_Emission_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Traces_Emission.Click

        '=================================================================================
        ' Evènement permettant d'activer les traces des trames émises vers la station DCC 
        ' Indiquées par le choix du nivau.


        Dim texte As String
        Dim titre As String
        Dim reponse As String


        ' Traces for emission and convoys share file number 1: it is opened only if the other
        ' trace is not already active, and closed only when the other one is off too.
        If Not (Mnu_Fichier_Traces_Emission.Checked) Then
            Mnu_Fichier_Traces_Emission.Checked = True
            texte = "Donnez le nivau de trace de 1 à 4." & vbCr & _
               "Niveau 1 le moins de détails, Niveau 3 plus de détails"

            titre = "NIVEAU DE TRACE EMISSION TRAMES"
            reponse = ""
            ' Val of an empty or non-numeric answer is 0, so a cancelled box or text like "abc"
            ' asks again; only 1 to 4 leave the loop, e.g. "3" gives level 3.
            Do While Val(reponse) < 1 Or Val(reponse) > 4
                reponse = InputBox(texte, titre, "1")
            Loop
            Active_Trace_Emission = Val(reponse)
            If Not (Mnu_Fichier_Traces_Convoi.Checked) Then Call Ouverture_Fichier_Trace(Fichier_Traces)
            Lbl_Trace_Act.Text = "Traces activées"
            ' Modif du 29/07/16
            texte = "Frm_Commande_DCC : Mnu_Fichier_Traces_Emission"
            titre = "Activation des Traces Emission niveau" & Str(reponse)
            ' The activation message is written only after the file is opened, so it lands in the
            ' trace file.
            Call Messages_Trace(1, texte, titre)
            ' fin de la modif du 29/07/16

        Else
            Mnu_Fichier_Traces_Emission.Checked = False
            Active_Trace_Emission = 0
            If Not (Mnu_Fichier_Traces_Convoi.Checked) Then
                texte = "Frm_Commande_DCC : Mnu_Fichier_Traces_Emission"
                titre = "Fermeture du fichier Traces"
                ' The closing message is written before FileClose(1), while the file is still
                ' open.
                Call Messages_Trace(1, texte, titre)
                FileClose(1)
                Lbl_Trace_Act.Text = ""
            End If
        End If

    End Sub

    Private Sub Mnu_Fichier_Traces_Convoi_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Traces_Convoi.Click
        ' Modif du 30/11/16 Utilisation des traces
        Dim titre As String
        Dim texte As String

        ' =============================================================================

        If Not (Mnu_Fichier_Traces_Convoi.Checked) Then
            Mnu_Fichier_Traces_Convoi.Checked = True
            ' Convoy traces have a single level, so the flag is just 1 or 0.
            Active_Trace_Convoi = 1
            If Not (Mnu_Fichier_Traces_Emission.Checked) Then Call Ouverture_Fichier_Trace(Fichier_Traces)
            Lbl_Trace_Act.Text = "Traces activées"
            texte = "Frm_Commande_DCC : Mnu_Fichier_Traces_Convoi"
            titre = "Activation des Traces Convoi niveau 1"

            Call Messages_Trace(1, texte, titre)
        Else
            Mnu_Fichier_Traces_Convoi.Checked = False
            Active_Trace_Convoi = 0
            If Not (Mnu_Fichier_Traces_Emission.Checked) Then
                texte = "Frm_Commande_DCC : Mnu_Fichier_Traces_Convoi"
                titre = "Fermeture du fichier Trace"
                Call Messages_Trace(1, texte, titre)
                FileClose(1)
                Lbl_Trace_Act.Text = ""
            End If
        End If
    End Sub

    Private Sub Mnu_Fichier_Traces_Erreur_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Traces_Erreur.Click

        ' Modif du 30/11/16 Utilisation des traces

        '=================================================================================
        ' Evènement permettant d'activer les traces des erreurs

        If Not (Mnu_Fichier_Traces_Erreur.Checked) Then
            Mnu_Fichier_Traces_Erreur.Checked = True
            ' Error logging uses its own file number 2, independent of the file 1 shared by the
            ' other two traces.
            Active_Trace_Erreur = 1
            ' Main keeps its dated log open as file 2; it is closed before a new one is opened.
            FileClose(2)
            Call Ouverture_Fichier_Erreurs(Fichier_Traces)
            Lbl_Erreur_Act.Text = "Erreurs activées"

        Else
            Mnu_Fichier_Traces_Erreur.Checked = False
            Active_Trace_Erreur = 0
            ' Modif du 30/11/16 Fermeture du fichier erreur (Ajouté aux traces)
            Call Messages_Trace(2, "Frm_MDI_Commande_Circuit : Mnu_Trace_Erreur", "Fermeture du fichier erreur")
            Lbl_Erreur_Act.Text = ""
            FileClose(2)
        End If

    End Sub

    Private Sub Mnu_Configuration_Programmation_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Configuration_Programmation.Click
        ' Modif 21/10/17 commande Prolok
        ' ************************************

        ' Modif 18/10/17  Configuration du chemin d'accès au programme de configuration
        '                 ***********************************

        ' Modif 06/12/16 Commande d'arret de l'émission dans le cas de Prolok
        '                *********************     

        Type_Port = "S"

        ' modif du 29/07/17 ajout arret d'urgence
        If Btn_Arret_Urgence.Visible Then Btn_Arret_Urgence.PerformClick()


        Btn_Demarrer.Visible = False


        ' From here any runtime error, for instance Shell failing on a bad program path, jumps to
        ' fichier_non_present.
        On Error GoTo fichier_non_present

        Dim titre As String
        Dim texte As String
        Dim defaut As String
        Dim reponse As Byte
        Dim reponse1 As String
        Dim style As Byte

        ' With no programming tool recorded, the user is asked for its full path; an empty answer
        ' or No ends at Fin without launching anything.
        If Programme_Config = "" Then
            If Type_Port = "S" Then
                titre = "PROGRAMMATION DES DECODEURS DCC"
            Else
                titre = "Lancement de PROLOK"
            End If

            texte = "Le programme de programmation des décodeurs n'est pas défini dans le fichier d'initialisation" & Chr(10) & Chr(13)
            texte = texte & "Voulez vous définir le programme à utiliser pour la programmation des décodeurs ?"
            style = vbYesNo + vbQuestion
            reponse = MsgBox(texte, style, titre)

            If reponse = vbYes Then
                titre = "DEFINITION DE L'APPLICATION DE PROGRAMMATION"
                texte = "Donnez le chemin complet d'accès a l'application de programmation des décodeurs" & Chr(13)
                texte = texte & "sous la forme: C:\Program Files (x86)\Ferrari Software\Centre Programmation DCC\DccCenter.exe"
                defaut = ""
                reponse1 = InputBox(texte, titre, defaut)
                If reponse1 = "" Then
                    style = vbInformation
                    texte = "La programmation des décodeurs est impossible."
                    MsgBox(texte, style, titre)
                    GoTo Fin
                End If
                Programme_Config = reponse1
                ' Enreg set to 1 marks the new path as a change to be saved.
                Enreg = 1
            Else
                style = vbInformation
                texte = "La programmation des décodeurs est impossible."
                MsgBox(texte, style, titre)
                GoTo Fin
            End If

        End If

        ' Création du Timer permettant de controler la fin de l'execution de prolok


        Timer_Prolok = New System.Windows.Forms.Timer
        AddHandler Timer_Prolok.Tick, New System.EventHandler(AddressOf Me.Timer_prolok_Tick)

        ' Prog holds what Shell returned for the previous launch and is cleared by the timer tick
        ' once the tool has exited, so a non-zero value means the tool is still counted as
        ' running.
        If Prog Then
            If Type_Port = "S" Then
                reponse1 = "Lancement du Centre de Programmation DCC"
            Else
                reponse1 = "Lancement de PROLOK"
            End If
            style = vbOKOnly + vbExclamation
            texte = "Programmation des décodeurs déjà active"
            MsgBox(texte, style, reponse1)
            GoTo Fin
        End If

        ' The current Fonction is saved so the timer tick can restore it when the tool closes.
        Fonction_origine = Fonction
        Fonction = "Prog_decodeur"
        ' arret de la communication avec la centrale DCC
        If MScomm1.IsOpen Then MScomm1.Close()

        If Type_Port = "S" Then
            style = vbInformation
            texte = "Pour retourner à l'application commande fermer le Centre de programmation. "
            reponse1 = "CENTRE DE PROGRAMMATION DCC"
            MsgBox(texte, style, reponse1)
            ' With Wait set to True Shell waits up to 500 ms; it returns 0 if the program has
            ' already finished by then, otherwise its process ID.
            Prog = Shell(Programme_Config, vbNormalFocus, True, 500)  ' Lancement du centre de progra DCC
            ' The configuration menu stays disabled until the timer tick sees that the tool has
            ' exited.
            Mnu_Configuration.Enabled = False
        Else
            style = vbInformation
            texte = "Pour relancer l'application fermer PROLOK "
            reponse1 = "PRGRAMMATION AVEC PROLOK"
            ChDrive(Rep_Demarrage)
            ChDir(Rep_Demarrage)
            ' prolok.exe is started by a bare name, so the current drive and directory are first
            ' set to Rep_Demarrage.
            Prog = Shell("prolok.exe", vbNormalFocus, True, 500)
        End If

        ' Initialisation de l'horloge permettant de tester si prolok ou DccCenter est en cours d'exécution
        Timer_Prolok.Interval = 5000
        ' Polling starts only after a launch; the early exits above jump to Fin and never enable
        ' the timer.
        Timer_Prolok.Enabled = True

        Exit Sub
        ' Modif du 27/07/16 vérifications de l'existance du fichier programme_config

fichier_non_present:
        texte = Err.Description & Chr(13) & "La programmation des décodeurs est impossible."
        style = vbInformation
        titre = "DEFINITION DE L'APPLICATION DE PROGRAMMATION"
        MsgBox(texte, style, titre)
        Mnu_Configuration.Enabled = True
        ' Clearing the path makes the next click ask for the program again instead of retrying the
        ' same one.
        Programme_Config = ""
        Fonction = Fonction_origine
' Also reached by falling through from the error handler, after Fonction has been restored.
Fin:
        ' No tool was started: Démarrer comes back, and reopens the port if it was closed for it.
        Btn_Demarrer.Visible = True


    End Sub


    ''' <summary>
    ''' Each tick optionally traces the SPROG command, then measures the supply current.
    ''' </summary>
    Private Sub Timer_Emission_SPROG_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Emission_SPROG.Tick
        ' Niveau horloge
        ' acquison du courant

        Dim cmd As String
        Dim Trace1 As String
        Dim Trace2 As String
        Dim X As Integer
        ' modif 01/10/13 connaitre le dernier caractère émis
        ' ajout de la variable cmd dans la trace
        If Active_Trace_Emission > 2 Then
            Trace1 = "Frm.Commande_DCC. Sub Timer_Emission_SPROG "
            Trace2 = "Emission de la commande SPROG: " & cmd
            Call Messages_Trace(1, Trace1, Trace2)
        End If

        ' on vérifie le courant
        Call Calcul_Courant_Alim(X)


    End Sub

    Private Sub HSb_Vitesse_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim octet As Byte
        Dim Trace1 As String
        Dim Trace2 As String
        Dim vitesse As Integer

        If Active_Trace_Emission > 0 Then
            Trace1 = "Commande_DCC Test décodeurs. Sub Hsb_Vitesse :"
            Trace2 = "Mdification de la vitesse"
            Call Messages_Trace(1, Trace1, Trace2)
        End If

        ' Charge is false both before and after the speed byte is built and sent.
        Charge = False
        Modif = 1
        Call Octet_Vitesse(vitesse, 0, octet)
        ' Frames are sent here only in SPROG mode; in direct mode the handler only builds the
        ' speed byte.
        If Type_Port = "S" Then Call Emission_Trames_Sprog(0, 1)
        Charge = False

        If Active_Trace_Emission > 0 Then
            Trace1 = "Commande_DCC Test décodeurs. Sub Hsb_Vitesse :"
            Trace2 = "Fin modification de la vitesse"
            Call Messages_Trace(1, Trace1, Trace2)
        End If

    End Sub



    Private Sub Mnu_Fichier_Enregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Fichier_Enregistrer.Click

        ' Saves to the current Fichier_Cfg, then confirms with a message box.
        Call Sauve_Machine(Fichier_Cfg)
        Dim titre As String
        Dim texte As String
        Dim style As String
        style = vbExclamation + vbOKOnly
        texte = "Enregistrement du fichier terminé"
        titre = "ENREGISTREMENT"
        MsgBox(texte, style, titre)

    End Sub

    Private Sub Mnu_Fichier_Enregistrer_Sous_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Enregistrer_Sous.Click

        Dim dossier As String
        Dim nom As String
        Dim Chemin_fichier As String

        Dim bouton_sauve As New SaveFileDialog

        dossier = ""
        nom = ""

        ' Extraction splits the current configuration path into folder and file name, used to
        ' preset the dialog.
        Call Extraction(Fichier_Cfg, dossier, nom)

        With bouton_sauve
            .Title = "Enregistrement du fichier de configuration machines"

            .Filter = "Fichier de config (*.CFG) |*.cfg"
            .InitialDirectory = dossier
            .FileName = nom
            .ShowDialog()
            Chemin_fichier = .FileName

        End With

        bouton_sauve.Dispose()

        ' The file dialog can change the process's current directory, so it is put back to
        ' Rep_Demarrage.
        ChDrive(Rep_Demarrage)
        ChDir(Rep_Demarrage)

        dossier = ""

        Call Extraction(Chemin_fichier, dossier, nom)

        ' An empty folder from the chosen path means nothing is saved and Fichier_Cfg keeps its
        ' old value.
        If dossier = "" Then
            ' Modif 30/10/13 pas de sauvegarde du fichier
        Else

            Fichier_Cfg = Chemin_fichier
            Call Sauve_Machine(Fichier_Cfg)
            ' After a successful save Enreg is raised to record the new configuration file.
            Enreg = 1

        End If
    End Sub

    Private Sub Lbl_Numero_Port_DCC_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Lbl_Numero_Port_DCC.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Val turns the typed text into a number, e.g. "3" gives 3, and text that does not
            ' start with a digit gives 0.
            Num_Port_DCC = Val(Lbl_Numero_Port_DCC.Text)
            Call Cherche_Port_DCC(Num_Port_DCC)
        End If


    End Sub

    Private Sub Mnu_Fichier_Machine_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Machine.Click

        ' ajout Chargement du fichier machine

        Dim fichier_machine As String
        Dim rep_init As String
        Dim style As Byte
        Dim titre As String
        Dim texte As String
        Dim ind As Integer
        Dim convoi_act As Byte

        Dim bouton_ouvre As New OpenFileDialog
        rep_init = ""
        fichier_machine = ""
        Call Extraction(Fichier_Cfg, rep_init, fichier_machine)
        With bouton_ouvre
            .Title = "Chargement du fichier de configuration machines"

            .Filter = "Fichier de config (*.CFG) |*.cfg"
            .InitialDirectory = rep_init
        End With
        bouton_ouvre.ShowDialog()
        ' A cancelled dialog returns an empty FileName, which leaves the previous Fichier_Cfg in
        ' place.
        If bouton_ouvre.FileName <> "" Then
            Fichier_Cfg = bouton_ouvre.FileName
        End If
        bouton_ouvre.Dispose()


        ChDrive(Rep_Demarrage)
        ChDir(Rep_Demarrage)
        ' An error is reported only when no configuration file was ever set; otherwise the current
        ' file is reloaded.
        If Fichier_Cfg = "" Then
            style = vbExclamation
            titre = "Erreur de selection de fichier"
            texte = "Aucun fichier selectionné, fonctionnement impossible"
            MsgBox(texte, style, titre)
            If Active_Trace_Erreur = 1 Then Call Messages_Trace(2, "Frm_MDI_Commande_Circuit Sub Mnu_Fichier_Ouvrir_Machine : ", texte & ". " & Err.Description & " " & Err.Number)
        Else


            ' The old control panel is closed before the machines are loaded and a new panel is
            ' built for them.
            Call Fermeture_Panneau_commande()


            Call Charge_Machine(Fichier_Cfg)
            'Modif du 04/10/17 ouverture du panneau dans le cas de la commande par smartphone
            Call Creation_panneau_commande(0, convoi_act, 0, 0)  ' Création du panneau de commande

            ' Convoi is resized to the machine count just loaded and entries 1 to Nb_Machine are
            ' initialised; with no machines the loop does not run.
            ReDim Convoi(Nb_Machine)
            For ind = 1 To Nb_Machine
                Init_Convoi(ind)
            Next

            ' Enreg is raised only around Sauve_Ini so the new file path is recorded, then lowered
            ' again.
            Enreg = 1
            Sauve_Ini()
            Enreg = 0
        End If


    End Sub

    Private Sub Mnu_Fichier_Nouveau_Click(sender As System.Object, e As System.EventArgs) Handles Mnu_Fichier_Nouveau.Click

        Dim bouton_sauve As SaveFileDialog
        Dim dossier As String
        Dim nom As String
        Dim texte As String
        Dim style As String
        Dim titre As String
        Dim convoi_act As Byte
        ' Modif du 30/11/16 Utilisation des traces
        '
        ' Modif du 04/10/17 Panneau de commande

        If Fichier_Cfg <> "" Then


            ' The current file is saved before being replaced by the new one.
            Call Sauve_Machine(Fichier_Cfg)

            ' Unchecking through PerformClick runs the normal trace handlers, which write their
            ' closing message and close file 1 when both traces end up off.
            If Mnu_Fichier_Traces_Emission.Checked Then Mnu_Fichier_Traces_Emission.PerformClick()
            If Mnu_Fichier_Traces_Convoi.Checked Then Mnu_Fichier_Traces_Convoi.PerformClick()
            FileClose(1)
            ' Convoy state is reduced to a single entry for the empty machine list.
            ReDim Convoi(1)

            ' modif du 29/07/17
            If Btn_Arret_Urgence.Visible Then Btn_Arret_Urgence.PerformClick()
        End If

        Call Fermeture_Panneau_commande()
        'Modif du 04/10/17 ouverture du panneau dans le cas de la commande par smartphone
        Call Creation_panneau_commande(0, convoi_act, 0, 0)  ' Création du panneau de commande

        Btn_Demarrer.Visible = False

        ' Initialisation des variables du fichier Machine
        ReDim Def_Machine(1)
        ' The machine table is emptied before a file name is chosen, so a cancelled dialog still
        ' leaves no machines loaded.
        Nb_Machine = 0
        bouton_sauve = New SaveFileDialog
        dossier = ""
        nom = ""
        Call Extraction(Fichier_Cfg, dossier, nom)

        With bouton_sauve
            .Title = "Ouvrir le fichier Machine"

            .InitialDirectory = dossier
            .FileName = "Def_Machines"
            .Filter = "Fichiers Machine (*.CFG)|*.CFG"

            ' A cancelled dialog keeps the preset name, so its answer is what tells, and nothing
            ' further is set up.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub

            ' A zero-length name is also treated as a cancel.
            If Len(.FileName) = 0 Then Exit Sub

            Fichier_Cfg = .FileName
        End With
        bouton_sauve.Dispose()


        ChDrive(Rep_Demarrage)
        ChDir(Rep_Demarrage)
        Enreg = 1
        Call Sauve_Ini()
        'Aucune machine defini à ce stade
        Enreg = 0

        ' Il faut créer la première machine
        style = vbExclamation + vbOKOnly
        texte = "Pour continuer vous devez créé au moins une machine"
        titre = "NOUVEAU FICHIER MACHINES"
        MsgBox(texte, style, titre)

        Frm_Machines.Show()
        ' The machine window is opened directly on creating the first machine, since the new file
        ' has none yet.
        Frm_Machines.Mnu_Nouvelle_Machine.PerformClick()
        ' Démarrer comes back only once the new file has been named and machine creation has
        ' begun.
        Btn_Demarrer.Visible = True

    End Sub

End Class
