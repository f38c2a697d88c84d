''' <summary>
''' Holds the program's shared state as public module-level fields: DCC machine definitions, convoy
''' movement records, track sections with their element lists, port settings, trace switches and
''' byte buffers, reachable from any code in the project without creating an instance.
''' </summary>
Module Variables_communes
    ''' <summary>
    ''' Declared with no bounds, so it is Nothing until some code ReDims it.
    ''' </summary>
    Public Fonction_Active() As Byte
    ''' <summary>
    ''' An upper bound of 14 gives 15 slots, indexes 0 to 14. Each slot is Nothing until a form is
    ''' assigned to it.
    ''' </summary>
    Public Feuilles_Commande(14) As Frm_Panneau_Commande_DCC 'Formulaire pour chaque machine
    Public Structure convoi_mouvement
        Public Adresse As Integer
        Public Vitesse As Integer
        Public fonct_1 As Integer
        Public fonct_2 As Integer
        Public fonct_3 As Integer
        Public fonct_4 As Integer
        Public fonct_5 As Integer
    End Structure
    ''' <summary>
    ''' An upper bound of 1 gives two entries, indexes 0 and 1.
    ''' </summary>
    Public Convoi(1) As convoi_mouvement ' Par wagon

    Public Structure Definition_Objet_DCC
        Public Adresse As Integer
        Public nom As String
        Public Chemin_Photo As String
        Public cran As Integer
        Public Num_control As Integer

        Public Fonc() As String
        Public Nb_Fonc As Byte
        ''' <summary>
        ''' Each call grows Fonc to 29 slots (0 to 28) and keeps the existing names, so Num_Fonc
        ''' outside 0..28 raises IndexOutOfRangeException. Nb_Fonc is not updated here. Since this
        ''' is a structure, call it on the array element itself, such as Def_Machine(0), so the
        ''' change is not made on a copy.
        ''' </summary>
        Public Sub Num_Fonction(ByVal Num_Fonc As Integer, ByVal Nom_Fonction As String)
            ReDim Preserve Fonc(28)
            Fonc(Num_Fonc) = Nom_Fonction
        End Sub
    End Structure
    ''' <summary>
    ''' Three machines, indexes 0 to 2.
    ''' </summary>
    Public Def_Machine(2) As Definition_Objet_DCC 'Par machine

    Public Structure Canton
        Public Nom As String
        Public Elmt() As Integer
        ''' <summary>
        ''' Resizes Elmt to exactly N_El + 1 slots before storing, so a lower index shrinks the
        ''' array. Storing at 5 and then at 2 leaves three slots and drops the value at 5.
        ''' </summary>
        Public Sub Num_Elmt(ByVal N_El As Integer, ByVal Valeur As Integer)
            ReDim Preserve Elmt(N_El)
            Elmt(N_El) = Valeur
        End Sub
    End Structure
    ''' <summary>
    ''' 101 sections, indexes 0 to 100.
    ''' </summary>
    Public Cantons(100) As Canton

    Public Att As Integer
    Public Prog As Integer 'Programme
    Public Modif As Integer
    Public N_o As Integer 'Num_Originale
    Public Charge As Boolean
    Public Nb As Integer
    Public Programme_Config As String

    Public Structure Definition_Machine
        Public Adresse As Integer
        Public nom As String
        Public Chemin_Photo As String
        Public cran As Integer
        Public FL, F1, F2, F3, F4, F5, F6, F7, F8 As String
        Public Num_control As Integer
    End Structure

    Public Nb_Machine As Integer
    Public Fichier_Traces As String

    Public Trouve As String
    Public Nb_Commandes_SPROG As Byte
    Public Commandes As Byte
    Public Nb_Objet_DCC As Integer
    Public Fonction As String
    Public Fonction_origine As String
    Public Fichier_Cfg As String
    Public Active_Trace_Emission As Integer
    Public Active_Trace_Convoi As Integer
    Public Active_Trace_Erreur As Integer
    Public Adresse As Integer
    Public Type_Port As String

    Public Num_Port_DCC As Byte
    Public Port_DCC As String
    Public Emission As Byte
    Public Enreg As Byte
    Public Num_Port As Byte
    ''' <summary>
    ''' The As clause applies to every name in the list, so each of these is a Byte.
    ''' </summary>
    Public Fonction_1, Fonction_2 As Byte
    Public Octet_1, Octet_2, Octet_3, Octet_4, Octet_5 As Byte
    ''' <summary>
    ''' Oct, Pre_emission and Pre_emission_Sprog start as Nothing and must be ReDimmed before use.
    ''' </summary>
    Public Oct() As Byte
    Public Pre_emission() As Byte
    Public Pre_emission_Sprog() As String
    Public Rep_Demarrage As String

End Module
