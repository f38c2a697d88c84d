''' <summary>
''' Manages the command-panel forms held in Feuilles_Commande, indexed by panel number: it creates
''' and places them inside Frm_Commande_DCC, resets them when released and disposes them on
''' shutdown. Each panel's Tag stores its number followed by "C", which is how Num_Panneau
''' recognises a panel before passing the number to Modif_Fonctions_Active. The machine bound to a
''' panel is found by reading Lbl_Num_Machine, and releasing the panel sets that machine's
''' Num_control back to 200. Affiche_Message shows the shared message form, resets the shared Att
''' variable, calls Attente and returns whatever Att holds afterwards.
''' </summary>
Module Procedures_Panneau_Commande
    ''' <summary>
    ''' Finds the panel's function checkbox whose Tag equals Num_Fonc, testing FL first and then F1
    ''' to F28 in order, and updates only the first match. If no Tag matches, nothing changes. The
    ''' panel slot must not be Nothing, or the first Tag access throws.
    ''' </summary>
    Public Sub Affiche_Fonction(ByVal Num_Panneau As Integer, ByVal Num_Fonc As Integer, ByVal Etat As Integer) ' affiche l'état actif d'une fonction 
        If Feuilles_Commande(Num_Panneau).Chk_FL.Tag = Num_Fonc Then ' recherche la fonction du bouton attribué 
            ' Any nonzero Etat checks the box and zero unchecks it; for example Etat = 2 gives
            ' Checked = True.
            Feuilles_Commande(Num_Panneau).Chk_FL.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F1.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F1.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F2.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F2.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F3.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F3.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F4.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F4.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F5.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F5.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F6.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F6.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F7.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F7.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F8.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F8.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F9.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F9.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F10.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F10.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F11.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F11.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F12.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F12.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F13.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F13.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F14.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F14.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F15.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F15.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F16.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F16.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F17.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F17.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F18.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F18.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F19.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F19.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F20.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F20.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F21.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F21.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F22.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F22.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F23.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F23.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F24.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F24.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F25.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F25.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F26.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F26.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F27.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F27.Checked = (Etat <> 0)
        ElseIf Feuilles_Commande(Num_Panneau).Chk_F28.Tag = Num_Fonc Then
            Feuilles_Commande(Num_Panneau).Chk_F28.Checked = (Etat <> 0)
        End If

    End Sub
    ''' <summary>
    ''' Fills the message form, sizes it and picks its buttons and picture from Style, then returns
    ''' the answer left in Att. There is no declared return type, so the result is an Object holding
    ''' Att's value.
    ''' </summary>
    Public Function Affiche_Message(ByVal Msg As String, ByVal Style As Integer, ByVal Titre As String)
        ' ********************************** Boite de Message *********************************************************************************
        Frm_Boite_Message.Text = Titre ' affiche le titre du message
        Frm_Boite_Message.Lbl_Message.Text = Msg ' affiche le message
        ' The form widens only when the label plus a 120 margin no longer fits. Example: label 500
        ' and form 400 gives 620 > 400, so the width becomes 760 and the buttons are placed around
        ' the centre, 380: OK at 340, NON at 500, and OUI at 260 minus the OK button width. In
        ' this branch the label's Left is left as it is.
        If Frm_Boite_Message.Lbl_Message.Width + 120 > Frm_Boite_Message.Width Then
            Frm_Boite_Message.Width = Frm_Boite_Message.Lbl_Message.Width + 260
            Frm_Boite_Message.Btn_OUI.Left = Frm_Boite_Message.Width / 2 - Frm_Boite_Message.Btn_OK.Width - 120
            Frm_Boite_Message.Btn_OK.Left = Frm_Boite_Message.Width / 2 - 40
            Frm_Boite_Message.Btn_NON.Left = Frm_Boite_Message.Width / 2 + 120
        Else
            ' The label is centred when it fits. Example: form 400 and label 200 gives Left = 100.
            Frm_Boite_Message.Lbl_Message.Left = (Frm_Boite_Message.Width - Frm_Boite_Message.Lbl_Message.Width) / 2
        End If
        ' Style is offset by 10. Style 10 shows OK alone, 11 to 13 show OK with picture 1, 2 or 3,
        ' 20 shows OUI/NON alone, and 22 to 24 show OUI/NON with picture 2, 3 or 4. Any other
        ' Style matches no case, so no button is made visible here.
        Select Case Style - 10
            Case 0
                Frm_Boite_Message.Btn_OK.Visible = True
            Case 1
                Frm_Boite_Message.Btn_OK.Visible = True
                Frm_Boite_Message.Pic_Image_1.Visible = True
            Case 2
                Frm_Boite_Message.Btn_OK.Visible = True
                Frm_Boite_Message.Pic_Image_2.Visible = True
            Case 3
                Frm_Boite_Message.Btn_OK.Visible = True
                Frm_Boite_Message.Pic_Image_3.Visible = True
            Case 10
                Frm_Boite_Message.Btn_NON.Visible = True
                Frm_Boite_Message.Btn_OUI.Visible = True
            Case 12
                Frm_Boite_Message.Btn_NON.Visible = True
                Frm_Boite_Message.Btn_OUI.Visible = True
                Frm_Boite_Message.Pic_Image_2.Visible = True

            Case 13
                Frm_Boite_Message.Btn_NON.Visible = True
                Frm_Boite_Message.Btn_OUI.Visible = True
                Frm_Boite_Message.Pic_Image_3.Visible = True
            Case 14
                Frm_Boite_Message.Btn_NON.Visible = True
                Frm_Boite_Message.Btn_OUI.Visible = True
                Frm_Boite_Message.Pic_Image_4.Visible = True

        End Select
        ' Show does not wait for the user, so the answer can only come through Att once Attente
        ' returns.
        Frm_Boite_Message.Show()
        ' Att is cleared before Attente so that an answer left from an earlier message is not
        ' returned as this one.
        Att = 0 ' met à zéro les attentes
        Attente() ' tant que la variable d'attente est a 0 ,on boucle sur la lecture du buffer
        ' Att is read before the form is closed, so the returned value is the one present when
        ' Attente finished.
        Affiche_Message = Att ' retourne la réponse sur la boite message
        Frm_Boite_Message.Close() ' ferme la boite message
    End Function
    ''' <summary>
    ''' Acts only on identifiers ending in "C", the suffix that Creation_panneau_commande writes
    ''' into a panel's Tag.
    ''' </summary>
    Public Sub Num_Panneau(ByVal Num As String) ' Test panneau de commande
        Dim Numero As Integer
        Dim Caractere As String
        Caractere = Right(Num, 1) ' on teste si c'est un panneau de commande 0c le dernier caractere doit etre le C pour commande
        If Caractere = "C" Then
            ' Val reads the leading number and ignores the "C" and the leading space that Str
            ' adds. For example, Tag " 3C" gives 3.
            Numero = Val(Num)
            Modif_Fonctions_Active(Numero) ' modifie les label dans le prog conducteur si sujet attaché
        End If

    End Sub
    ''' <summary>
    ''' With N &gt; 0 it tries to open that exact slot; with N = 0 it takes the lowest free slot
    ''' from 1 to 12. The slot number used is returned through the ByRef Num, and 0 means no panel
    ''' was opened. When no machine is configured it exits early and does not touch Num.
    ''' </summary>
    Public Sub Creation_panneau_commande(ByVal N As Byte, ByRef Num As Byte, ByVal P_Gauche As Integer, ByVal P_Haut As Integer) ' creation panneau de commande si n=0 ,chercher un panneau libre sinon ouvre le n° fourni et on cree la feuille
        Dim Msg As String
        Dim retour As Integer
        Dim Style As Integer
        Dim Titre As String
        Dim i As Integer

        If Nb_Machine = 0 Then ' teste si machine configurée
            Style = vbCritical
            Titre = "OUVERTURE D'UN PANNEAU DE COMMANDE"
            Msg = "Aucune machine existante."
            MsgBox(Msg, Style, Titre)
            Exit Sub
        End If
        ' A requested free slot is placed at the caller's P_Gauche/P_Haut and keeps the form's
        ' default height, unlike the search path below.
        If N > 0 Then ' le numero du panneau de commande est fourni 
            If Feuilles_Commande(N) Is Nothing Then '  et libre
                Feuilles_Commande(N) = New Frm_Panneau_Commande_DCC ' on cree une instance de la feuille 
                Feuilles_Commande(N).MdiParent = Frm_Commande_DCC ' on le rattache a la feuille commande_DCC
                Feuilles_Commande(N).Text = "Non affecté" ' le panneau porte la mention non affecté
                ' Str puts a leading space before positive numbers, so panel 5 gets Tag " 5C".
                ' Num_Panneau relies on the trailing "C" and on Val to read this back.
                Feuilles_Commande(N).Tag = Str(N) & "C" ' on memorise le N° du panneau dans la cle d'identification
                Feuilles_Commande(N).Location = New Point(P_Gauche, P_Haut) ' la position est donnée par le programme principal
                Feuilles_Commande(N).Show() ' affiche la feuille 
                Feuilles_Commande(N).Lbl_Num_Panneau.Text = "Panneau de commande " & Str(N)
                Num = N ' retourne le panneau de commande attribué
                Exit Sub
            Else
                ' Yes goes on to search for a free panel, and No returns Num = 0.
                Style = vbYesNo + vbQuestion
                Titre = "OUVERTURE D'UN PANNEAU DE COMMANDE"
                Msg = "Le panneau de commande est déjà utilisé."
                Msg = Msg & vbCr & "Voulez-vous chercher un panneau disponible" & " ,"
                retour = MsgBox(Msg, Style, Titre)
            End If
        Else
            ' Passing no panel number is handled like answering Yes, so the search below runs
            ' without asking.
            retour = vbYes  ' pas de panneau de commande donné , on force la recheche d'un panneau non actif
        End If
        Select Case retour
            Case vbYes '  le N°du panneaux est affecté a 0 donc on cherche 1 panneau non actif 
                ' The scan stops at the first empty slot, so the lowest free panel number is
                ' always used.
                For i = 1 To 12
                    If Feuilles_Commande(i) Is Nothing Then
                        'Creation de la feuille 
                        Feuilles_Commande(i) = New Frm_Panneau_Commande_DCC
                        Feuilles_Commande(i).MdiParent = Frm_Commande_DCC
                        Feuilles_Commande(i).Height = 230
                        Feuilles_Commande(i).Text = "Non affecté" ' le panneau porte la mention non affecté
                        Feuilles_Commande(i).Tag = Str(i) & "C" ' on memorise le N° du panneau dans la cle d'identification
                        ' Panels are laid out three per row, 289 pixels apart, with row tops at
                        ' 55, 285, 400 and 515 below Panel19. Example: i = 5 falls in the second
                        ' row, giving Top = Panel19.Y + 285 and Left = Panel19.X + 289. For i =
                        ' 11, Top = Panel19.Y + 515 and Left = Panel19.X + 578.
                        If i < 4 Then
                            Feuilles_Commande(i).Top = Frm_Commande_DCC.Panel19.Location.Y + 55
                            Feuilles_Commande(i).Left = Frm_Commande_DCC.Panel19.Location.X + 289 * (i - 1)
                        Else
                            If i < 7 Then
                                Feuilles_Commande(i).Top = Frm_Commande_DCC.Panel19.Location.Y + 285
                                Feuilles_Commande(i).Left = Frm_Commande_DCC.Panel19.Location.X + 289 * (i - 4)
                            Else
                                If i < 10 Then
                                    Feuilles_Commande(i).Top = Frm_Commande_DCC.Panel19.Location.Y + 400
                                    Feuilles_Commande(i).Left = Frm_Commande_DCC.Panel19.Location.X + 289 * (i - 7)
                                Else
                                    Feuilles_Commande(i).Top = Frm_Commande_DCC.Panel19.Location.Y + 515
                                    Feuilles_Commande(i).Left = Frm_Commande_DCC.Panel19.Location.X + 289 * (i - 10)
                                End If
                            End If
                        End If
                        ' The label is set after Show, once the form instance is displayed.
                        Feuilles_Commande(i).Show() ' affiche la feuille
                        Feuilles_Commande(i).Lbl_Num_Panneau.Text = "Panneau de commande " & Str(i)
                        Num = i
                        Exit Sub
                    End If
                Next
                ' This point is reached only when all 12 slots are occupied. The user is told, and
                ' Num is returned as 0.
                Style = vbInformation
                Titre = "CREATION PANNEAU DE COMMANDE"
                Msg = "Plus de panneau de commande disponible"
                MsgBox(Msg, Style, Titre) ' les 12 panneaux de commande  utilises
                Num = 0
            Case vbNo
                Num = 0
        End Select

    End Sub
    ''' <summary>
    ''' Releases each panel's machine while the form still exists, because Liberation_commande reads
    ''' the machine number from the form's label. It then disposes the form and empties the slot so
    ''' that Creation_panneau_commande sees it as free.
    ''' </summary>
    Public Sub Fermeture_Panneau_commande() ' libere les panneaux de commande
        Dim i As Byte
        For i = 1 To 12
            If Not Feuilles_Commande(i) Is Nothing Then
                Liberation_commande(i)
                Feuilles_Commande(i).Dispose()
                Feuilles_Commande(i) = Nothing
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns an open panel to an unassigned, empty state but keeps the form in its slot. A slot
    ''' that is Nothing is ignored.
    ''' </summary>
    Public Sub Lib_panneau_Commande(ByVal N As Integer) ' libere un panneau de commande
        If Feuilles_Commande(N) Is Nothing Then Exit Sub

        Feuilles_Commande(N).Text = "Non attribué"
        Feuilles_Commande(N).Liste_Machine.Visible = False
        ' This must run before Lbl_Num_Machine is cleared at the end of this method. If the label
        ' is already empty, Val returns 0, and it is entry 0 of Def_Machine that gets Num_control
        ' = 200.
        Def_Machine(Val(Feuilles_Commande(N).Lbl_Num_Machine.Text)).Num_control = 200 ' repasse la machine sans pannal de commande
        Feuilles_Commande(N).Lbl_Adresse_Machine.Text = ""
        ' The image is disposed before the reference is dropped, so its resources are freed now
        ' rather than left to the garbage collector.
        If Not Feuilles_Commande(N).Pic_Picture1.Image Is Nothing Then
            Feuilles_Commande(N).Pic_Picture1.Image.Dispose()
            Feuilles_Commande(N).Pic_Picture1.Image = Nothing
        End If

        Feuilles_Commande(N).Lbl_Aff_Vitesse.Text = ""
        ' The speed and stop controls are disabled so that a panel with no machine cannot send
        ' commands.
        Feuilles_Commande(N).Vsb_Reg_Vitesse.Enabled = False
        Feuilles_Commande(N).Btr_Normal.Enabled = False
        Feuilles_Commande(N).Btn_Arret.Enabled = False
        ' Each function checkbox from FL to F28 is emptied, hidden and disabled. Their Tags are
        ' kept, so Affiche_Fonction can still find and tick these boxes.
        Feuilles_Commande(N).Chk_FL.Text = ""
        Feuilles_Commande(N).Chk_FL.Visible = False
        Feuilles_Commande(N).Chk_FL.Enabled = False
        Feuilles_Commande(N).Chk_F1.Text = ""
        Feuilles_Commande(N).Chk_F1.Visible = False
        Feuilles_Commande(N).Chk_F1.Enabled = False
        Feuilles_Commande(N).Chk_F2.Text = ""
        Feuilles_Commande(N).Chk_F2.Visible = False
        Feuilles_Commande(N).Chk_F2.Enabled = False
        Feuilles_Commande(N).Chk_F3.Text = ""
        Feuilles_Commande(N).Chk_F3.Visible = False
        Feuilles_Commande(N).Chk_F3.Enabled = False
        Feuilles_Commande(N).Chk_F4.Text = ""
        Feuilles_Commande(N).Chk_F4.Visible = False
        Feuilles_Commande(N).Chk_F4.Enabled = False
        Feuilles_Commande(N).Chk_F5.Text = ""
        Feuilles_Commande(N).Chk_F5.Visible = False
        Feuilles_Commande(N).Chk_F5.Enabled = False
        Feuilles_Commande(N).Chk_F6.Text = ""
        Feuilles_Commande(N).Chk_F6.Visible = False
        Feuilles_Commande(N).Chk_F6.Enabled = False
        Feuilles_Commande(N).Chk_F7.Text = ""
        Feuilles_Commande(N).Chk_F7.Visible = False
        Feuilles_Commande(N).Chk_F7.Enabled = False
        Feuilles_Commande(N).Chk_F8.Text = ""
        Feuilles_Commande(N).Chk_F8.Visible = False
        Feuilles_Commande(N).Chk_F8.Enabled = False
        Feuilles_Commande(N).Chk_F9.Text = ""
        Feuilles_Commande(N).Chk_F9.Visible = False
        Feuilles_Commande(N).Chk_F9.Enabled = False
        Feuilles_Commande(N).Chk_F10.Text = ""
        Feuilles_Commande(N).Chk_F10.Visible = False
        Feuilles_Commande(N).Chk_F10.Enabled = False
        Feuilles_Commande(N).Chk_F11.Text = ""
        Feuilles_Commande(N).Chk_F11.Visible = False
        Feuilles_Commande(N).Chk_F11.Enabled = False
        Feuilles_Commande(N).Chk_F12.Text = ""
        Feuilles_Commande(N).Chk_F12.Visible = False
        Feuilles_Commande(N).Chk_F12.Enabled = False
        Feuilles_Commande(N).Chk_F13.Text = ""
        Feuilles_Commande(N).Chk_F13.Visible = False
        Feuilles_Commande(N).Chk_F13.Enabled = False
        Feuilles_Commande(N).Chk_F14.Text = ""
        Feuilles_Commande(N).Chk_F14.Visible = False
        Feuilles_Commande(N).Chk_F14.Enabled = False
        Feuilles_Commande(N).Chk_F15.Text = ""
        Feuilles_Commande(N).Chk_F15.Visible = False
        Feuilles_Commande(N).Chk_F15.Enabled = False
        Feuilles_Commande(N).Chk_F16.Text = ""
        Feuilles_Commande(N).Chk_F16.Visible = False
        Feuilles_Commande(N).Chk_F16.Enabled = False
        Feuilles_Commande(N).Chk_F17.Text = ""
        Feuilles_Commande(N).Chk_F17.Visible = False
        Feuilles_Commande(N).Chk_F17.Enabled = False
        Feuilles_Commande(N).Chk_F18.Text = ""
        Feuilles_Commande(N).Chk_F18.Visible = False
        Feuilles_Commande(N).Chk_F18.Enabled = False
        Feuilles_Commande(N).Chk_F19.Text = ""
        Feuilles_Commande(N).Chk_F19.Visible = False
        Feuilles_Commande(N).Chk_F19.Enabled = False
        Feuilles_Commande(N).Chk_F20.Text = ""
        Feuilles_Commande(N).Chk_F20.Visible = False
        Feuilles_Commande(N).Chk_F20.Enabled = False
        Feuilles_Commande(N).Chk_F21.Text = ""
        Feuilles_Commande(N).Chk_F21.Visible = False
        Feuilles_Commande(N).Chk_F21.Enabled = False
        Feuilles_Commande(N).Chk_F22.Text = ""
        Feuilles_Commande(N).Chk_F22.Visible = False
        Feuilles_Commande(N).Chk_F22.Enabled = False
        Feuilles_Commande(N).Chk_F23.Text = ""
        Feuilles_Commande(N).Chk_F23.Visible = False
        Feuilles_Commande(N).Chk_F23.Enabled = False
        Feuilles_Commande(N).Chk_F24.Text = ""
        Feuilles_Commande(N).Chk_F24.Visible = False
        Feuilles_Commande(N).Chk_F24.Enabled = False
        Feuilles_Commande(N).Chk_F25.Text = ""
        Feuilles_Commande(N).Chk_F25.Visible = False
        Feuilles_Commande(N).Chk_F25.Enabled = False
        Feuilles_Commande(N).Chk_F26.Text = ""
        Feuilles_Commande(N).Chk_F26.Visible = False
        Feuilles_Commande(N).Chk_F26.Enabled = False
        Feuilles_Commande(N).Chk_F27.Text = ""
        Feuilles_Commande(N).Chk_F27.Visible = False
        Feuilles_Commande(N).Chk_F27.Enabled = False
        Feuilles_Commande(N).Chk_F28.Text = ""
        Feuilles_Commande(N).Chk_F28.Visible = False
        Feuilles_Commande(N).Chk_F28.Enabled = False
        ' The machine and convoy labels are cleared last because the machine number was still
        ' needed above.
        Feuilles_Commande(N).Lbl_Num_Machine.Text = ""
        Feuilles_Commande(N).Lbl_Num_Convoi.Text = ""

    End Sub
    ''' <summary>
    ''' Sets Num_control to 200 for the machine named in the panel's Lbl_Num_Machine; an empty label
    ''' resolves to entry 0. The Tag and the slot are cleared only when Num equals 13. For panels 1
    ''' to 12 the form stays in place, and Fermeture_Panneau_commande disposes it separately.
    ''' </summary>
    Public Sub Liberation_commande(ByVal Num As Integer)

        If Not Feuilles_Commande(Num) Is Nothing Then
            Def_Machine(Val(Feuilles_Commande(Num).Lbl_Num_Machine.Text)).Num_control = 200 '  libre la machine si concernée
            If Num = 13 Then
                Feuilles_Commande(Num).Tag = ""
                Feuilles_Commande(Num) = Nothing
            End If

        End If

    End Sub
End Module
