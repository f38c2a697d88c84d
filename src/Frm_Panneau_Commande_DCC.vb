''' <summary>
''' A control panel form, tied to one command number stored as text in its Tag, drives one machine
''' described in the shared tables Def_Machine and Convoi. Btn_Sel fills a list with every machine
''' name. Picking a name marks the previous machine with Num_control 200, stops it through Btn_Arret
''' and links the new machine to this panel number. It then rebuilds the speed bar, direction
''' buttons and function boxes from the stored values while the shared flag Charge is True. Once
''' Charge is False again, moving the bar or switching direction sends the speed through
''' Octet_Vitesse, and each function box hands the panel number to Num_Panneau. Closing the form
''' frees the number through Liberation_commande, and disposing it empties its slot in
''' Feuilles_Commande.
''' </summary>
Public Class Frm_Panneau_Commande_DCC
    ' Panneau de Commande
    Private Sub Panneau_Commande_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Tag holds the panel number as text, and Val turns an empty or non-numeric Tag into 0.
        Dim Numero_commande As Integer = Val(Tag)
        Dim Num As Integer

        ' An empty slot means the panel was already released, so nothing changes. Otherwise the
        ' slot's form loses its number and the slot is emptied.
        If Feuilles_Commande(Numero_commande) Is Nothing Then
        Else
            ' After this, a later Val(Tag) on that form gives 0.
            Feuilles_Commande(Numero_commande).Tag = ""
            Feuilles_Commande(Numero_commande) = Nothing
            For Num = 1 To 13
                If Feuilles_Commande(Num) IsNot Nothing Then Exit For
            Next

        End If

    End Sub

    ''' <summary>
    ''' For a closed form, FormClosed runs before Disposed, so the Tag still holds the panel number
    ''' here, before the Disposed handler clears it.
    ''' </summary>
    Private Sub Frm_Panneau_Commande_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Dim num_ctr As Integer = Val(Me.Tag)

        'Le numero de commande ds les var communes est libéré (debut 07 11 08) il ne reste plus qu'au niveau du compte rendu eventuel 
        Call Liberation_commande(num_ctr)

    End Sub

    Private Sub Panneau_Commande_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    Private Sub Panneau_Commande_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Fonction = "Marche auto" Or Fonction = "Marche manuelle" Then

        End If
    End Sub


    ''' <summary>
    ''' The list is rebuilt on each click from entries 1 to Nb_Machine, so list index p stands for
    ''' machine p + 1, the offset Liste_Machine_SelectedIndexChanged relies on. With Nb_Machine at 0
    ''' the list is shown empty.
    ''' </summary>
    Public Sub Btn_Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sel.Click
        Dim Num As Integer
        Liste_Machine.Items.Clear()
        For Num = 1 To Nb_Machine
            Liste_Machine.Items.Add(Def_Machine(Num).nom)
        Next
        Liste_Machine.Visible = True
    End Sub
    ''' <summary>
    ''' Binds the machine picked in Liste_Machine to this panel and loads its state into the
    ''' controls. The order matters: the old machine is stopped while Lbl_Num_Machine still names
    ''' it, and Charge is set True before any control is loaded, so the ValueChanged and
    ''' CheckedChanged handlers send nothing for the loaded values.
    ''' </summary>
    Public Sub Liste_Machine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Liste_Machine.SelectedIndexChanged

        On Error GoTo ERREUR
        Dim num_pce As Integer
        ' The panel number from Tag is the value written into Num_control of the new machine.
        Dim Numero_commande As Integer = Val(Tag)
        Dim Validation As Byte
        ' The machine currently on this panel, or 0 when the label is empty because no machine has
        ' been picked yet.
        Dim Num_machine As Integer = Val(Lbl_Num_Machine.Text)
        ' SelectedIndex is -1 when nothing is selected, which gives 0, and the test just below
        ' then leaves the sub.
        Dim Nouveau_num_machine As Integer = Liste_Machine.SelectedIndex + 1
        ' The panel that holds the chosen machine. The values 100 and 200 are treated as held by
        ' no panel, and 200 is what a release writes.
        Dim Num_control As Integer = Def_Machine(Nouveau_num_machine).Num_control
        Dim Reponse As Integer
        If Nouveau_num_machine = 0 Then Exit Sub

        'Test disponibilite de la machine 
        If Fonction = "init" Then
        Else
            ' Outside the "init" mode, a machine held by another panel triggers the question.
            ' Panel 13 takes the machine without asking.
            If Num_control <> 100 And Num_control <> 200 _
              And Numero_commande <> 13 Then
                Reponse = MsgBox("La machine sélectionnée est déjà affectée au tableau commande" & _
                Str(Num_control) & vbCr & vbCr & "Souhaitez vous changer de panneau de contrôle ?", vbYesNo + vbQuestion, "Erreur de séléction")

                ' Yes: the other panel is released and the machine is taken here. No: the sub
                ' leaves before anything has changed.
                Select Case Reponse
                    Case vbYes
                        Call Lib_panneau_Commande(Num_control)
                    Case vbNo
                        Exit Sub
                End Select
            End If

        End If


        ' The previous machine gets 200, so another panel can take it later without the question
        ' above.
        If Num_machine > 0 Then Def_Machine(Num_machine).Num_control = 200

        ' This runs while Charge is still False and the label still names the old machine.
        ' Btn_Arret_Click therefore moves the bar, and Vsb_Reg_Vitesse_ValueChanged sends the stop
        ' speed to the old machine, though only if the bar's Value actually changes.
        Btn_Arret.PerformClick()

        'le numero de commande dans les variables communes est mis à jour (debut 07 11 08)
        Call Lib_panneau_Commande(Numero_commande)

        ' From here until the load ends, the speed and direction handlers leave at once, so
        ' setting the bar and buttons below sends nothing. Charge is shared, so this holds for
        ' every panel.
        Charge = True

        'Le numreo de la machine associée au panneau de commande dans les variables communes est mis à jour (debut 06 10 08)
        Def_Machine(Nouveau_num_machine).Num_control = Numero_commande 'numero de commande associée

        ' Every other handler of this form reads the machine number back from this label.
        Lbl_Num_Machine.Text = Nouveau_num_machine 'numero de la machine
        ' The title becomes the machine name, which the error trace below also uses.
        Me.Text = Def_Machine(Nouveau_num_machine).nom

        'Affichage adresse de la machine
        Lbl_Adresse_Machine.Text = Def_Machine(Nouveau_num_machine).Adresse

        'Affichage photo de la machine 
        If Def_Machine(Nouveau_num_machine).Chemin_Photo <> "" Then Pic_Picture1.Image = Image.FromFile(Def_Machine(Nouveau_num_machine).Chemin_Photo)

        'Affichage vitesse de la machine sélectionnée
        num_pce = Def_Machine(Nouveau_num_machine).cran
        ' If the bar keeps a LargeChange of 10, the highest Value a user can reach is Maximum - 9.
        ' Cran 28 gives Maximum 37 and a reachable top of 28, and cran 128 gives 136 and a top of
        ' 127, the same 127 cap used below.
        If num_pce < 128 Then
            Vsb_Reg_Vitesse.Maximum = num_pce + 9
        Else
            Vsb_Reg_Vitesse.Maximum = num_pce + 8
        End If '        (debut 04 11 08)

        ' The reads of Oct that follow treat it as holding, bit by bit as 0 or 1, the value just
        ' passed to Traduction.
        Traduction(Convoi(Nouveau_num_machine).Vitesse)

        Validation = 0
        ' Only 14, 28 and 128 are decoded. Any other cran leaves Validation at 0, which puts the
        ' bar at the zero-speed end.
        Select Case num_pce 'valeur de cran machine sélectionnée

            ' Bits 0 to 3 give a raw value of 0 to 15. Raw 0 and 1 both give 0, and 2 to 15 become
            ' 1 to 14, so bits 0101 (raw 5) give speed 4.
            Case 14
                For Num_bit = 0 To 3
                    If Oct(Num_bit) = 1 Then Validation = Validation + 2 ^ Num_bit
                Next Num_bit
                If Validation = 1 Then Validation = 0
                If Validation > 0 Then Validation = Validation - 1

            ' Bit 4 is appended as the lowest bit, then the same offset applies. Bits 0 to 3 = 3
            ' with bit 4 = 1 give 3*2+1 = 7, then 7 - 1 = 6. Raw 0 and 1 give 0, so results run
            ' from 0 to 30.
            Case 28
                For Num_bit = 0 To 3
                    If Oct(Num_bit) = 1 Then Validation = Validation + 2 ^ Num_bit
                Next Num_bit
                Validation = Validation * 2 + Oct(4)
                If Validation = 1 Then Validation = 0
                If Validation > 0 Then Validation = Validation - 1

            ' Seven bits give 0 to 127 with no offset, except that raw 1 is shown as 0. For
            ' example, raw 40 gives speed 40.
            Case 128
                For Num_bit = 0 To 6 '     (debut 27 01 09')
                    If Oct(Num_bit) = 1 Then Validation = Validation + 2 ^ Num_bit
                Next Num_bit
                If Validation = 1 Then Validation = 0

        End Select
        ' The cap to 127 matches the one in Vsb_Reg_Vitesse_ValueChanged, so loading and sending
        ' use the same scale.
        If num_pce = 128 Then num_pce = 127
        ' The bar is inverted: Value = cran - speed, so speed 0 sits at Value cran and full speed
        ' at Value 0. For cran 28 and speed 6, Value is 22, and the ValueChanged handler turns it
        ' back with cran - Value.
        Vsb_Reg_Vitesse.Value = num_pce - Validation
        ' The label is set directly because the ValueChanged handler, which normally fills it,
        ' leaves at once while Charge is True.
        Lbl_Aff_Vitesse.Text = Validation

        ' For cran 14 and 28, and any cran outside the decoded set, the direction is read from bit
        ' 5. For 128 it comes from bit 7. A set bit selects Normal.
        If num_pce < 127 Then 'sélection du sens

            If Oct(5) = 1 Then
                Btr_Normal.Checked = True
            Else
                Btr_Inverse.Checked = True
            End If

        Else

            If Oct(7) = 1 Then
                Btr_Normal.Checked = True
            Else
                Btr_Inverse.Checked = True
            End If

        End If 'Le curseur de vitesse, les boutons radio etctus 

        Vsb_Reg_Vitesse.Enabled = True
        Btr_Normal.Enabled = True
        Btr_Inverse.Enabled = True


        Me.Height = 230 ' 08 12 08


        '  'Affichage des fonctions disponibles 03 02 09

        For i = 0 To Def_Machine(Nouveau_num_machine).Nb_Fonc
            ' Each non-empty name from index 0 to Nb_Fonc goes to the first box whose Text is
            ' empty, in the order FL, then F1 to F28. The box's Tag keeps the function index i, so
            ' a skipped empty name does not shift the index a box stands for. Once all 29 boxes
            ' have text, further names are not shown. Nothing here empties a box, so text set by
            ' an earlier selection on this panel stays.
            If Def_Machine(Nouveau_num_machine).Fonc(i) <> "" Then
                If Chk_FL.Text = "" Then
                    Chk_FL.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                    Chk_FL.Tag = i.ToString
                    Chk_FL.Enabled = True
                    Chk_FL.Visible = True
                Else
                    If Chk_F1.Text = "" Then
                        Chk_F1.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                        Chk_F1.Tag = i.ToString
                        Chk_F1.Enabled = True
                        Chk_F1.Visible = True
                    Else
                        If Chk_F2.Text = "" Then
                            Chk_F2.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                            Chk_F2.Tag = i.ToString
                            Chk_F2.Enabled = True
                            Chk_F2.Visible = True
                        Else
                            If Chk_F3.Text = "" Then
                                Chk_F3.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                Chk_F3.Tag = i.ToString
                                Chk_F3.Enabled = True
                                Chk_F3.Visible = True
                            Else
                                If Chk_F4.Text = "" Then
                                    Chk_F4.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                    Chk_F4.Tag = i.ToString
                                    Chk_F4.Enabled = True
                                    Chk_F4.Visible = True
                                Else
                                    If Chk_F5.Text = "" Then
                                        Chk_F5.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                        Chk_F5.Tag = i.ToString
                                        Chk_F5.Enabled = True
                                        Chk_F5.Visible = True
                                    Else
                                        If Chk_F6.Text = "" Then
                                            Chk_F6.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                            Chk_F6.Tag = i.ToString
                                            Chk_F6.Enabled = True
                                            Chk_F6.Visible = True
                                        Else
                                            If Chk_F7.Text = "" Then
                                                Chk_F7.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                Chk_F7.Tag = i.ToString
                                                Chk_F7.Enabled = True
                                                Chk_F7.Visible = True
                                            Else
                                                If Chk_F8.Text = "" Then
                                                    Chk_F8.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                    Chk_F8.Tag = i.ToString
                                                    Chk_F8.Enabled = True
                                                    Chk_F8.Visible = True
                                                Else
                                                    If Chk_F9.Text = "" Then
                                                        Chk_F9.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                        Chk_F9.Tag = i.ToString
                                                        Chk_F9.Enabled = True
                                                        Chk_F9.Visible = True
                                                    Else
                                                        If Chk_F10.Text = "" Then
                                                            Chk_F10.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                            Chk_F10.Tag = i.ToString
                                                            Chk_F10.Enabled = True
                                                            Chk_F10.Visible = True
                                                        Else
                                                            If Chk_F11.Text = "" Then
                                                                Chk_F11.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                Chk_F11.Tag = i.ToString
                                                                Chk_F11.Enabled = True
                                                                Chk_F11.Visible = True
                                                            Else
                                                                If Chk_F12.Text = "" Then
                                                                    Chk_F12.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                    Chk_F12.Tag = i.ToString
                                                                    Chk_F12.Enabled = True
                                                                    Chk_F12.Visible = True
                                                                Else
                                                                    If Chk_F13.Text = "" Then
                                                                        Chk_F13.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                        Chk_F13.Tag = i.ToString
                                                                        Chk_F13.Enabled = True
                                                                        Chk_F13.Visible = True
                                                                    Else
                                                                        If Chk_F14.Text = "" Then
                                                                            Chk_F14.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                            Chk_F14.Tag = i.ToString
                                                                            Chk_F14.Enabled = True
                                                                            Chk_F14.Visible = True
                                                                        Else
                                                                            If Chk_F15.Text = "" Then
                                                                                Chk_F15.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                Chk_F15.Tag = i.ToString
                                                                                Chk_F15.Enabled = True
                                                                                Chk_F15.Visible = True
                                                                            Else
                                                                                If Chk_F16.Text = "" Then
                                                                                    Chk_F16.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                    Chk_F16.Tag = i.ToString
                                                                                    Chk_F16.Enabled = True
                                                                                    Chk_F16.Visible = True
                                                                                Else
                                                                                    If Chk_F17.Text = "" Then
                                                                                        Chk_F17.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                        Chk_F17.Tag = i.ToString
                                                                                        Chk_F17.Enabled = True
                                                                                        Chk_F17.Visible = True
                                                                                    Else
                                                                                        If Chk_F18.Text = "" Then
                                                                                            Chk_F18.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                            Chk_F18.Tag = i.ToString
                                                                                            Chk_F18.Enabled = True
                                                                                            Chk_F18.Visible = True
                                                                                        Else
                                                                                            If Chk_F19.Text = "" Then
                                                                                                Chk_F19.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                Chk_F19.Tag = i.ToString
                                                                                                Chk_F19.Enabled = True
                                                                                                Chk_F19.Visible = True
                                                                                            Else
                                                                                                If Chk_F20.Text = "" Then
                                                                                                    Chk_F20.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                    Chk_F20.Tag = i.ToString
                                                                                                    Chk_F20.Enabled = True
                                                                                                    Chk_F20.Visible = True
                                                                                                Else
                                                                                                    If Chk_F21.Text = "" Then
                                                                                                        Chk_F21.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                        Chk_F21.Tag = i.ToString
                                                                                                        Chk_F21.Enabled = True
                                                                                                        Chk_F21.Visible = True
                                                                                                    Else
                                                                                                        If Chk_F22.Text = "" Then
                                                                                                            Chk_F22.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                            Chk_F22.Tag = i.ToString
                                                                                                            Chk_F22.Enabled = True
                                                                                                            Chk_F22.Visible = True
                                                                                                        Else
                                                                                                            If Chk_F23.Text = "" Then
                                                                                                                Chk_F23.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                                Chk_F23.Tag = i.ToString
                                                                                                                Chk_F23.Enabled = True
                                                                                                                Chk_F23.Visible = True
                                                                                                            Else
                                                                                                                If Chk_F24.Text = "" Then
                                                                                                                    Chk_F24.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                                    Chk_F24.Tag = i.ToString
                                                                                                                    Chk_F24.Enabled = True
                                                                                                                    Chk_F24.Visible = True
                                                                                                                Else
                                                                                                                    If Chk_F25.Text = "" Then
                                                                                                                        Chk_F25.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                                        Chk_F25.Tag = i.ToString
                                                                                                                        Chk_F25.Enabled = True
                                                                                                                        Chk_F25.Visible = True
                                                                                                                    Else
                                                                                                                        If Chk_F26.Text = "" Then
                                                                                                                            Chk_F26.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                                            Chk_F26.Tag = i.ToString
                                                                                                                            Chk_F26.Enabled = True
                                                                                                                            Chk_F26.Visible = True
                                                                                                                        Else
                                                                                                                            If Chk_F27.Text = "" Then
                                                                                                                                Chk_F27.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                                                Chk_F27.Tag = i.ToString
                                                                                                                                Chk_F27.Enabled = True
                                                                                                                                Chk_F27.Visible = True
                                                                                                                            Else
                                                                                                                                If Chk_F28.Text = "" Then
                                                                                                                                    Chk_F28.Text = Def_Machine(Nouveau_num_machine).Fonc(i)
                                                                                                                                    Chk_F28.Tag = i.ToString
                                                                                                                                    Chk_F28.Enabled = True
                                                                                                                                    Chk_F28.Visible = True
                                                                                                                                End If
                                                                                                                            End If

                                                                                                                        End If
                                                                                                                    End If
                                                                                                                End If
                                                                                                            End If

                                                                                                        End If

                                                                                                    End If

                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' fonct_1 holds function 0 in bit 4 and functions 1 to 4 in bits 0 to 3. A value of 0
        ' leaves the boxes untouched. Traduction runs again before each Affiche_Fonction, so every
        ' Oct read comes from num_pce freshly decoded, whatever the previous call left in Oct.
        If Convoi(Nouveau_num_machine).fonct_1 > 0 Then
            num_pce = Convoi(Nouveau_num_machine).fonct_1
            Call Traduction(num_pce)
            Call Affiche_Fonction(Numero_commande, 0, Oct(4))
            Call Traduction(num_pce)
            Call Affiche_Fonction(Numero_commande, 1, Oct(0))
            Call Traduction(num_pce)
            Call Affiche_Fonction(Numero_commande, 2, Oct(1))
            Call Traduction(num_pce)
            Call Affiche_Fonction(Numero_commande, 3, Oct(2))
            Call Traduction(num_pce)
            Call Affiche_Fonction(Numero_commande, 4, Oct(3))

        End If

        ' Functions 5 to 8 come from bits 0 to 3 of fonct_2. In each pass Traduction runs before
        ' Oct(Num_bit) is read for the call.
        If Convoi(Nouveau_num_machine).fonct_2 > 0 Then
            num_pce = Convoi(Nouveau_num_machine).fonct_2
            For Num_bit = 0 To 3
                Call Traduction(num_pce)
                Call Affiche_Fonction(Numero_commande, Num_bit + 5, Oct(Num_bit))
            Next Num_bit


        End If

        ' Functions 9 to 12 come from bits 0 to 3 of fonct_3, decoded the same way.
        If Convoi(Nouveau_num_machine).fonct_3 > 0 Then
            num_pce = Convoi(Nouveau_num_machine).fonct_3
            For Num_bit = 0 To 3
                Call Traduction(num_pce)
                Call Affiche_Fonction(Numero_commande, Num_bit + 9, Oct(Num_bit))
            Next Num_bit
        End If

        ' fonct_4 carries an offset of 512, removed before decoding. Bits 0 to 7 of the rest give
        ' functions 13 to 20, so 512 + 5 sets functions 13 and 15.
        If Convoi(Nouveau_num_machine).fonct_4 > 0 Then
            num_pce = Convoi(Nouveau_num_machine).fonct_4 - 512
            For Num_bit = 0 To 7
                Call Traduction(num_pce)
                Call Affiche_Fonction(Numero_commande, Num_bit + 13, Oct(Num_bit))
            Next Num_bit
        End If

        ' fonct_5 carries an offset of 1024, removed the same way. Bits 0 to 7 of the rest give
        ' functions 21 to 28.
        If Convoi(Nouveau_num_machine).fonct_5 > 0 Then
            num_pce = Convoi(Nouveau_num_machine).fonct_5 - 1024
            For Num_bit = 0 To 7
                Call Traduction(num_pce)
                Call Affiche_Fonction(Numero_commande, Num_bit + 21, Oct(Num_bit))
            Next Num_bit
        End If

        ' Stop becomes usable only after a full load. Resetting Charge lets user moves of the bar
        ' and buttons send again on every panel.
        Btn_Arret.Enabled = True
        Charge = False

      ' This keeps a normal run out of the ERREUR handler below.
      Exit Sub
