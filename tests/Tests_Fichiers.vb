' Saving the machines to another file (what Enregistrer Sous does after its dialog), the
' machines file formats, and the trace menus of Frm_Commande_DCC.
Public Class Tests_Fichiers

    ''' <summary>
    ''' Extraction cuts at the last separator of either kind, keeping it on the folder and dropping
    ''' the extension from the name. For example, "/home/train\Machines/Autre.CFG" is cut after its
    ''' last "/".
    ''' </summary>
    <Fact>
    Public Sub Extraction_coupe_au_dernier_separateur_des_deux_sortes()
        Dim Dossier_Fichier As String = ""
        Dim Nom As String = ""
        Extraction("C:\Trains\Def_Machines.CFG", Dossier_Fichier, Nom)
        Assert.Equal({"C:\Trains\", "Def_Machines"}, {Dossier_Fichier, Nom})
        Extraction("/home/train\Machines/Autre.CFG", Dossier_Fichier, Nom)
        Assert.Equal({"/home/train\Machines/", "Autre"}, {Dossier_Fichier, Nom})
        ' Both outputs are ByRef and are seeded with "avant". That proves a path with no separator
        ' leaves them untouched rather than blanking them.
        Dossier_Fichier = "avant"
        Nom = "avant"
        Extraction("Seul.CFG", Dossier_Fichier, Nom)
        Assert.Equal({"avant", "avant"}, {Dossier_Fichier, Nom})
    End Sub

    <Fact>
    Public Sub Enregistrer_sous_ecrit_chaque_machine_et_se_relit_pareil()
        ' Demarre writes two comma-format machines and one nine-line machine, so Def_Machine
        ' starts with exactly those three.
        Demarre()
        Dim Autre As String = Path.Combine(Dossier, "Autre.CFG")
        Sur_IHM(Sub()
                    Sauve_Machine(Autre)
                    Charge_Machine(Autre)
                    Assert.Equal(3, Nb_Machine)
                    Assert.Equal({"BB 9200", "CC 72000", "030 T"}, {Def_Machine(1).nom, Def_Machine(2).nom, Def_Machine(3).nom})
                    Assert.Equal({3, 1000, 5}, {Def_Machine(1).Adresse, Def_Machine(2).Adresse, Def_Machine(3).Adresse})
                    Assert.Equal({28, 128, 14}, {Def_Machine(1).cran, Def_Machine(2).cran, Def_Machine(3).cran})
                    ' In the comma format the first line holds F0 to F4 and each later line the
                    ' next four. So "Fumée,,," on the second line lands in Fonc(5).
                    Assert.Equal({"Phares", "Klaxon", "Fumée"}, {Def_Machine(1).Fonc(0), Def_Machine(1).Fonc(1), Def_Machine(1).Fonc(5)})
                    ' Machine 2 checks the same layout further on: the third line starts at F9,
                    ' the fourth at F13, and the last line ends at F28.
                    Assert.Equal({"Cloche", "F13", "F28"}, {Def_Machine(2).Fonc(9), Def_Machine(2).Fonc(13), Def_Machine(2).Fonc(28)})
                    ' The old nine-line machine is written back in the comma format.
                    Assert.Equal({"Feux", "Sifflet", ""}, {Def_Machine(3).Fonc(0), Def_Machine(3).Fonc(8), Def_Machine(3).Fonc(9)})
                End Sub)
    End Sub

    ''' <summary>
    ''' A machine whose name is empty is skipped by the save. After reloading, the count drops to 2
    ''' and 030 T moves up to slot 2.
    ''' </summary>
    <Fact>
    Public Sub Sauve_Machine_laisse_de_cote_une_machine_sans_nom()
        Demarre()
        Dim Autre As String = Path.Combine(Dossier, "Sans_Nom.CFG")
        Sur_IHM(Sub()
                    Def_Machine(2).nom = ""
                    Sauve_Machine(Autre)
                    Charge_Machine(Autre)
                    Assert.Equal(2, Nb_Machine)
                    Assert.Equal({"BB 9200", "030 T"}, {Def_Machine(1).nom, Def_Machine(2).nom})
                End Sub)
    End Sub

    ''' <summary>
    ''' Saving with no machines must not keep Vide.CFG open. Otherwise the second save into the same
    ''' file would fail with a box, or fail to write BB 9200.
    ''' </summary>
    <Fact>
    Public Sub Sauve_Machine_sans_machine_ne_laisse_pas_le_fichier_ouvert()
        Demarre()
        Dim Vide As String = Path.Combine(Dossier, "Vide.CFG")
        File.WriteAllText(Vide, "")
        Assert.Empty(Avec_Boites(Sub()
                                     Nb_Machine = 0
                                     Sauve_Machine(Vide)
                                     ' Restoring the count also matters to later code on this
                                     ' thread, because Def_Machine still holds the three machines.
                                     Nb_Machine = 3
                                     Sauve_Machine(Vide)
                                 End Sub))
        Assert.Contains("BB 9200", File.ReadAllText(Vide))
    End Sub

    <Fact>
    Public Sub Un_fichier_machines_tronque_se_charge_puis_s_enregistre()
        Demarre()
        Dim Tronque As String = Path.Combine(Dossier, "Tronque.CFG")
        File.WriteAllText(Tronque, "3" & vbLf & "" & vbLf & "28" & vbLf & "BB 9200" & vbLf & "200" & vbLf & "Phares,Klaxon" & vbLf)
        ' The short comma line stops the loading with its one box; the save that follows has none.
        Assert.Single(Avec_Boites(Sub()
                                      Charge_Machine(Tronque)
                                      Sauve_Machine(Tronque)
                                  End Sub))
        ' Line endings are normalised so the check holds whichever ending the save writes. The two
        ' names read are padded back to the full five fields.
        Assert.Contains("BB 9200" & vbLf & "200" & vbLf & "Phares,Klaxon,,,", File.ReadAllText(Tronque).Replace(vbCrLf, vbLf))
    End Sub

    <Fact>
    Public Sub Nouveau_annule_garde_le_fichier_machines()
        Demarre()
        Dim Avant As String = ""
        Sur_IHM(Sub() Avant = Fichier_Cfg)
        ' Nouveau opens the file dialog with this title. Avec_Boites closes it without a choice,
        ' and the current machines file must then stay as it was.
        Assert.Equal({"Ouvrir le fichier Machine"}, Avec_Boites(Sub() Frm_Commande_DCC.Mnu_Fichier_Nouveau.PerformClick()))
        Sur_IHM(Sub() Assert.Equal(Avant, Fichier_Cfg))
    End Sub

    ''' <summary>
    ''' Returns the one trace file matching Motif that was not in Avant, and fails unless there is
    ''' exactly one.
    ''' </summary>
    Private Function Nouveau_Fichier(ByVal Avant As String(), ByVal Motif As String) As String
        Dim Nouveaux As String() = Directory.GetFiles(Path.Combine(Dossier, "Traces"), Motif).Except(Avant).ToArray()
        Assert.Single(Nouveaux)
        Return Nouveaux(0)
    End Function

    <Fact>
    Public Sub Traces_Convoi_ouvre_un_fichier_date_et_le_ferme()
        Demarre()
        ' Waits over a second before listing the files, so the dated file opened by the click
        ' below is new to that list.
        Threading.Thread.Sleep(1100)
        Dim Avant As String() = Directory.GetFiles(Path.Combine(Dossier, "Traces"))
        Assert.Empty(Avec_Boites(Sub() Frm_Commande_DCC.Mnu_Fichier_Traces_Convoi.PerformClick()))
        Dim Trace As String = Nouveau_Fichier(Avant, "Traces du *.TXT")
        Sur_IHM(Sub()
                    ' The first click sets level 1 and the label. The second click, made on the
                    ' same thread, turns the traces off again, which writes the closing line.
                    Assert.Equal(1, Active_Trace_Convoi)
                    Assert.Equal("Traces activées", Frm_Commande_DCC.Lbl_Trace_Act.Text)
                    Frm_Commande_DCC.Mnu_Fichier_Traces_Convoi.PerformClick()
                    Assert.Equal(0, Active_Trace_Convoi)
                End Sub)
        Dim Lignes As String() = File.ReadAllLines(Trace)
        ' The first line is a time stamp in four two-digit fields, followed by the form and the
        ' menu that was clicked.
        Assert.Matches("^\d\d:\d\d:\d\d:\d\d Frm_Commande_DCC : Mnu_Fichier_Traces_Convoi$", Lignes(0))
        Assert.Equal("            Activation des Traces Convoi niveau 1", Lignes(1))
        Assert.Equal("", Lignes(2))
        ' The line at index 3 is left unchecked; the closing line is the fifth.
        Assert.Equal("            Fermeture du fichier Trace", Lignes(4))
    End Sub

    <Fact>
    Public Sub Traces_Erreur_ouvre_son_journal_sans_boite_et_le_ferme()
        Demarre()
        Threading.Thread.Sleep(1100)
        Dim Avant As String() = Directory.GetFiles(Path.Combine(Dossier, "Traces"))
        ' Avec_Boites is used only to prove that opening the error journal shows no box.
        Assert.Empty(Avec_Boites(Sub() Frm_Commande_DCC.Mnu_Fichier_Traces_Erreur.PerformClick()))
        Dim Journal As String = Nouveau_Fichier(Avant, "Erreurs du *.LOG")
        Assert.Empty(Avec_Boites(Sub()
                                     Assert.Equal(1, Active_Trace_Erreur)
                                     Frm_Commande_DCC.Mnu_Fichier_Traces_Erreur.PerformClick()
                                     Assert.Equal(0, Active_Trace_Erreur)
                                 End Sub))
        ' Clicking again closes the journal, and its second line records that.
        Assert.Equal("            Fermeture du fichier erreur", File.ReadAllLines(Journal)(1))
    End Sub
End Class
