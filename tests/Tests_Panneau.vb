' The control panel, machine editing in Frm_Machines, and quitting.
Public Class Tests_Panneau

    <Fact>
    Public Sub Panneau_choix_machine_vitesse_sens_stop_et_fonction()
        ' Demarre's start-up already makes panel 1, so the panel created below is returned as
        ' number 2 through Num.
        Demarre()
        Sur_IHM(Sub()
                    Dim Num As Byte
                    Creation_panneau_commande(0, Num, 0, 0)
                    Assert.Equal(2, CInt(Num))
                    Dim Panneau As Frm_Panneau_Commande_DCC = Feuilles_Commande(2)
                    ' Sel fills the list with the three machines from the file.
                    Panneau.Btn_Sel.PerformClick()
                    Assert.Equal(3, Panneau.Liste_Machine.Items.Count)
                    Panneau.Liste_Machine.SelectedIndex = 1
                    Assert.Equal({"CC 72000", "2", "1000"}, {Panneau.Text, Panneau.Lbl_Num_Machine.Text, Panneau.Lbl_Adresse_Machine.Text})
                    ' The boxes take the named functions in order, skipping empty ones. Each Tag
                    ' holds the function number, and the fourth box stays blank because machine 2
                    ' has only three names.
                    Assert.Equal({"Cloche", "F13", "F28", ""}, {Panneau.Chk_FL.Text, Panneau.Chk_F1.Text, Panneau.Chk_F2.Text, Panneau.Chk_F3.Text})
                    Assert.Equal({"9", "13", "28"}, {Panneau.Chk_FL.Tag, Panneau.Chk_F1.Tag, Panneau.Chk_F2.Tag})
                    ' Choosing the machine records which panel drives it.
                    Assert.Equal(2, Def_Machine(2).Num_control)
                    Assert.True(Panneau.Btr_Normal.Checked)
                    ' 128 steps: the bar shows 127 at the top, so 77 is speed 50, forwards.
                    Panneau.Vsb_Reg_Vitesse.Value = 77
                    Assert.Equal("50", Panneau.Lbl_Aff_Vitesse.Text)
                    ' Convoi keeps the direction as 128 added to the speed, so forwards at 50
                    ' gives 178.
                    Assert.Equal(128 + 50, Convoi(2).Vitesse)
                    Panneau.Btr_Inverse.Checked = True
                    ' Turning the direction resets the speed to 0.
                    Assert.Equal({"0", "0"}, {Panneau.Lbl_Aff_Vitesse.Text, CStr(Convoi(2).Vitesse And 127)})
                    Panneau.Btn_Arret.PerformClick()
                    ' Arret leaves the speed at exactly 1, direction bit included.
                    Assert.Equal({"1", "1"}, {Panneau.Lbl_Aff_Vitesse.Text, CStr(Convoi(2).Vitesse)})
                    ' The first box holds Cloche, F9: its group is F9-F12 on base 160.
                    Panneau.Chk_FL.Checked = True
                    ' Cloche is F9, bit 0 of the F9 to F12 group, so it adds 1 to the base of 160.
                    Assert.Equal(160 + 1, Convoi(2).fonct_3)
                    Panneau.Chk_F2.Checked = True
                    ' F28 is the eighth of F21 to F28, so it sets bit 7 (128) on top of 1024.
                    Assert.Equal(1024 + 128, Convoi(2).fonct_5)
                End Sub)
    End Sub

    <Fact>
    Public Sub Panneau_sans_selection_ou_photo_illisible_laisse_les_panneaux_commander()
        Demarre()
        Dim Photo As String = Path.Combine(Dossier, "texte.png")
        File.WriteAllText(Photo, "pas une image")
        Dim Panneau As Frm_Panneau_Commande_DCC = Nothing
        Sur_IHM(Sub()
                    ' Panel 1 takes machine 2, and machine 3 is given a photo file that holds only
                    ' text.
                    Panneau = Feuilles_Commande(1)
                    Panneau.Btn_Sel.PerformClick()
                    Panneau.Liste_Machine.SelectedIndex = 1
                    Def_Machine(3).Chemin_Photo = Photo
                    Dim Num As Byte
                    Creation_panneau_commande(0, Num, 0, 0)
                    ' Panel 2 is created and its list filled, ready for the choice below.
                    Feuilles_Commande(2).Btn_Sel.PerformClick()
                End Sub)
        ' A list with no selection (as Sel leaves it once emptied) keeps the panel's machine.
        Assert.Empty(Avec_Boites(Sub() Panneau.Liste_Machine.SelectedIndex = -1))
        Sur_IHM(Sub() Assert.Equal({"2", "1"}, {Panneau.Lbl_Num_Machine.Text, CStr(Def_Machine(2).Num_control)}))
        ' On panel 2 a photo that is no image stops the loading with a box; panel 1 still drives.
        Assert.Single(Avec_Boites(Sub() Feuilles_Commande(2).Liste_Machine.SelectedIndex = 2))
        Sur_IHM(Sub()
                    Panneau.Vsb_Reg_Vitesse.Value = 77
                    ' The bar on panel 1 still sets the speed, and Modif must read 2 afterwards.
                    Assert.Equal({"50", "2"}, {Panneau.Lbl_Aff_Vitesse.Text, CStr(Modif)})
                End Sub)
    End Sub

    <Fact>
    Public Sub Modifier_une_machine_hors_panneau_enregistre_ses_valeurs()
        Demarre()
        Dim Photo As String = Path.Combine(Dossier, "photo.png")
        ' A real 4 by 4 picture, so loading the photo in Frm_Machines opens no box.
        Using Image As New Bitmap(4, 4)
            Image.Save(Photo)
        End Using
        Sur_IHM(Sub()
                    Def_Machine(3).Chemin_Photo = Photo
                    Dim Fenetre As Frm_Machines = WindowsApplication1.My.MyProject.Forms.Frm_Machines
                    Fenetre.Show()
                    Fenetre.Mnu_Modifier.PerformClick()
                    ' Index 2 is 030 T, whose 14 steps select Btr_14.
                    Fenetre.Lst_Liste_Machine.SelectedIndex = 2
                    Assert.Equal({"030 T", "Feux"}, {Fenetre.Txt_Nom.Text, Fenetre.Txt_FL.Text})
                    Assert.True(Fenetre.Btr_14.Checked)
                    Fenetre.Txt_Nom.Text = "030 TA"
                    Fenetre.Txt_Adresse.Text = "6"
                    Fenetre.Btr_28.Checked = True
                    Fenetre.Txt_F5.Text = "Fumée"
                    Fenetre.Btn_Valide.PerformClick()
                    Assert.Equal({"030 TA", "6", "28", "Fumée"}, {Def_Machine(3).nom, CStr(Def_Machine(3).Adresse), CStr(Def_Machine(3).cran), Def_Machine(3).Fonc(5)})
                    ' Validating rebuilds Convoi(3) from the edited machine; these are the values
                    ' the test expects.
                    Assert.Equal({6, 96, 128, 176, 0}, {Convoi(3).Adresse, Convoi(3).Vitesse, Convoi(3).fonct_1, Convoi(3).fonct_2, Convoi(3).fonct_3})
                    ' All three menus are enabled again once the edit is validated.
                    Assert.Equal({True, True, True}, {Fenetre.Mnu_Modifier.Enabled, Fenetre.Mnu_Nouvelle_Machine.Enabled, Fenetre.Mnu_Supprimer_Machine.Enabled})
                    Fenetre.Close()
                End Sub)
    End Sub

    <Fact>
    Public Sub Supprimer_une_machine_garde_la_vitesse_de_chaque_panneau()
        Demarre()
        Dim Fenetre As Frm_Machines = Nothing
        Dim Avant As Integer() = Nothing
        Sur_IHM(Sub()
                    Dim Num As Byte
                    Creation_panneau_commande(0, Num, 0, 0)
                    ' Each triple is a panel, a list index and a bar value. Panel 1 drives machine
                    ' 2 at bar 77, and panel 2 drives machine 3 at bar 4.
                    For Each Panneau_Machine_Barre As Integer() In {New Integer() {1, 1, 77}, New Integer() {2, 2, 4}}
                        Dim Panneau As Frm_Panneau_Commande_DCC = Feuilles_Commande(Panneau_Machine_Barre(0))
                        Panneau.Btn_Sel.PerformClick()
                        Panneau.Liste_Machine.SelectedIndex = Panneau_Machine_Barre(1)
                        Panneau.Vsb_Reg_Vitesse.Value = Panneau_Machine_Barre(2)
                    Next
                    Avant = {Convoi(2).Vitesse, Convoi(3).Vitesse}
                    Fenetre = WindowsApplication1.My.MyProject.Forms.Frm_Machines
                    Fenetre.Show()
                    Fenetre.Mnu_Supprimer_Machine.PerformClick()
                End Sub)
        ' Selecting BB 9200 while deleting asks for confirmation; Avec_Boites clicks its "Yes"
        ' button.
        Avec_Boites(Sub() Fenetre.Lst_Liste_Machine.SelectedIndex = 0, "Yes")
        Sur_IHM(Sub()
                    Assert.Equal({"CC 72000", "030 T"}, {Def_Machine(1).nom, Def_Machine(2).nom})
                    ' After the deletion the machines move down one slot, and each speed moves
                    ' with its machine.
                    Assert.Equal(Avant, {Convoi(1).Vitesse, Convoi(2).Vitesse})
                    Fenetre.Close()
                End Sub)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub Quitter_coupe_la_voie_et_reecrit_le_fichier_machines(ByVal Port_Ouvert As Boolean)
        Demarre()
        Dim Fichier As String = Path.Combine(Dossier, "Machines", "Def_Machines.CFG")
        Sur_IHM(Sub()
                    ' With the port open, frame sending is started; otherwise the port is shut
                    ' before quitting.
                    If Port_Ouvert Then Demarre_Emission_Trame() Else Frm_Commande_DCC.MScomm1.Close()
                End Sub)
        Dim Depuis As Integer = Journal_Sprog().Length
        Assert.Empty(Avec_Boites(Sub() Quitte_Sauve()))
        If Port_Ouvert Then Assert.True(Sprog_Affiche(Depuis, "Voie coupée"))
        ' In both cases the port must be closed after quitting.
        Sur_IHM(Sub() Assert.False(Frm_Commande_DCC.MScomm1.IsOpen))
        ' The old nine-line machine is now written in the comma format.
        Assert.Contains("030 T" & vbLf & "200" & vbLf & "Feux,,,,", File.ReadAllText(Fichier).Replace(vbCrLf, vbLf))
    End Sub
End Class
