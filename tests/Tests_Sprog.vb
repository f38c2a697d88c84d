' Start-up, port search, Démarrer and ARRET D'URGENCE, and a panel's speed reaching the SPROG
' stand-in.
Public Class Tests_Sprog

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub Main_lit_ini_et_machines_et_ouvre_le_port(ByVal Bloc_Programme As Boolean)
        ' Bloc_Programme decides whether the ini names the program /bin/true or leaves it empty.
        Demarre(Bloc_Programme:=Bloc_Programme)
        Sur_IHM(Sub()
                    Assert.Equal(If(Bloc_Programme, "/bin/true", ""), Programme_Config)
                    Assert.Equal(3, Nb_Machine)
                    Assert.Equal({"BB 9200", "CC 72000", "030 T"}, {Def_Machine(1).nom, Def_Machine(2).nom, Def_Machine(3).nom})
                    Assert.Equal("Sifflet", Def_Machine(3).Fonc(8))
                    Assert.Equal("F28", Def_Machine(2).Fonc(28))
                    ' Start values: 96 at 14/28 steps, 128 at 128 steps; a group with no names stays 0.
                    Assert.Equal({96, 128, 176, 0}, {Convoi(1).Vitesse, Convoi(1).fonct_1, Convoi(1).fonct_2, Convoi(1).fonct_3})
                    ' CC 72000 runs at 128 steps, so its speed starts at 128. Its fonct_1 stays 0
                    ' because nothing in FL to F4 has a name.
                    Assert.Equal({128, 0, 160, 512, 1024}, {Convoi(2).Vitesse, Convoi(2).fonct_1, Convoi(2).fonct_3, Convoi(2).fonct_4, Convoi(2).fonct_5})
                    ' Both port numbers come from the ini line, and COM4 opens in SPROG mode.
                    Assert.Equal({4, 4}, {CInt(Num_Port_DCC), CInt(Num_Port)})
                    Assert.Equal("S", Type_Port)
                    Assert.True(Frm_Commande_DCC.MScomm1.IsOpen)
                    Assert.Equal("COM4", Frm_Commande_DCC.MScomm1.PortName)
                    Assert.Equal("Port DCC ouvert mode SPROG", Frm_Commande_DCC.Lbl_Resultat.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Recherche_du_port_trouve_le_SPROG_ou_signale_un_port_non_connecte()
        Demarre()
        Dim Textes As New List(Of String)
        Sur_IHM(Sub()
                    ' The port is closed first, so the search itself must find COM4 and reopen it.
                    Frm_Commande_DCC.MScomm1.Close()
                    Dim Num As Byte = 0
                    Cherche_Port_DCC(Num)
                    Assert.Equal(4, CInt(Num))
                    Assert.True(Frm_Commande_DCC.MScomm1.IsOpen)
                    Assert.Equal("COM4", Port_DCC)
                    ' The handler records every text the label takes, so a message that is later
                    ' overwritten can still be checked.
                    AddHandler Frm_Commande_DCC.Lbl_Resultat.TextChanged, Sub() Textes.Add(Frm_Commande_DCC.Lbl_Resultat.Text)
                End Sub)
        Dim Boites As List(Of String) = Avec_Boites(Sub()
                                                        ' Num starts at 9 here. The search ends with 0,
                                                        ' shows exactly one box, and passes the label
                                                        ' through "Port non connecté".
                                                        Dim Num As Byte = 9
                                                        Cherche_Port_DCC(Num)
                                                        Assert.Equal(0, CInt(Num))
                                                    End Sub)
        Assert.Equal({"RECHERCHE PORT DE COMMANDE DCC"}, Boites)
        Assert.Contains("Port non connecté", Textes)
    End Sub

    <Fact>
    Public Sub Le_port_que_trouve_la_recherche_sert_a_Demarrer()
        ' There is no COM7: the start says so, then searches and finds COM4.
        Assert.Contains("INITIALISATION", Demarre(" 7S"))
        ' The port is closed again before Démarrer, so emission must reopen it on the port the
        ' search found. It must also set Emission to 1 without showing any box.
        Assert.Empty(Avec_Boites(Sub()
                                     Frm_Commande_DCC.MScomm1.Close()
                                     Demarre_Emission_Trame()
                                     Assert.Equal({"COM4", "1"}, {Frm_Commande_DCC.MScomm1.PortName, CStr(Emission)})
                                     Fin_emission_trames()
                                 End Sub))
    End Sub

    <Fact>
    Public Sub Demarrer_alimente_la_voie_et_arret_d_urgence_la_coupe()
        Demarre()
        Sur_IHM(Sub()
                    Dim Courant As Integer
                    Demarre_Emission_Trame()
                    Assert.Equal(1, CInt(Emission))
                    ' One locomotive running at speed 20 of 28, the others stopped.
                    For I As Integer = 1 To Nb_Machine
                        ' Every machine is reset and sent once; 96+20 puts the first machine
                        ' forward at speed 20 of 28.
                        Init_Convoi(I)
                        If I = 1 Then Convoi(I).Vitesse = 96 + 20
                        Emission_Trames_Sprog(I, 1)
                    Next
                    ' While the track is powered, the current shown must lie between 10 and 499
                    ' mA, and the label turns lime.
                    Calcul_Courant_Alim(Courant)
                    Assert.InRange(Courant, 10, 499)
                    Assert.Equal(Courant & " mA", Frm_Commande_DCC.Lbl_Courant.Text)
                    Assert.Equal(Color.Lime, Frm_Commande_DCC.Lbl_Courant.BackColor)
                    ' After the stop, Emission is 0, the current reads 0 and the label turns
                    ' white.
                    Fin_emission_trames()
                    Assert.Equal(0, CInt(Emission))
                    Calcul_Courant_Alim(Courant)
                    Assert.Equal(0, Courant)
                    Assert.Equal(Color.White, Frm_Commande_DCC.Lbl_Courant.BackColor)
                End Sub)
    End Sub

    ''' <summary>
    ''' During emission, puts machine Index of the list on panel 1, runs Geste on that panel, and
    ''' checks that the stand-in prints Ligne.
    ''' </summary>
    Private Sub Panneau_arrive_au_SPROG(ByVal Index As Integer, ByVal Geste As Action(Of Frm_Panneau_Commande_DCC), ByVal Ligne As String)
        Demarre()
        Dim Depuis As Integer = Journal_Sprog().Length
        Sur_IHM(Sub()
                    Demarre_Emission_Trame()
                    Dim Panneau As Frm_Panneau_Commande_DCC = Feuilles_Commande(1)
                    ' The select button is pressed before the machine is chosen in the list.
                    Panneau.Btn_Sel_Click(Nothing, EventArgs.Empty)
                    Panneau.Liste_Machine.SelectedIndex = Index
                    Geste(Panneau)
                End Sub)
        Assert.True(Sprog_Affiche(Depuis, Ligne), Journal_Sprog().Substring(Depuis))
        ' Emission is stopped at the end of each use.
        Sur_IHM(Sub() Fin_emission_trames())
    End Sub

    <Fact>
    Public Sub Vitesse_du_panneau_arrive_au_SPROG_pendant_l_emission()
        ' The bar is inverted: 28 - 16 is speed 12.
        Panneau_arrive_au_SPROG(0, Sub(Panneau) Panneau.Vsb_Reg_Vitesse.Value = 16, "Adresse 3: vitesse 12 avant (28 crans)")
    End Sub

    ''' <summary>
    ''' With no program given (its question is answered No) or a missing one, Démarrer comes back
    ''' and powers the track.
    ''' </summary>
    <Theory>
    <InlineData("", "PROGRAMMATION DES DECODEURS DCC")>
    <InlineData("absent", "CENTRE DE PROGRAMMATION DCC")>
    Public Sub Programmation_decodeur_impossible_rend_Demarrer(ByVal Programme As String, ByVal Premiere_Boite As String)
        Demarre()
        Dim Depuis As Integer = Journal_Sprog().Length
        Dim Boites As List(Of String) = Avec_Boites(Sub()
                                                        ' An empty name leaves Programme_Config empty;
                                                        ' otherwise the program path points to a file named
                                                        ' absent in the folder.
                                                        Programme_Config = If(Programme = "", "", Path.Combine(Dossier, Programme))
                                                        ' The programming menu is opened before Démarrer is
                                                        ' clicked, and the first box differs between the two
                                                        ' cases.
                                                        Frm_Commande_DCC.Mnu_Configuration_Programmation.PerformClick()
                                                        Frm_Commande_DCC.Btn_Demarrer.PerformClick()
                                                    End Sub)
        Assert.Equal(Premiere_Boite, Boites(0))
        ' In both cases Démarrer still powers the track.
        Assert.True(Sprog_Affiche(Depuis, "Voie alimentée"), Journal_Sprog().Substring(Depuis))
        Sur_IHM(Sub() Fin_emission_trames())
    End Sub

    ''' <summary>
    ''' Machine index 1 is CC 72000. Ticking its first box sends the whole F9 to F12 group, with
    ''' only F9 set to 1.
    ''' </summary>
    <Fact>
    Public Sub Fonction_apres_un_groupe_sans_nom_arrive_au_SPROG()
        ' CC 72000 has no names in FL-F4 and F5-F8; its first box holds Cloche, F9.
        Panneau_arrive_au_SPROG(1, Sub(Panneau) Panneau.Chk_FL.Checked = True, "Adresse 1000: F9=1 F10=0 F11=0 F12=0")
    End Sub
End Class