' On Error GoTo brings any failure in the load to this point.
ERREUR: Select Case Err.Number
            ' Error 53, file not found, comes from Image.FromFile when Chemin_Photo names a
            ' missing file. Resume Next skips only the picture, so the speed, direction and
            ' functions still load.
            Case 53
                MsgBox("La photo de la machine est introuvable. Allez dans 'Configuration - Machine- Modifier pour mettre à jour le fichier de configuration", vbExclamation, "ERREUR DE CONFIGURATION")
                If Active_Trace_Erreur = 1 Then Messages_Trace(2, "Panneau_Commande Sub Liste_Machine_Click : ", "La photo de la machine est introuvable. " & Err.Description & " " & Err.Number)
                Resume Next
        End Select

        ' Loading stops here, so the speed bars and direction buttons of every panel send again.
        Charge = False
        ' Any other error ends the load where it stopped, and whatever was already set above, such
        ' as the machine link or the label, stays as it is.
        MsgBox(Err.Description & " dans Panneau_Commande Liste_machine", vbExclamation, "ERREUR " & Err.Number)
        ' Error 9, subscript out of range, disposes the panel.
        If Err.Number = 9 Then Me.Dispose()
        ' This is traced at level 2 whatever Active_Trace_Erreur holds, unlike the photo case,
        ' which is traced only when it equals 1.
        Messages_Trace(2, Me.Text, Err.Description & " " & Err.Number)


    End Sub
    ''' <summary>
    ''' Changing direction puts the bar at Value cran, the zero-speed end, so
    ''' Vsb_Reg_Vitesse_ValueChanged sends speed 0 with the new direction. A switch raises
    ''' CheckedChanged on both radio buttons, and the second one finds Value unchanged, so it raises
    ''' no ValueChanged and sends nothing. For cran 128, Value 128 gives -1 there, which is clamped
    ''' to 0.
    ''' </summary>
    Private Sub Btr_Inverse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btr_Inverse.CheckedChanged
        If Charge = True Then Exit Sub
        Dim cran As Byte
        Dim Num As Integer = Val(Lbl_Num_Machine.Text)

        cran = Def_Machine(Num).cran
        Vsb_Reg_Vitesse.Value = cran

    End Sub
    ''' <summary>
    ''' Stop sets the bar one step above the zero-speed end, which gives speed 1 in
    ''' Vsb_Reg_Vitesse_ValueChanged. Cran 28 gives Value 27, and 28 - 27 = 1. Cran 128 gives Value
    ''' 126, and 127 - 126 = 1.
    ''' </summary>
    Private Sub Btn_Arret_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Arret.Click

        Dim cran As Byte
        Dim Num As Integer = Val(Lbl_Num_Machine.Text)

        cran = Def_Machine(Num).cran
        ' Cran 0 is treated as 28 only here. Value becomes 27, but the ValueChanged handler still
        ' uses cran 0, so (27 - 0) * -1 is clamped to speed 0.
        If cran = 0 Then cran = 28

        If cran < 127 Then

            Vsb_Reg_Vitesse.Value = cran - 1 '04 04 11

        Else
            Vsb_Reg_Vitesse.Value = cran - 2

        End If

    End Sub
    ''' <summary>
    ''' Turns the bar position back into a speed, shows it, and sends it with the direction through
    ''' Octet_Vitesse. Modif is set to the machine number just before the send.
    ''' </summary>
    Private Sub Vsb_Reg_Vitesse_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Vsb_Reg_Vitesse.ValueChanged
        If Charge = True Then Exit Sub
        Dim Numero_commande As Integer = Val(Tag)
        If Active_Trace_Emission > 0 Then Call Messages_Trace _
        (1, " Panneau_Commande. Vsb_Sub Reg_vitesse :", "Debut modification de la vitesse sur panneau de commade " & Str(Numero_commande))

        Dim num As Integer = Val(Lbl_Num_Machine.Text)
        Dim Cran As Byte = Def_Machine(num).cran 'numero de cran sur la machine consernée
        Dim vitesse As Integer

        ' This is the same cap used when loading, so Value 0 gives speed 127 for a 128-step
        ' machine.
        If Cran = 128 Then Cran = 127
        ' For example, cran 28 and Value 18 give (18 - 28) * -1 = 10.
        vitesse = (Vsb_Reg_Vitesse.Value - Cran) * -1
        ' A Value above cran, such as 128 with cran capped at 127, gives a negative result, which
        ' is clamped to 0.
        If vitesse < 0 Then vitesse = 0 ' valeur de 1 uniquement si vitesse 0 interdite (DLC)
        Lbl_Aff_Vitesse.Text = vitesse.ToString

        If Charge = False Then
            Dim sens As Byte = 0
            ' sens is 1 for Normal and 0 for Inverse.
            If Btr_Normal.Checked = True Then sens = 1

            If Active_Trace_Emission > 1 Then Call Messages_Trace _
        (1, "Panneau_Commande. Sub Vsb_Reg_vitesse :", "Machine " & num & sens & vitesse)

            Modif = num
            Call Octet_Vitesse(vitesse, num, sens)

        End If

        ' For port type "S" the bar is disabled while Emission_Trames_Sprog sends for this
        ' machine, so the user cannot move it during the send.
        If Type_Port = "S" Then
            Vsb_Reg_Vitesse.Enabled = False 'Le temps de l'envoi sprog
            Call Emission_Trames_Sprog(num, 1)
            Vsb_Reg_Vitesse.Enabled = True
        End If

        Charge = False
        If Active_Trace_Emission > 0 Then Call Messages_Trace _
        (1, "Panneau_Commande. Sub Vqg_Reg_vitesse :", "Fin modification de la vitesse")

    End Sub
    Private Sub Btr_Normal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btr_Normal.CheckedChanged
        If Charge = True Then Exit Sub
        Dim cran As Byte
        Dim Num As Integer = Val(Lbl_Num_Machine.Text)

        cran = Def_Machine(Num).cran
        Vsb_Reg_Vitesse.Value = cran

    End Sub

    ''' <summary>
    ''' Every function box hands only the panel's Tag to Num_Panneau and does not pass which box
    ''' changed. Unlike the speed and direction handlers, these do not test Charge, so they also run
    ''' when a box's Checked state changes during a load.
    ''' </summary>
    Private Sub Chk_FL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_FL.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F1.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F2.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F3.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F4.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F5.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F6.CheckedChanged
        Call Num_Panneau(Me.Tag)

    End Sub

    Private Sub Chk_F7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F7.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub

    Private Sub Chk_F8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F8.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F9.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F10.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F11.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F12.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F13.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F14.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F15.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F16.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F17.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F18.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F19_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F19.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F20.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F21.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F22.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F23_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F23.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F24_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F24.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F25.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F26_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F26.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F27_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F27.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
    Private Sub Chk_F28_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_F28.CheckedChanged
        Call Num_Panneau(Me.Tag)
    End Sub
End Class
