''' <summary>
''' Edits the shared machine table Def_Machine (slots 1 to Nb_Machine) through one form whose mode
''' lives in Fonction_Menu. The menu handlers set it to "n_m", "Mod_m" or "supprimer", and the list
''' selection, the validate button and the cancel button branch on it. Creating a machine grows
''' Def_Machine and Convoi by one slot before any input. Modifying and deleting first fill
''' Lst_Liste_Machine, whose item i-1 is slot i. Validation checks the boxes, copies them into the
''' slot and clears them; deletion closes the machine's panel, shifts later slots down and rebuilds
''' Convoi; Mnu_Fin_Saisie saves and closes the form.
''' </summary>
Public Class Frm_Machines


    ''' <summary>
    ''' Current editing mode: "n_m" for a new machine, "Mod_m" for a change, "supprimer" for a
    ''' deletion and "" when idle. The paths that finish an operation set it back to "".
    ''' </summary>
    Public Fonction_Menu As String

    ''' <summary>
    ''' Enters modify mode. The list is reloaded and shown, and the modify, new and delete entries
    ''' are locked while Mnu_Fin_Saisie stays available. The inputs are enabled but still empty;
    ''' they fill once a name is picked in the list.
    ''' </summary>
    Private Sub Mnu_Modifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Modifier.Click
        Fonction_Menu = "Mod_m"

        Call Charge_liste_machine()

        Lst_Liste_Machine.Visible = True
        Lst_Liste_Machine.Enabled = True
        Lbl_Sel_Mahine.Visible = True

        Mnu_Modifier.Enabled = False
        Mnu_Nouvelle_Machine.Enabled = False
        Mnu_Supprimer_Machine.Enabled = False

        Call Valide_Txt_de_Saisie()

    End Sub

    ''' <summary>
    ''' In new-machine mode the count is brought back down, dropping the slot that
    ''' Mnu_Nouvelle_Machine_Click added. The inputs are then cleared and disabled, and all four
    ''' menu entries are enabled again.
    ''' </summary>
    Private Sub Btn_Annule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Annule.Click

        If Fonction_Menu = "n_m" Then
            Nb_Machine = Nb_Machine - 1
        End If

        Call Invalide_Txt_de_Saisie()
        Mnu_Modifier.Enabled = True
        Mnu_Nouvelle_Machine.Enabled = True
        Mnu_Supprimer_Machine.Enabled = True
        Mnu_Fin_Saisie.Enabled = True

    End Sub

    ''' <summary>
    ''' Reacts to a pick in the list according to Fonction_Menu. In delete mode it shows the machine
    ''' and asks for confirmation; otherwise it loads slot num_item into the inputs and locks the
    ''' list until validation. Errors jump to gestion_err, which reports them and resumes after the
    ''' failing statement.
    ''' </summary>
    Private Sub Lst_Liste_Machine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_Liste_Machine.SelectedIndexChanged

        '*------------------------------------------------------------------------------
        '             GESTION ERREUR
        '*------------------------------------------------------------------------------

        On Error GoTo gestion_err

        Dim Num As Integer
        Dim num_item As Integer
        Dim sel_item As Integer
        Dim sel_Num_control As Integer
        Dim vitesse As Integer
        Dim dir As Byte
        Dim txt As String
        Dim SS_RESP2 As Byte
        Dim Des As String


        sel_item = Lst_Liste_Machine.SelectedIndex

        'Sel_Item car les Item commencent à zero
        num_item = sel_item + 1

        ' SelectedIndex is -1 when no item is selected, which gives 0 here. Slot 0 is never a
        ' machine, so nothing is loaded.
        If num_item = 0 Then
            Exit Sub
        End If

        If Fonction_Menu = "supprimer" Then
            Lbl_Num_Machine.Text = num_item
            Txt_Adresse.Text = Def_Machine(num_item).Adresse
            Txt_Nom.Text = Def_Machine(num_item).nom
            ' If the photo file cannot be opened, the handler below reports it and Resume Next
            ' carries on to the confirmation question.
            Pic_Photo_Loco.Image = Image.FromFile(Def_Machine(num_item).Chemin_Photo)

            Des = vbYesNoCancel + vbQuestion
            txt = "Etes-vous sur de vouloir supprimer la machine " & Def_Machine(num_item).nom

            SS_RESP2 = MsgBox(txt, Des, "Suppression d'une machine")

            ' Cancel and No end the same way: the inputs are cleared, the menu entries are enabled
            ' again and the mode is reset. Only Yes alters the table.
            Select Case SS_RESP2
                Case vbCancel
                    Call Invalide_Txt_de_Saisie()
                    Mnu_Modifier.Enabled = True
                    Mnu_Nouvelle_Machine.Enabled = True
                    Mnu_Supprimer_Machine.Enabled = True
                    Mnu_Fin_Saisie.Enabled = True
                    Fonction_Menu = ""
                    Exit Sub

                Case vbYes
                    'Oui Détruire la machine en cours
                    If Def_Machine(num_item).Num_control < 100 Then
                        '                       la machine est utilisée
                        sel_Num_control = Def_Machine(num_item).Num_control

                        ' A Num_control under 100 means the machine sits on the control panel of
                        ' that number, while 200 marks a free machine elsewhere in this form. The
                        ' panel is released and its form closed before the slot disappears.
                        Call Lib_panneau_Commande(sel_Num_control)

                        Feuilles_Commande(sel_Num_control).Close()
                    End If
                    ' Shifts every later slot down by one over the deleted one. With Nb_Machine =
                    ' 4 and num_item = 2, slot 2 gets slot 3 and slot 3 gets slot 4. The loop
                    ' leaves at Num = 4, so slot Num + 1 is never read past the end.
                    For Num = num_item To Nb_Machine
                        If Num = Nb_Machine Then
                            Exit For
                        End If
                        Def_Machine(Num) = Def_Machine(Num + 1)
                    Next

                    ' The last slot, now a duplicate of the one before it, is dropped by shrinking
                    ' to the new count. Convoi is redimensioned without Preserve, so every entry
                    ' is rebuilt in the loop further down.
                    Nb_Machine = Nb_Machine - 1
                    ReDim Preserve Def_Machine(Nb_Machine)
                    ReDim Convoi(Nb_Machine)

                    ' Slots after the deleted one have changed number, so each open control panel
                    ' numbered 1 to 12 gets its machine label rewritten. For example, with machine
                    ' 3 deleted, the machine formerly numbered 4 now shows 3.
                    For Num = 1 To Nb_Machine
                        sel_Num_control = Def_Machine(Num).Num_control
                        If sel_Num_control > 0 And sel_Num_control < 13 Then
                            If Feuilles_Commande(sel_Num_control) IsNot Nothing Then
                                Feuilles_Commande(sel_Num_control).Lbl_Num_Machine.Text = Str(Num)
                            End If
                        End If
                    Next

                    ' Refills the fresh Convoi. A machine on a panel gets its address back, and
                    ' when its panel form still exists, its speed and function state are sent
                    ' again from what that panel shows; with no panel form it is marked free with
                    ' 200. A machine not on a panel has its entry set up by Init_Convoi, with
                    ' Modif at 1.
                    For Num = 1 To Nb_Machine
                        sel_Num_control = Def_Machine(Num).Num_control
                        If sel_Num_control < 100 Then
                            Convoi(Num).Adresse = Def_Machine(Num).Adresse

                            If Feuilles_Commande(sel_Num_control) IsNot Nothing Then
                                ' Speed and direction are read back from the machine's own panel:
                                ' the speed it shows, and dir is 1 when Btr_Normal is checked.
                                vitesse = Val(Feuilles_Commande(sel_Num_control).Lbl_Aff_Vitesse.Text)
                                'Ici inverse l'affichage entre vitesse avancée et recul
                                dir = 0
                                If Feuilles_Commande(sel_Num_control).Btr_Normal.Checked = True Then
                                    dir = 1
                                End If
                                ' Octet_Vitesse receives the new slot number Num, because the
                                ' slots have just shifted.
                                Call Octet_Vitesse(vitesse, Num, dir)
                                Call Modif_Fonctions_Active(sel_Num_control)
                            Else
                                Def_Machine(Num).Num_control = 200
                            End If
                        Else
                            Modif = 1
                            'Sans effet car pour être libre la machine ne peut-être sur un panneau donc 31/12/2010
                            Call Init_Convoi(Num)
                        End If
                    Next


                    Call Invalide_Txt_de_Saisie()
                    Mnu_Modifier.Enabled = True
                    Mnu_Nouvelle_Machine.Enabled = True
                    Mnu_Supprimer_Machine.Enabled = True
                    Mnu_Fin_Saisie.Enabled = True
                    Fonction_Menu = ""
                    Exit Sub

                Case vbNo
                    Call Invalide_Txt_de_Saisie()
                    Mnu_Modifier.Enabled = True
                    Mnu_Nouvelle_Machine.Enabled = True
                    Mnu_Supprimer_Machine.Enabled = True
                    Mnu_Fin_Saisie.Enabled = True
                    Fonction_Menu = ""
                    Exit Sub
            End Select
        End If
        ' Modify path, and any mode other than delete: fills every input from slot num_item. If
        ' the photo cannot be loaded, Resume Next skips only that statement, so the remaining
        ' fields still fill.
        Lbl_Num_Machine.Text = num_item
        Txt_Adresse.Text = Def_Machine(num_item).Adresse
        Txt_Nom.Text = Def_Machine(num_item).nom
        Txt_Chemin.Text = Def_Machine(num_item).Chemin_Photo
        Pic_Photo_Loco.Image = Image.FromFile(Txt_Chemin.Text)

        ' When cran is none of 14, 28 or 128, none of these checks fires, and whichever radio
        ' button was already checked stays checked.
        If Def_Machine(num_item).cran = 14 Then
            Btr_14.Checked = True
        End If

        If Def_Machine(num_item).cran = 28 Then
            Btr_28.Checked = True
        End If

        If Def_Machine(num_item).cran = 128 Then
            Btr_128.Checked = True
        End If

        ' Fonc(0) is shown in Txt_FL, and Fonc(1) to Fonc(28) go to Txt_F1 to Txt_F28, 29 entries
        ' in all. Btn_Valide_Click writes them back with the same mapping.
        Txt_FL.Text = Def_Machine(num_item).Fonc(0)
        Txt_F1.Text = Def_Machine(num_item).Fonc(1)
        Txt_F2.Text = Def_Machine(num_item).Fonc(2)
        Txt_F3.Text = Def_Machine(num_item).Fonc(3)
        Txt_F4.Text = Def_Machine(num_item).Fonc(4)
        Txt_F5.Text = Def_Machine(num_item).Fonc(5)
        Txt_F6.Text = Def_Machine(num_item).Fonc(6)
        Txt_F7.Text = Def_Machine(num_item).Fonc(7)
        Txt_F8.Text = Def_Machine(num_item).Fonc(8)

        Txt_F9.Text = Def_Machine(num_item).Fonc(9)
        Txt_F10.Text = Def_Machine(num_item).Fonc(10)
        Txt_F11.Text = Def_Machine(num_item).Fonc(11)
        Txt_F12.Text = Def_Machine(num_item).Fonc(12)
        Txt_F13.Text = Def_Machine(num_item).Fonc(13)
        Txt_F14.Text = Def_Machine(num_item).Fonc(14)
        Txt_F15.Text = Def_Machine(num_item).Fonc(15)
        Txt_F16.Text = Def_Machine(num_item).Fonc(16)
        Txt_F17.Text = Def_Machine(num_item).Fonc(17)
        Txt_F18.Text = Def_Machine(num_item).Fonc(18)
        Txt_F19.Text = Def_Machine(num_item).Fonc(19)
        Txt_F20.Text = Def_Machine(num_item).Fonc(20)
        Txt_F21.Text = Def_Machine(num_item).Fonc(21)
        Txt_F22.Text = Def_Machine(num_item).Fonc(22)
        Txt_F23.Text = Def_Machine(num_item).Fonc(23)
        Txt_F24.Text = Def_Machine(num_item).Fonc(24)
        Txt_F25.Text = Def_Machine(num_item).Fonc(25)
        Txt_F26.Text = Def_Machine(num_item).Fonc(26)
        Txt_F27.Text = Def_Machine(num_item).Fonc(27)
        Txt_F28.Text = Def_Machine(num_item).Fonc(28)

        ' The list stays locked on this selection, so the name and address checks keep using it to
        ' recognise the machine's own name and address.
        Call Valide_Txt_de_Saisie()
        Lst_Liste_Machine.Enabled = False

        Exit Sub
        '*------------------------------------------------------------------------------
        '             GESTION ERREUR
        '*------------------------------------------------------------------------------
gestion_err:
        ' When Active_Trace_Erreur is 1, every error is traced before the case-specific message.
        If Active_Trace_Erreur = 1 Then
            Des = "Frm_Machine Sub Lst_Liste_Machine_Click : "
            txt = Err.Description & " " & Err.Number
            Call Messages_Trace(2, Des, txt)
        End If

        ' Errors 53 (file not found) and 76 (path not found) both come from a photo path that
        ' Image.FromFile cannot open. Each branch ends with Resume Next, so execution continues at
        ' the statement after the one that failed.
        Select Case Err.Number
            Case 53
                ' La phot n'a pas été trouvée
                Des = vbOKOnly + vbExclamation
                txt = "La photo de la machine est introuvable. Allez à 'Chercher le chemin d'accès à la photo'"

                MsgBox(txt, Des, "Erreur de configuration")
                If Active_Trace_Erreur = 1 Then
                    Des = "Frm_Machine Sub Lst_Liste_Machine_Click : "
                    Call Messages_Trace(2, Des, txt)
                End If

                Resume Next
            Case 76
                ' La phot n'a pas été trouvée
                Des = vbOKOnly + vbExclamation
                txt = "La photo de la machine est introuvable. Allez à 'Chercher le chemin d'accès à la photo'"

                MsgBox(txt, Des, "Erreur de configuration")
                If Active_Trace_Erreur = 1 Then
                    Des = "Frm_Machine Sub Lst_Liste_Machine_Click : "
                    Call Messages_Trace(2, Des, txt)
                End If

                Resume Next
            ' Any other error is shown with its number in the title, and execution also resumes
            ' after the failing statement.
            Case Else
                Des = vbOKOnly + vbExclamation
                txt = Err.Description & " dans Machine Liste_machine"
                Dim Titre As String = "ERREUR " & Err.Number
                MsgBox(txt, Des, Titre)
                If Active_Trace_Erreur = 1 Then
                    Des = "Frm_Machine Sub Lst_Liste_Machine_Click : "

                    Call Messages_Trace(2, Des, txt)
                End If

                Resume Next

        End Select


    End Sub
    ''' <summary>
    ''' Rebuilds the list from slots 1 to Nb_Machine in order, so list item i-1 names slot i. With
    ''' no machines the list is left empty.
    ''' </summary>
    Public Sub Charge_liste_machine()

        Dim Num_machine As Integer

        Lst_Liste_Machine.Items.Clear()


        For Num_machine = 1 To Nb_Machine

            Lst_Liste_Machine.Items.Add(Def_Machine(Num_machine).nom)

        Next
    End Sub
    ''' <summary>
    ''' Checks that ADR is not held by a machine other than slot Num. An ADR of 0 counts as no
    ''' address: the first slot holding 0 is written back into Num and the check ends. The scan also
    ''' stops silently at the first slot holding ADR when that slot is Num itself. Otherwise the box
    ''' is emptied, a search range is asked for, and the free addresses in it are offered in turn.
    ''' </summary>
    Public Sub Verification_Adresse(ByVal ADR As Integer, ByRef Num As Integer)
        ' On vérifie que l'adresse n'est pas déjà affectée à un aute mchine
        Dim NUM_item As Integer
        Dim msg As String
        Dim SS_RESP2 As Byte
        Dim txt As String
        Dim Des As Integer
        Dim Titre As String
        Dim Txt_Fin As String

        For NUM_item = 1 To Nb_Machine
            If ADR = Def_Machine(NUM_item).Adresse Then
                If ADR = 0 Then
                    Num = NUM_item
                    Exit Sub
                End If
                If NUM_item = Num Then
                    Exit Sub
                End If
                Txt_Adresse.Text = ""

                Des = vbOKOnly + vbExclamation
                msg = "L'adresse " & Str(ADR) & " est déjà affectée a la machine " & Def_Machine(NUM_item).nom
                MsgBox(msg, Des, "Vérification de l'adresse")

                txt = ""
                ' Asks again until the start is between 1 and 10240; Cancel or an empty answer
                ' returns with the address box empty.
                Do While Val(txt) = 0 Or Val(txt) > 10240
                    msg = "Donner l'adresse de début de recherche" & vbLf & vbCr & "           (De 1 à 10 240)"
                    Titre = "Recherche d'une adrersse libre"
                    txt = InputBox(msg, Titre)
                    If txt = "" Then
                        Exit Sub
                    End If
                Loop

                ' dep is read only after the loop above has accepted it, so it lies between 1 and
                ' 10240.
                Dim dep As Integer = Val(txt)
                Dim fin As Integer
                Dim adresse_libre As Byte
                Dim Num_test As Integer
                Dim Adr_test As Integer
                Txt_Fin = ""
                ' The end must lie between the start and 10240; with a start of 100, an answer of
                ' 50 or 20000 asks again.
                Do While Val(Txt_Fin) < Val(txt) Or Val(Txt_Fin) > 10240
                    msg = "Donner l'adresse de fin de recherche" & vbLf & vbCr & "           (De " & txt & "  à 10 240)"
                    Titre = "Recherche d'une adrersse libre"
                    Txt_Fin = InputBox(msg, Titre)
                    If Txt_Fin = "" Then
                        Exit Sub
                    End If
                Loop
                fin = Val(Txt_Fin)


                ' Tries every address from dep to fin; an address is free when no slot holds it,
                ' which leaves adresse_libre at 0. For example, with dep 3, fin 5 and slots at 3
                ' and 4, only 5 is offered. Yes writes it into Txt_Adresse, Cancel empties the box
                ' and No moves to the next free address. If the range runs out, the box stays
                ' empty.
                For Adr_test = dep To fin
                    adresse_libre = 0
                    For Num_test = 1 To Nb_Machine
                        If Adr_test = Def_Machine(Num_test).Adresse Then
                            adresse_libre = 1
                            Exit For
                        End If
                    Next
                    If adresse_libre = 0 Then
                        Des = vbYesNoCancel + vbQuestion
                        msg = "L'adresse " & Adr_test & " est diponible," & vbCr
                        msg += "Voulez vous l'utiliser pour la machine " & Txt_Nom.Text

                        Titre = "Saisie d'une adresse machine"

                        SS_RESP2 = MsgBox(msg, Des, Titre)
                        Select Case SS_RESP2
                            Case vbYes
                                ' Str puts a leading space before positive numbers, and Val reads
                                ' it back when Btn_Valide_Click stores the address.
                                Txt_Adresse.Text = Str(Adr_test)
                                Exit Sub

                            Case vbCancel
                                Txt_Adresse.Text = ""
                                Exit Sub

                            Case vbNo
                        End Select
                    End If
                Next

            End If

        Next
    End Sub
    ''' <summary>
    ''' Looks for nom_machine among slots 1 to Nb_Machine, compared with =, and stops at the first
    ''' match. A match on slot Num, the machine being edited, is accepted silently; any other match
    ''' empties Txt_Nom and shows a warning.
    ''' </summary>
    Public Sub Valide_Nom_Machine(ByVal nom_machine As String, ByVal Num As Integer)
        ' On vérifie que le nom nom n'est pas déjà affecté à un une machine
        Dim NUM_item As Integer
        Dim msg As String
        Dim Des As Integer

        For NUM_item = 1 To Nb_Machine
            If nom_machine = Def_Machine(NUM_item).nom Then
                If NUM_item = Num Then
                    Exit Sub
                End If
                Txt_Nom.Text = ""

                Des = vbOKOnly + vbExclamation
                msg = "Le nom " & nom_machine & " est déjà utilisé "

                MsgBox(msg, Des, "Vérification du nom")
                Exit Sub
            End If

        Next
    End Sub
    ''' <summary>
    ''' Returns the form to its idle state. All inputs are emptied and disabled, the 28-step button
    ''' is checked by default, Valide and Annule are disabled and the list is hidden. The photo is
    ''' disposed before being detached, because an Image loaded by Image.FromFile keeps its file
    ''' open until it is disposed.
    ''' </summary>
    Public Sub Invalide_Txt_de_Saisie()

        Lbl_Num_Machine.Text = ""
        Txt_Adresse.Text = ""
        Txt_Adresse.Enabled = False
        Txt_Nom.Text = ""
        Txt_Nom.Enabled = False
        If Pic_Photo_Loco.Image IsNot Nothing Then
            Pic_Photo_Loco.Image.Dispose()
            Pic_Photo_Loco.Image = Nothing
        End If
        Txt_Chemin.Text = ""
        Txt_Chemin.Enabled = False
        Btn_chercher.Enabled = False
        Btr_14.Checked = False
        Btr_14.Enabled = False
        Btr_28.Checked = True
        Btr_28.Enabled = False
        Btr_128.Checked = False
        Btr_128.Enabled = False

        Txt_FL.Text = ""
        Txt_FL.Enabled = False
        Txt_F1.Text = ""
        Txt_F1.Enabled = False
        Txt_F2.Text = ""
        Txt_F2.Enabled = False
        Txt_F3.Text = ""
        Txt_F3.Enabled = False
        Txt_F4.Text = ""
        Txt_F4.Enabled = False
        Txt_F5.Text = ""
        Txt_F5.Enabled = False
        Txt_F6.Text = ""
        Txt_F6.Enabled = False
        Txt_F7.Text = ""
        Txt_F7.Enabled = False
        Txt_F8.Text = ""
        Txt_F8.Enabled = False


        Txt_F9.Text = ""
        Txt_F9.Enabled = False
        Txt_F10.Text = ""
        Txt_F10.Enabled = False
        Txt_F11.Text = ""
        Txt_F11.Enabled = False
        Txt_F12.Text = ""
        Txt_F12.Enabled = False
        Txt_F13.Text = ""
        Txt_F13.Enabled = False
        Txt_F14.Text = ""
        Txt_F14.Enabled = False
        Txt_F15.Text = ""
        Txt_F15.Enabled = False
        Txt_F16.Text = ""
        Txt_F16.Enabled = False
        Txt_F17.Text = ""
        Txt_F17.Enabled = False
        Txt_F18.Text = ""
        Txt_F18.Enabled = False
        Txt_F19.Text = ""
        Txt_F19.Enabled = False
        Txt_F20.Text = ""
        Txt_F20.Enabled = False
        Txt_F21.Text = ""
        Txt_F21.Enabled = False
        Txt_F22.Text = ""
        Txt_F22.Enabled = False
        Txt_F23.Text = ""
        Txt_F23.Enabled = False
        Txt_F24.Text = ""
        Txt_F24.Enabled = False
        Txt_F25.Text = ""
        Txt_F25.Enabled = False
        Txt_F26.Text = ""
        Txt_F26.Enabled = False
        Txt_F27.Text = ""
        Txt_F27.Enabled = False
        Txt_F28.Text = ""
        Txt_F28.Enabled = False

        Btn_Valide.Enabled = False
        Btn_Annule.Enabled = False
        Lbl_Sel_Mahine.Visible = False
        Lst_Liste_Machine.Visible = False

    End Sub
    ''' <summary>
    ''' Only enables the inputs and the Valide and Annule buttons. It neither fills nor clears them,
    ''' so callers load values separately, as the list selection does.
    ''' </summary>
    Public Sub Valide_Txt_de_Saisie()

        Txt_Adresse.Enabled = True
        Txt_Nom.Enabled = True
        Txt_Chemin.Enabled = True
        Btn_chercher.Enabled = True
        Btr_14.Enabled = True
        Btr_28.Enabled = True
        Btr_128.Enabled = True

        Txt_FL.Enabled = True
        Txt_F1.Enabled = True
        Txt_F2.Enabled = True
        Txt_F3.Enabled = True
        Txt_F4.Enabled = True
        Txt_F5.Enabled = True
        Txt_F6.Enabled = True
        Txt_F7.Enabled = True
        Txt_F8.Enabled = True

        Txt_F9.Enabled = True
        Txt_F10.Enabled = True
        Txt_F11.Enabled = True
        Txt_F12.Enabled = True
        Txt_F13.Enabled = True
        Txt_F14.Enabled = True
        Txt_F15.Enabled = True
        Txt_F16.Enabled = True
        Txt_F17.Enabled = True
        Txt_F18.Enabled = True
        Txt_F19.Enabled = True
        Txt_F20.Enabled = True
        Txt_F21.Enabled = True
        Txt_F22.Enabled = True
        Txt_F23.Enabled = True
        Txt_F24.Enabled = True
        Txt_F25.Enabled = True
        Txt_F26.Enabled = True
        Txt_F27.Enabled = True
        Txt_F28.Enabled = True

        Btn_Valide.Enabled = True
        Btn_Annule.Enabled = True

    End Sub


    ''' <summary>
    ''' Lets the user pick a BMP or JPEG photo and shows it at once. Txt_Chemin keeps the path,
    ''' which Btn_Valide_Click stores.
    ''' </summary>
    Private Sub Btn_chercher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_chercher.Click

        Dim Fenetre_photo As New OpenFileDialog
        With Fenetre_photo

            .Title = "Choisir une photo"
            .Filter = "Image BMP (*.BMP) |*.BMP|Fichiers JPEG|*.JPG"
            .ShowDialog()
        End With


        ' The file dialog can change the process's current directory, so the drive and then the
        ' directory are set back to Rep_Demarrage.
        ChDrive(Rep_Demarrage)
        ChDir(Rep_Demarrage)

        ' Cancel leaves FileName empty, and the current photo and path are kept.
        If Fenetre_photo.FileName = "" Then
            Exit Sub
        End If
        Txt_Chemin.Text = Fenetre_photo.FileName
        ' The photo shown before is disposed, releasing its file.
        If Pic_Photo_Loco.Image IsNot Nothing Then Pic_Photo_Loco.Image.Dispose()
        Pic_Photo_Loco.Image = Nothing
        Pic_Photo_Loco.Image = Image.FromFile(Txt_Chemin.Text)


    End Sub

    ''' <summary>
    ''' Checks the inputs, then writes them into the slot whose number is in Lbl_Num_Machine,
    ''' rebuilds its Convoi entry and renames its list item. Afterwards, new-machine mode offers to
    ''' chain another entry or end the session, and modify mode frees the machine from any panel it
    ''' was on.
    ''' </summary>
    Private Sub Btn_Valide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Valide.Click
        Dim Msg As String
        Dim SS_RESP2 As Byte
        Dim Cran As Integer
        Dim num_item As Integer
        Dim txt As String
        Dim Des As Integer
        ' Lbl_Num_Machine holds the slot number, set by the list selection or by
        ' Mnu_Nouvelle_Machine_Click. Val also reads the leading space that Str puts there, so "
        ' 5" gives 5.
        num_item = Val(Lbl_Num_Machine.Text)

        txt = "VERIFICATION DE LA SAISIE"
        If Txt_Adresse.Text = "" Then
            Des = vbOKOnly + vbExclamation
            Msg = "Vous devez saisir une adresse"
            MsgBox(Msg, Des, txt)
            Exit Sub

        End If
        If Txt_Nom.Text = "" Then
            Des = vbOKOnly + vbExclamation
            Msg = "Vous devez saisir un nom"
            MsgBox(Msg, Des, txt)
            Exit Sub

        End If

        ' Leaving all 29 function names empty is accepted only after the user answers Yes. Any
        ' other answer returns with the inputs still open for editing.
        If Txt_FL.Text = "" _
        And Txt_F1.Text = "" _
        And Txt_F2.Text = "" _
        And Txt_F3.Text = "" _
        And Txt_F4.Text = "" _
        And Txt_F5.Text = "" _
        And Txt_F6.Text = "" _
        And Txt_F7.Text = "" _
        And Txt_F8.Text = "" _
        And Txt_F9.Text = "" _
        And Txt_F10.Text = "" _
        And Txt_F11.Text = "" _
        And Txt_F12.Text = "" _
        And Txt_F13.Text = "" _
        And Txt_F14.Text = "" _
        And Txt_F15.Text = "" _
        And Txt_F16.Text = "" _
        And Txt_F17.Text = "" _
        And Txt_F18.Text = "" _
        And Txt_F19.Text = "" _
        And Txt_F20.Text = "" _
        And Txt_F21.Text = "" _
        And Txt_F22.Text = "" _
        And Txt_F23.Text = "" _
        And Txt_F24.Text = "" _
        And Txt_F25.Text = "" _
        And Txt_F26.Text = "" _
        And Txt_F27.Text = "" _
        And Txt_F28.Text = "" Then
            Des = vbYesNo + vbQuestion
            Msg = "Vous n'avez saisie aucune fonction " & vbCr & "Est-ce normal ?"

            Dim rep As Integer

            rep = MsgBox(Msg, Des, txt)
            If rep <> vbYes Then
                Exit Sub
            End If

        End If
        ' The step count follows the checked radio button; with neither 14 nor 28 checked, it is
        ' 128.
        If Btr_14.Checked = True Then
            Cran = 14

        Else
            If Btr_28.Checked = True Then
                Cran = 28
            Else
                Cran = 128
            End If
        End If

        ' The slot is overwritten field by field. Num_control is not touched here; it is set
        ' further down for new machines and for machines that were on a panel.
        With Def_Machine(num_item)
            .Adresse = Val(Txt_Adresse.Text)
            .nom = Txt_Nom.Text
            .Chemin_Photo = Txt_Chemin.Text
            .cran = Cran
            .Fonc(0) = Txt_FL.Text
            .Fonc(1) = Txt_F1.Text
            .Fonc(2) = Txt_F2.Text
            .Fonc(3) = Txt_F3.Text
            .Fonc(4) = Txt_F4.Text
            .Fonc(5) = Txt_F5.Text
            .Fonc(6) = Txt_F6.Text
            .Fonc(7) = Txt_F7.Text
            .Fonc(8) = Txt_F8.Text

            .Fonc(9) = Txt_F9.Text
            .Fonc(10) = Txt_F10.Text
            .Fonc(11) = Txt_F11.Text
            .Fonc(12) = Txt_F12.Text
            .Fonc(13) = Txt_F13.Text
            .Fonc(14) = Txt_F14.Text
            .Fonc(15) = Txt_F15.Text
            .Fonc(16) = Txt_F16.Text
            .Fonc(17) = Txt_F17.Text
            .Fonc(18) = Txt_F18.Text
            .Fonc(19) = Txt_F19.Text
            .Fonc(20) = Txt_F20.Text
            .Fonc(21) = Txt_F21.Text
            .Fonc(22) = Txt_F22.Text
            .Fonc(23) = Txt_F23.Text
            .Fonc(24) = Txt_F24.Text
            .Fonc(25) = Txt_F25.Text
            .Fonc(26) = Txt_F26.Text
            .Fonc(27) = Txt_F27.Text
            .Fonc(28) = Txt_F28.Text

            'Pour l'instant dans un premier temps on ne gère pas le nombre de crans
            .Nb_Fonc = 28
        End With

        ' List item num_item - 1 exists in both modes: the modify list was loaded from the table,
        ' and Mnu_Nouvelle_Machine_Click reloaded the list after adding the empty slot.
        Call Init_Convoi(num_item)
        Lst_Liste_Machine.Items(num_item - 1) = Txt_Nom.Text

        ' A new machine starts free, with Num_control at 200. Yes re-enables the new-machine entry
        ' before PerformClick, since PerformClick does nothing on a disabled item. No does the
        ' same with Mnu_Fin_Saisie, which saves the table and closes the form.
        If Fonction_Menu = "n_m" Then
            'Nouvelle machine à la machine doit être libre
            Def_Machine(num_item).Num_control = 200

            Des = vbYesNo + vbQuestion
            Msg = "SAISIE NOUVELLE MACHINE"
            txt = "Voulez vous saisir une nouvelle machine ?"
            SS_RESP2 = MsgBox(txt, Des, Msg)
            If SS_RESP2 = vbYes Then
                Call Invalide_Txt_de_Saisie()
                Mnu_Nouvelle_Machine.Enabled = True
                Mnu_Nouvelle_Machine.PerformClick()
                Exit Sub
            Else
                Call Invalide_Txt_de_Saisie()
                Mnu_Fin_Saisie.Enabled = True
                Mnu_Fin_Saisie.PerformClick()

                Fonction_Menu = ""
                Exit Sub
            End If
        ElseIf Fonction_Menu = "Mod_m" Then
            ' Modification d'une macine Existante
            ' Sil elle est affectée à un panneau, on va annuler l'affectation
            If Def_Machine(num_item).Num_control < 100 Then
                ' The machine was on a panel, since its Num_control is under 100. The user is
                ' told, that panel's form is closed and the machine is marked free with 200, so it
                ' must be picked again on a panel.
                Des = vbOKOnly + vbExclamation
                txt = "La machine modifiée était affectée à un panneau de commande. " & vbCr
                txt = txt & "Le panneau de commande va être fermé." & vbCr
                txt = txt & "Vous devez Ouvrir un panneau de commande et sélectionner la machine " & Txt_Nom.Text

                Msg = "Libération du panneau de commande"
                MsgBox(txt, Des, Msg)
                Feuilles_Commande(Def_Machine(num_item).Num_control).Close()
                Def_Machine(num_item).Num_control = 200
            End If
            Mnu_Modifier.Enabled = True
            Mnu_Nouvelle_Machine.Enabled = True
            Mnu_Supprimer_Machine.Enabled = True
        End If
        ' The modify path, or a call in any mode other than new, ends here with saving enabled,
        ' the inputs cleared and the mode reset.
        Mnu_Fin_Saisie.Enabled = True
        Call Invalide_Txt_de_Saisie()
        Fonction_Menu = ""

    End Sub

    ''' <summary>
    ''' Enter checks the name at once, taking the list selection plus one as the machine's own slot.
    ''' In new-machine mode the list was reloaded, leaving no selection, so that value is 0 and any
    ''' existing name is refused.
    ''' </summary>
    Private Sub Txt_Nom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Nom.KeyDown
        Dim NUM_item As Integer
        If e.KeyCode = Keys.Enter Then
            NUM_item = Lst_Liste_Machine.SelectedIndex + 1
            Valide_Nom_Machine(Txt_Nom.Text, NUM_item)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same check when the box loses focus. It is skipped while the box is empty, so a
    ''' blank name raises no warning here; Btn_Valide_Click refuses an empty name later.
    ''' </summary>
    Private Sub Txt_Nom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Nom.LostFocus
        Dim NUM_item As Integer
        If Txt_Nom.Text <> "" Then
            NUM_item = Lst_Liste_Machine.SelectedIndex + 1
            Valide_Nom_Machine(Txt_Nom.Text, NUM_item)
        End If
    End Sub
    ''' <summary>
    ''' Enter checks the address against the other slots, using the list selection plus one as the
    ''' machine's own slot, as Txt_Nom_KeyDown does. An empty box gives Val 0, which
    ''' Verification_Adresse treats as no address.
    ''' </summary>
    Private Sub Txt_Adresse_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Adresse.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim NUM_item As Integer
            NUM_item = Lst_Liste_Machine.SelectedIndex + 1
            Call Verification_Adresse(Val(Txt_Adresse.Text), NUM_item)
        End If
    End Sub
    ''' <summary>
    ''' Runs the same address check on leaving the box, skipped while the box is empty.
    ''' </summary>
    Private Sub Txt_Adresse_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Adresse.LostFocus
        If Txt_Adresse.Text <> "" Then
            Dim NUM_item As Integer
            NUM_item = Lst_Liste_Machine.SelectedIndex + 1

            Call Verification_Adresse(Val(Txt_Adresse.Text), NUM_item)
        End If
    End Sub
    ''' <summary>
    ''' Any text whose value falls outside 1 to 10240 is wiped at once: "0", "10241" and "abc" (for
    ''' which Val gives 0) all empty the box. Clearing the box fires this handler again, which sets
    ''' the same empty text; that raises no further change, so the handler does not loop.
    ''' </summary>
    Private Sub Txt_Adresse_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Adresse.TextChanged

        If Val(Txt_Adresse.Text) < 1 Or Val(Txt_Adresse.Text) > 10240 Then
            Txt_Adresse.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Saves the table to Fichier_Cfg, clears the inputs, makes the start button on
    ''' Frm_Commande_DCC visible again and closes this form.
    ''' </summary>
    Private Sub Mnu_Fin_Saisie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Fin_Saisie.Click

        Call Sauve_Machine(Fichier_Cfg)

        Call Invalide_Txt_de_Saisie()
        Frm_Commande_DCC.Btn_Demarrer.Visible = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Enters new-machine mode and adds an empty slot at the end. The slot exists before any input,
    ''' which is why Btn_Annule_Click takes the count back down if the user gives up.
    ''' </summary>
    Private Sub Mnu_Nouvelle_Machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Nouvelle_Machine.Click

        Fonction_Menu = "n_m"

        Mnu_Modifier.Enabled = False
        Mnu_Nouvelle_Machine.Enabled = False
        Mnu_Supprimer_Machine.Enabled = False
        Mnu_Fin_Saisie.Enabled = False

        Call Valide_Txt_de_Saisie()

        ' 10000 is the cap on the number of machines.
        If Nb_Machine = 10000 Then
            Dim msg As String
            Dim SS_RESP2 As Byte
            Dim txt As String

            SS_RESP2 = vbInformation
            msg = "Le nombre de machines possibles maximum est atteint."
            txt = "ERREUR"
            MsgBox(msg, SS_RESP2, txt)

            Call Invalide_Txt_de_Saisie()
            Fonction_Menu = ""
            Mnu_Modifier.Enabled = True
            Mnu_Nouvelle_Machine.Enabled = True
            Mnu_Supprimer_Machine.Enabled = True
            Mnu_Fin_Saisie.Enabled = True
            Exit Sub
        End If

        ' Def_Machine and Convoi grow together by one with Preserve, keeping slots 1 to the old
        ' count. For example, with 4 machines the new slot is 5, and Lbl_Num_Machine shows " 5".
        Nb_Machine = Nb_Machine + 1
        ReDim Preserve Def_Machine(Nb_Machine)
        Def_Machine(Nb_Machine).Num_Fonction(0, "")
        ReDim Preserve Convoi(Nb_Machine)
        Def_Machine(Nb_Machine).nom = ""

        ' The list is reloaded so that it has an item for the new slot, which Btn_Valide_Click
        ' later renames. The reload also clears any selection, so the name and address checks take
        ' slot 0 as their own.
        Call Charge_liste_machine()
        Lbl_Num_Machine.Text = Str(Nb_Machine)


    End Sub

    ''' <summary>
    ''' Enters delete mode: all four menu entries are locked and the list is shown. The deletion
    ''' itself happens in the list's selection handler once a machine is picked, and each of its
    ''' answers re-enables the menus.
    ''' </summary>
    Private Sub Mnu_Supprimer_Machine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Supprimer_Machine.Click
        Mnu_Modifier.Enabled = False
        Mnu_Nouvelle_Machine.Enabled = False
        Mnu_Supprimer_Machine.Enabled = False
        Mnu_Fin_Saisie.Enabled = False


        Lbl_Sel_Mahine.Visible = True
        Lst_Liste_Machine.Enabled = True
        Lst_Liste_Machine.Visible = True

        Call Charge_liste_machine()
        Fonction_Menu = "supprimer"


    End Sub

    ''' <summary>
    ''' Clearing the inputs on close also disposes the photo, which releases its file.
    ''' </summary>
    Private Sub Frm_Machines_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Call Invalide_Txt_de_Saisie()

    End Sub

End Class
