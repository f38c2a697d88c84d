''' <summary>
''' Drives a DCC command station over a serial port and keeps each machine's speed and function
''' state in Convoi, built from the Def_Machine records that Main loads at startup. Function changes
''' run from Modif_Fonctions_Active through Multi_Fonction_DCC_B, which packs bits through the
''' shared Oct array, to Emission_Trames_Sprog. There, Prepare_Emission_DCC and Prepare_Trame
''' rebuild the Pre_emission_Sprog text lines, and then the changed ones are written. Octet_Vitesse
''' only stores a packed speed, which goes out with the next send. Demarre_Emission_Trame powers the
''' track and Fin_emission_trames cuts it. Messages_Trace writes to file 1 for traces and to file 2
''' for errors.
''' </summary>
Module Procedures_Commande_DCC
    ''' <summary>
    ''' Keeps running UI events until something else sets the shared Att flag to a nonzero value.
    ''' Att is cleared first, so a value left over from an earlier wait cannot end this one at once.
    ''' </summary>
    Public Sub Attente()
        Att = 0
        While Att = 0
            My.Application.DoEvents()
        End While
    End Sub

    Public Sub Calcul_Courant_Alim(ByRef I As Integer)
        Dim Compte_Rendu As String
        Dim Demande_Alim As String
        Dim Valeur As String
        Dim Sub1 As String
        Dim Lib1 As String

        'Validation du mode SPROG sinon on termine la procedure
        If Type_Port <> "S" Then
            Exit Sub
        End If
        If Active_Trace_Emission > 2 Then
            Sub1 = "Procesure_Commande_Circuit. " & " Sub Calcul Courant Alim"
            Lib1 = "Début du calcul de courant de sortie du SPROG"
            Messages_Trace(1, Sub1, Lib1)
        End If
        Demande_Alim = "S"
        Compte_Rendu = ""
        Emission_Reception_SPROG(Demande_Alim, Compte_Rendu, 500)
        If Compte_Rendu = "Pas de reception" Then
            Compte_Rendu = ""
        End If
        If Left(Compte_Rendu, 1) <> "S" Then
            Exit Sub
        End If
        ' The current field is the four characters starting at position 10 of the reply, read as
        ' hexadecimal.
        Valeur = Mid(Compte_Rendu, 10, 4)

        ' A reply shorter than 13 characters yields fewer than four characters here and is treated
        ' as zero current, which shows 0 mA on a white label.
        If Len(Valeur) < 4 Then
            Valeur = "0000"
        End If
        ' Worked example: a field of "0032" parses to 50, and the scaling by ten below gives 500
        ' mA, which falls in the orange band. The bands are below 10 white, 10 to 499 lime, 500 to
        ' 899 orange, and 900 and above red.
        I = Convert.ToInt32(Valeur, 16)
        I = I * 10
        If I < 10 Then
            Frm_Commande_DCC.Lbl_Courant.BackColor = Color.White
        ElseIf I > 9 And I < 500 Then
            Frm_Commande_DCC.Lbl_Courant.BackColor = Color.Lime
        ElseIf I > 499 And I < 900 Then
            Frm_Commande_DCC.Lbl_Courant.BackColor = Color.Orange
        Else
            Frm_Commande_DCC.Lbl_Courant.BackColor = Color.Red
        End If
        Frm_Commande_DCC.Lbl_Courant.Text = I.ToString + " mA"
        If Active_Trace_Emission > 2 Then
            Sub1 = "Procesure_Commande_Circuit. " & " Sub Calcul Courant Alim"
            Lib1 = "Fin du calcul de courant de sortie du SPROG" & _
                   " courant mesuré = " & I.ToString & " mA"
            Messages_Trace(1, Sub1, Lib1)
        End If
    End Sub

    ''' <summary>
    ''' Finds the port the station is on by opening each candidate, sending "M" then "?", and
    ''' accepting the first port whose reply carries the station's identifier in characters 2 to 6.
    ''' With Num_Port_DCC above zero, only that port is tried; with zero, COM1 to COM16 are scanned
    ''' in order. On success, Num_Port_DCC and the shared Num_Port both hold the port number, the
    ''' port is reopened, Port_DCC is set and Enreg is raised. When no port answers, both are 0 and
    ''' a message box is shown.
    ''' </summary>
    Public Sub Cherche_Port_DCC(ByRef Num_Port_DCC As Byte)
        '---------------------------------------------------------------------------
        ' PROCEDURE DE RECHERCHE DU PORT DE CONNEXION AU MONTAGE SOUS TEMPO
        '---------------------------------------------------------------------------
        Dim Lettre_Recue As String
        Dim Message As String
        Dim Sub1 As String
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Num_Err As Integer
        Dim Resultat As Byte
        Dim Port_Recherche As Byte
        Dim [Lib] As String
        Dim Msg_Style1 As String
        Dim Titre1 As String
        On Error GoTo ERR_cherche_com
        ' Enreg stays 0 unless a port ends up open, so a search that fails never leads Sauve_Ini
        ' to offer a rewrite of the ini.
        Enreg = 0
        Port_Recherche = 1
        Do

            ' A preset port replaces the scan counter on every pass. The no-answer branch further
            ' down leaves the loop after that single try.
            If Num_Port_DCC > 0 Then
                Port_Recherche = Num_Port_DCC
            End If

            Frm_Commande_DCC.Lbl_Numero_Port_DCC.Text = Str(Port_Recherche)
            Frm_Commande_DCC.Lbl_Resultat.Text = "Recherche en cours"
            If Active_Trace_Emission > 0 Then
                Sub1 = "Procedures_Commande_DCC. " & "Sub Recherche_Port_DCC :"
                Lib1 = "Recherche sur le port " & Port_Recherche
                Messages_Trace(1, Sub1, Lib1)
            End If
            ' Every probe is made in S mode, so Type_Port reads "S" after this sub whatever it
            ' held before.
            Type_Port = "S"
            Ouvrir_Port_DCC(Port_Recherche)
            If Active_Trace_Emission > 0 Then
                Sub1 = "Procedures_Commande_DCC. " & "Sub Recherche_Port_DCC :"
                Lib1 = "Envoi de la commande ? '?'"
                Messages_Trace(1, Sub1, Lib1)
            End If
            Lettre_Recue = "M"
            ' The reply to "M" is thrown away: the empty literal reaches the ByRef parameter as a
            ' temporary, so nothing is returned to this code.
            Emission_Reception_SPROG(Lettre_Recue, "", 500)
            Lettre_Recue = "?"
            Message = ""
            Emission_Reception_SPROG(Lettre_Recue, Message, 500)
            ' Trouve is not declared in this sub, so this writes a shared variable. It is reset
            ' before each probe so that an earlier port's match cannot carry over.
            Trouve = ""
            ' Character 1 of the reply is skipped; only characters 2 to 6 are compared.
            If Mid$(Message, 2, 5) = "SPROG" Then
                Trouve = "Ok"
            End If
            If Active_Trace_Emission > 0 Then
                Sub1 = "Procedures_Commande_DCC. " _
                & "Sub Recherche_Port_DCC :"
                Lib1 = "Message reçu :" & Message _
                & ": " & Trouve
                Messages_Trace(1, Sub1, Lib1)
            End If

            ' Each probe closes the port so that the next Ouvrir_Port_DCC can change PortName. The
            ' port that answered is opened again after the loop.
            Frm_Commande_DCC.MScomm1.Close()
            If Trouve = "Ok" Then
                Resultat = 1
                Exit Do
            End If
            Resultat = 0
            If Num_Port_DCC > 0 Then
                [Lib] = "Port non connecté"
                Frm_Commande_DCC.Lbl_Resultat.Text = [Lib]
                Exit Do
            End If
            Port_Recherche = Port_Recherche + 1
            ' The scan covers COM1 to COM16. When COM16 also fails, the loop ends with Resultat at
            ' 0.
            If Port_Recherche > 16 Then
                Exit Do
            End If

        Loop
        ' Resultat is 1 only when a reply matched. The test for a port above 16 only matters when
        ' a preset port number above 16 was passed in and answered; that port is then still
        ' reported as not found.
        If Resultat = 1 Then
            If Port_Recherche > 16 Then
                Num_Port_DCC = 0
                Num_Port = 0
            Else
                Num_Port_DCC = Port_Recherche
                Num_Port = Port_Recherche

            End If
        Else
            Num_Port_DCC = 0
            Num_Port = 0
        End If
        If Active_Trace_Emission > 0 Then
            Sub1 = "Procedures_Commande_DCC. " _
            & "Sub Recherche_Port_DCC :"
            If Num_Port_DCC = 0 Then
                Lib1 = "Port DCC non trouvé."
            Else
                If Type_Port = "D" Then
                    Message = "interface directe"
                Else
                    Message = "interface SPROG."
                End If
                Lib1 = "Port DCC" & _
                        Num_Port_DCC & " trouvvé fonctionneent avec " & Message
            End If

            Messages_Trace(1, Sub1, Lib1)
        End If
        Frm_Commande_DCC.Timer_Recherche.Dispose()
        ' Num_Port is 0 after a search that failed, so the port stays closed and the IsOpen test
        ' below takes the not-found branch.
        If Num_Port > 0 Then
            Ouvrir_Port_DCC(Num_Port)
        End If
        ' IsOpen is the success test, so a port that answered but fails to reopen is also reported
        ' as not found.
        If Frm_Commande_DCC.MScomm1.IsOpen Then
            If Type_Port = "S" Then
                Frm_Commande_DCC.Lbl_Resultat.Text = "Port DCC ouvert mode SPROG"
            End If
            ' The parameter hides the module's Num_Port_DCC, which Demarre_Emission_Trame reopens.
            Variables_communes.Num_Port_DCC = Num_Port
            ' Port_DCC is rebuilt from the port number; for example, 3 gives "COM3". Val and LTrim
            ' turn the number into text without a leading space.
            Port_DCC = "COM" & LTrim(Val(Num_Port_DCC))
            ' Raising Enreg makes Sauve_Ini ask whether to write the found port into the ini at
            ' exit.
            Enreg = 1
            Exit Sub
        Else
            [Lib] = "Port DCC non trouvé"
            Frm_Commande_DCC.Lbl_Resultat.Text = [Lib]
            Message = "Port de commande DCC non trouvé" & _
                        Chr(10) & Chr(13)
            Message = Message & "Vérifier les raccordements"
            Msg_Style1 = vbInformation
            Titre1 = "RECHERCHE PORT DE COMMANDE DCC"
            MsgBox(Message, Msg_Style1, Titre1)
            Sub1 = "Procedures_Commande_DCC. " _
                    & "Sub Recherche_Port_DCC_Automatic :"
            Lib1 = "Port de commande DCC non trouvé."
            Messages_Trace(2, Sub1, Lib1)
            Exit Sub
        End If
' Errors during the scan resume at the statement after the failing one. A port that fails to open
' therefore gets no matching reply, and the scan moves on to the next number.
ERR_cherche_com:
        Lib2 = Err.Description
        Num_Err = Err.Number
        ' Error 8005 shows a port-in-use message before resuming; any other error closes the port
        ' first.
        If Err.Number = 8005 Then
            MsgBox("Le port est déjà utilisé", vbCritical, "Recherche Port DCC")
            Resume Next
        End If
        Frm_Commande_DCC.MScomm1.Close()
        Resume Next
    End Sub


    ''' <summary>
    ''' Sums the state codes of Fonction_Active from Debut to Fin inclusive into Existe. A code is 0
    ''' for a function without a labelled checkbox, 1 for off and 2 for on, so a nonzero total means
    ''' the group has at least one labelled function. Example: F5 on, F6 off, and F7 and F8
    ''' unlabelled give 2 + 1 + 0 + 0 = 3. The largest group has eight entries, so the total is at
    ''' most 16, well inside a Byte.
    ''' </summary>
    Public Sub Cherche_Fonction_Active(ByVal Fonction_Active() As Byte, ByVal Debut As Byte, ByVal Fin As Byte, ByRef Existe As Byte)
        Dim Canal As Byte
        Existe = 0
        For Canal = Debut To Fin
            Existe = Existe + Fonction_Active(Canal)
        Next Canal
    End Sub

    ''' <summary>
    ''' Starts output. It reopens the port when the Prog flag is set or the port is closed, sends
    ''' "+" to power the track, starts Timer_Emission_SPROG at 2000 ms and sets Emission to 1.
    ''' Reopening through Ouvrir_Port_DCC sends "-" first, so on that path the "+" always follows a
    ''' power cut.
    ''' </summary>
    Public Sub Demarre_Emission_Trame()

        'La Propriété DtrEnable du Contrôle MSComm indique que votre système est prêt à recevoir des données. Si la valeur de 
        'la propriété DtrEnable est False, Windows n'initialise pas MSComm et une erreur se produit lorsque vous essayez d'obtenir la valeur du 
        'contrôle. Ceci est une solution possible pour le problème.Votre branchement RS232 est peut-être simplifié et seule la 
        'ligne Rx/Tx est reliée. DTR sur COM1 est peut-être relié à un périphérique de sortie. Dans ce cas, la seule broche 
        'relancée serait RTS sur COM1. Dans cette situation, même si cela semble inverse, définissez à TRUE la propriété 
        'DTRENABLE de MSComm, et non RTS.

        'La propriété RtsEnable permet de déterminer si, par exemple, une imprimante est en ligne, hors ligne ou connectée. 
        'La valeur de la propriété RtsEnable définit si un périphérique a besoin ou non de RTS (Request To Send) pour continuer. 
        'Si RtsEnable a la valeur False, il n'y a pas de mode de transfert RTS/CTS
        Dim Message As String
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Lib3 As String
        Dim Msg_Style1 As String
        Dim Titre1 As String
        On Error GoTo gestion_err
        ' Prog forces a reopen even when the port is already open. It is cleared so that the
        ' forced reopen happens only once.
        If Prog Then
            Ouvrir_Port_DCC(Num_Port_DCC)
            Prog = 0
        End If
        If Not Frm_Commande_DCC.MScomm1.IsOpen Then
            Ouvrir_Port_DCC(Num_Port_DCC)
        End If
        Message = "+"
        Lib1 = "Procedures_Commande_circuit. " _
        & "Sub Demarre_Emission_Trame "
        Lib2 = "Alimentation des voies:  " & _
            Message & "=="
        If Active_Trace_Emission > 1 Then
            Messages_Trace(1, Lib1, Lib2)
        End If
        ' The reply to "+" is discarded, and the wait for it is only 100 ms.
        Emission_Reception_SPROG(Message, "", 100)
        Frm_Commande_DCC.Timer_Emission_SPROG.Interval = 2000
        Frm_Commande_DCC.Timer_Emission_SPROG.Enabled = True
        Frm_Commande_DCC.Timer_Emission_SPROG.Start()
        ' Emission at 1 keeps Emission_Trame_DCC and Emission_Trame_DCC_B looping and lets
        ' Emission_Trames_Sprog send outside decoder test mode. Fin_emission_trames clears it.
        Emission = 1
        If Active_Trace_Emission > 0 Then
            Lib1 = "Commande_DCC_et_Circut. " _
                + "Sub Demarre_Emission_Trame "
            Lib2 = "Démarrage PortCom" & Str(Num_Port_DCC) & " Etat "
            If Frm_Commande_DCC.MScomm1.IsOpen Then
                Lib2 = Lib2 & " ouvert"
            Else
                Lib2 = Lib2 & " fermé"
            End If
            ' In S mode the trace reports emission as active whatever the DTR setting; DtrEnable
            ' is only consulted for other port types.
            If Type_Port = "S" Then
                Lib2 = Lib2 & ", Emission activée."
            Else
                If Frm_Commande_DCC.MScomm1.DtrEnable Then
                    Lib2 = Lib2 & ", Emission activée."
                Else
                    Lib2 = Lib2 & ", Emission déactivée."
                End If
            End If
            Messages_Trace(1, Lib1, Lib2)
        End If
        Exit Sub
gestion_err:
        Titre1 = "ERREUR"
        ' Error 8005 tells the user to stop the other program holding the port and then retries
        ' the statement that failed, so the prompt repeats until the port can be used. Any other
        ' error shows a message and leaves the sub.
        Select Case Err.Number
            Case 8005
                Msg_Style1 = vbExclamation
                Lib2 = "Vous devez arrêter Prolok pour démarrer"
                MsgBox(Lib2, Msg_Style1, Titre1)
                If Active_Trace_Erreur = 1 Then
                    Lib1 = "Procedure_Commande_Circuit " & "Sub Demarre_Emission_Trame : "
                    Lib2 = Err.Description & " " & Err.Number
                    Messages_Trace(2, Lib1, Lib2)
                End If
                Resume
            Case Else
        End Select
        Msg_Style1 = vbInformation
        Lib2 = Err.Description & " dans Commande_DCC_et_circuit Sub Demarre"
        Lib3 = Chr(13) + "Virifier la connexion du port série et relancer le programme"
        Lib1 = Lib2 + Lib3
        Titre1 = "ERREUR  " + CStr(Err.Number)
        MsgBox(Lib1, Msg_Style1, Titre1)
        If Active_Trace_Erreur = 1 Then
            Lib1 = "Procedure_Commande_Circuit " & "Sub Demarre_Emission_Trame : "
            Lib2 = Err.Description & " " & Err.Number
        End If
        Exit Sub

    End Sub
    ''' <summary>
    ''' Writes Em followed by a carriage return, then reads lines into Re until one has text or a
    ''' read waits longer than Tempo ms. Re must be empty on entry, or no read happens at all, which
    ''' is why every caller clears it first. ReadLine stops at the port's NewLine text, a line feed
    ''' unless changed. On timeout, Re becomes "Pas de reception", and any bytes still buffered
    ''' replace that text. A reply that lacks the line terminator therefore still reaches the
    ''' caller.
    ''' </summary>
    Public Sub Emission_Reception_SPROG(ByVal Em As String, ByRef Re As String, ByVal Tempo As Integer)
        Dim Nb_Lu As Integer
        Dim Sub1 As String
        Dim Lib1 As String

        ' Trace levels: above 2 logs each command and its final reply, and above 3 also logs each
        ' line read and the raw buffer contents.
        If Active_Trace_Emission > 2 Then
            Sub1 = "Procesure_Commande_Circuit. " & " Sub Emission_Reception_SPROG"
            Lib1 = "Emission de la ligne de commande :" + Em + " Attente réponse : " + Tempo.ToString()
            Messages_Trace(1, Sub1, Lib1)
        End If

        Try
            Frm_Commande_DCC.MScomm1.Write(Em + Chr(13))
            ' The timeout applies to each ReadLine, so empty lines can stretch the total wait
            ' beyond Tempo.
            Frm_Commande_DCC.MScomm1.ReadTimeout = Tempo
            ' Empty lines are skipped; the loop keeps reading until a line with text arrives.
            While Re = ""
                Re = Frm_Commande_DCC.MScomm1.ReadLine
                If Active_Trace_Emission > 3 Then
                    Sub1 = "Procesure_Commande_Circuit. " & " Sub Emission_Reception_SPROG"
                    Lib1 = "Message reçu: " + Re
                    Messages_Trace(1, Sub1, Lib1)
                End If

            End While
        Catch Ex As TimeoutException
            Re = "Pas de reception"
        End Try
        ' Whatever is in the input buffer at this moment is drained, whether or not a line was
        ' read. A late leftover is therefore not read as the answer to the next command.
        Nb_Lu = Frm_Commande_DCC.MScomm1.BytesToRead
        ' The array has Nb_Lu + 1 elements; only the first Nb_Lu are filled.
        Dim optional_data_buffer(Nb_Lu) As Byte
        Dim hexa_string As String = ""
        Dim ascii_string As String = ""
        If Nb_Lu > 0 Then
            If Active_Trace_Emission > 3 Then
                Sub1 = "Procesure_Commande_Circuit. " & " Sub Emission_Reception_SPROG"
                Lib1 = "Le tempon de réception contient " + Nb_Lu.ToString() + " octets"
                Messages_Trace(1, Sub1, Lib1)
            End If
            Frm_Commande_DCC.MScomm1.Read(optional_data_buffer, 0, Nb_Lu)
            For iIndex As Integer = 0 To Nb_Lu - 1
                ' The byte values are appended as decimal numbers, each preceded by a space; for
                ' example, bytes 62 and 13 give " 62 13".
                hexa_string = hexa_string & " " & optional_data_buffer(iIndex)
            Next iIndex
            For iIndex As Integer = 0 To Nb_Lu - 1
                ascii_string = ascii_string & Chr(optional_data_buffer(iIndex))
            Next iIndex
            If Active_Trace_Emission > 3 Then
                Sub1 = "Procesure_Commande_Circuit. " & " Sub Emission_Reception_SPROG"
                Lib1 = "Le tempon de réception contient " + hexa_string + " ou au format texte: " + ascii_string
                Messages_Trace(1, Sub1, Lib1)
            End If
            ' Buffered text replaces Re only after a timeout. When a line was read, the leftover
            ' bytes appear in the trace but are dropped.
            If Re = "Pas de reception" Then
                Re = ascii_string
                If Active_Trace_Emission > 3 Then
                    Sub1 = "Procesure_Commande_Circuit. " & " Sub Emission_Reception_SPROG"
                    Lib1 = "Délai de réception dépassé Re = données contenues dans buffer de réception: " + ascii_string
                    Messages_Trace(1, Sub1, Lib1)
                End If
            End If
        End If
        If Active_Trace_Emission > 2 Then
            Sub1 = "Procesure_Commande_Circuit. " & " Sub Emission_Reception_SPROG"
            Lib1 = "Fin Emission de la ligne de commande réponse reçue :" + Re + " et dans le buffer de reception: " + ascii_string
            Messages_Trace(1, Sub1, Lib1)
        End If

    End Sub

    ''' <summary>
    ''' Sends one machine's command lines after a change. It runs when Num is above zero and
    ''' Emission is on, or at any time in decoder test mode. Prepare_Emission_DCC rebuilds all of
    ''' the machine's lines, and Commande_Modif picks which ones to send: code 1 sends the four
    ''' speed lines, and codes 2 to 6 send the single line of function group 1 to 5.
    ''' Timer_Emission_SPROG is stopped while the lines go out and restarted at 2000 ms afterwards.
    ''' </summary>
    Public Sub Emission_Trames_Sprog(ByVal Num As Integer, ByVal Commande_Modif As Integer)
        Dim NI As Integer
        Dim L As Byte
        Dim Message As String
        Dim Dep As Byte
        Dim Resultat As String
        Dim Temporisation As Byte
        Dim Courant As Integer
        Dim Sub1 As String
        Dim Lib1 As String
        'SPROG communique par des données et retourne des chaines de caractères en réponse sous la forme d'un tableau d'octets
        If (Num > 0 And Emission > 0) _
            Or Fonction = "Mode Test Décodeur" Then
            'Les données sont transmises en décimal
            ' Les réponses sont données en binaire, 5 octets au format chaine
            ' de 65535 utilisés en ASCII (Lettres, chiffres, signes)
            ' En une chaine elle peuvent contenir des caractères ou des données
            ' non converssible en ASCII et seront en réponse comme un bloc
            ' d'octets.
            If Active_Trace_Emission > 0 Then
                Sub1 = "Procedures_Commande_circuit. " & "Sub Emission_Trames_Sprog "
                Lib1 = "Modification de la machine " _
                    & Def_Machine(Modif).nom
                Messages_Trace(1, Sub1, Lib1)
            End If
            Frm_Commande_DCC.Timer_Emission_SPROG.Stop()
            ' Nb is not declared in this sub, so the shared Nb receives the number of lines
            ' queued.
            Prepare_Emission_DCC(Num, Nb)
            If Commande_Modif = 1 Then
                Dep = 1
                Temporisation = 4
            End If
            If Commande_Modif = 2 Then
                Dep = 5
                Temporisation = 5
            End If
            If Commande_Modif = 3 Then
                Dep = 6
                Temporisation = 6
            End If
            If Commande_Modif = 4 Then
                Dep = 7
                Temporisation = 7
            End If
            If Commande_Modif = 5 Then
                Dep = 8
                Temporisation = 8
            End If
            If Commande_Modif = 6 Then
                Dep = 9
                Temporisation = 9
            End If
            ' Prepare_Emission_DCC queues no line for a zero group, so the chosen group's line
            ' comes one place earlier for each zero group before it.
            If Commande_Modif > 2 And Convoi(Num).fonct_1 = 0 Then Dep = Dep - 1
            If Commande_Modif > 3 And Convoi(Num).fonct_2 = 0 Then Dep = Dep - 1
            If Commande_Modif > 4 And Convoi(Num).fonct_3 = 0 Then Dep = Dep - 1
            If Commande_Modif > 5 And Convoi(Num).fonct_4 = 0 Then Dep = Dep - 1
            If Commande_Modif > 1 Then Temporisation = Dep

            'Pour machine ou section
            For L = Dep To Temporisation
                'Chaque trame doit être envoyée trois fois
                Message = Pre_emission_Sprog(L)
                If Active_Trace_Emission > 1 Then
                    Sub1 = "Procedures_Commande_circuit. " _
                            & "Sub Emission_Trame_Sprog "
                    Lib1 = "Emission de la trame DCC en mode SPROG: " + Message + "=="
                    Messages_Trace(1, Sub1, Lib1)
                End If

                ' The inner loop runs once for each line.
                For NI = 1 To 1
                    Resultat = ""
                    Emission_Reception_SPROG(Message, Resultat, 100)
                    ' After each line, the current is read back with "S" and the label is
                    ' refreshed. Each sent line therefore costs two serial round trips.
                    Calcul_Courant_Alim(Courant)
                    If Active_Trace_Emission > 3 Then
                        Sub1 = "Procedures_Commande_circuit. " _
                                & "Sub Emission_Trame_Sprog "
                        Lib1 = "Emission de la trame DCC en mode SPROG: " _
                        + Message + " " + NI.ToString() + " fois"
                        Messages_Trace(1, Sub1, Lib1)
                    End If

                Next NI
            Next L

            Frm_Commande_DCC.Timer_Emission_SPROG.Interval = 2000
            Frm_Commande_DCC.Timer_Emission_SPROG.Enabled = True
            Frm_Commande_DCC.Timer_Emission_SPROG.Start()
        End If
        Num = 0
    End Sub


    ''' <summary>
    ''' Direct-mode send loop. While Emission is 1, it walks the machines from Nm up to Nb_Machine
    ''' and writes the Pre_emission bytes for each machine with an address. DoEvents runs between
    ''' machines so that UI handlers can change Emission or Modif. Entry 0 of Convoi is never filled
    ''' by Init_Convoi, so its zero address keeps it from being sent.
    ''' </summary>
    Public Sub Emission_Trame_DCC()
        '--------------------------------------------
        ' ENVOI ET STOCKAGE ET TRAITEMENT DES TRAMES
        '--------------------------------------------
        Dim I As Integer
        Dim Nb As Integer
        Dim Titre As String
        Dim Msg_Style As Byte
        Dim Nm As Integer
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Lib3 As String

        On Error GoTo gestion_err
        Nm = 0 'Pour ne pas relancer à chaque modification
        Do While Emission = 1
            If Active_Trace_Emission > 1 Then
                Lib1 = "Procedures_Commande_circuit. " _
                & "Sub Emission_Trame_DCC "
                Lib2 = "Début emission"
                Messages_Trace(1, Lib1, Lib2)
            End If
            For I = Nm To Nb_Machine
                If Modif > 0 Then
                    If Active_Trace_Emission > 1 Then
                        Lib1 = "Procedures_Commande_circuit. " _
                        & "Sub Emission_Trame_DCC "
                        Lib2 = "Modification de la machine " _
                        & Def_Machine(Modif).nom
                        Messages_Trace(1, Lib1, Lib2)
                    End If
                    Nm = Modif
                    Modif = 0
                    ' A nonzero Modif ends this pass, and the outer loop starts the next pass at
                    ' the modified machine, which is then sent first. After that send, Nm returns
                    ' to 0, so later passes start from the beginning again.
                    Exit For
                End If

                If Convoi(I).Adresse > 0 Then
                    Prepare_Emission_DCC(I, Nb)
                    If Active_Trace_Emission > 1 Then
                        Lib1 = "Procedures_Commande_circuit. " _
                        & "Sub Emission_Trame_DCC "
                        Lib2 = "Emission de la trame DCC pour la machine " _
                        & Def_Machine(I).nom
                        Messages_Trace(1, Lib1, Lib2)
                    End If

                    If Active_Trace_Emission > 1 Then
                        Lib1 = "Procedures_Commande_circuit. " _
                        & "Sub Emission_Trame_DCC "
                        Lib2 = "Emission de la trame DCC en mode Direct"
                        Messages_Trace(1, Lib1, Lib2)
                    End If
                    ' Writes the first Nb bytes of Pre_emission unchanged.
                    Frm_Commande_DCC.MScomm1.Write(Pre_emission, 0, Nb)
                    Nm = 0
                    ' A handler run by DoEvents that clears Emission stops the pass at the check
                    ' just below.
                    My.Application.DoEvents()
                    If Emission = 0 Then
                        Exit For
                    End If
                End If
            Next
            If Active_Trace_Emission > 1 Then
                Lib1 = "Procedures_Commande_circuit. " _
                & "Sub Emission_Trame_DCC "
                Lib2 = "Fin emission"
                Messages_Trace(1, Lib1, Lib2)
            End If
            My.Application.DoEvents()
        Loop
        Exit Sub
' Any error is shown in a message box and logged to the error file. Execution then resumes at the
' statement after the failing one, so the loop continues as long as Emission stays 1.
gestion_err:
        Msg_Style = vbInformation
        Lib2 = Err.Description & " dans Sub Emission_Trame"
        Lib3 = Chr(13) & "Vérifiez le raccodement du port série et redémarrer le programme."
        Lib1 = Lib2 & Lib3
        Titre = "ERREUR  " & CStr(Err.Number)
        MsgBox(Lib1, Msg_Style, Titre)
        Lib1 = "Commande_DCC_et_circuit. " & "Sub Emission_trame :"
        Lib2 = Err.Description & " " & Err.Number
        Messages_Trace(2, Lib1, Lib2)
        Resume Next
    End Sub
    Public Sub Emission_Trame_DCC_B()
        '--------------------------------------------
        ' ENVOI ET STOCKAGE ET TRAITEMENT DES TRAMES
        '--------------------------------------------
        Dim I As Integer
        Dim Nb As Integer
        Dim Titre As String
        Dim Msg_Style As Byte
        Dim Nm As Integer
        Dim J As Integer
        Dim Reponse As String
        Dim Lecture As String
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Lib3 As String

        On Error GoTo gestion_err
        Nm = 0 'Pour ne pas relancer à chaque modification
        Do While Emission = 1
            If Active_Trace_Emission > 1 Then
                Lib1 = "Procedures_Commande_circuit. " _
                & "Sub Emission_Trame_DCC "
                Lib2 = "Début emission"
                Messages_Trace(1, Lib1, Lib2)
            End If
            For I = Nm To Nb_Machine
                If Modif > 0 Then
                    If Active_Trace_Emission > 1 Then
                        Lib1 = "Procedures_Commande_circuit. " _
                        & "Sub Emission_Trame_DCC "
                        Lib2 = "Modification de la machine " _
                        & Def_Machine(Modif).nom
                        Messages_Trace(1, Lib1, Lib2)
                    End If
                    Nm = Modif
                    Modif = 0
                    Exit For
                End If

                If Convoi(I).Adresse > 0 Then
                    Prepare_Emission_DCC(I, Nb)
                    If Active_Trace_Emission > 1 Then
                        Lib1 = "Procedures_Commande_circuit. " _
                        & "Sub Emission_Trame_DCC "
                        Lib2 = "Emission de la trame DCC pour la machine " _
                        & Def_Machine(I).nom
                        Messages_Trace(1, Lib1, Lib2)
                    End If

                    If Type_Port = "S" Then
                        For J = 1 To Nb
                            ' Reponse holds the outgoing line; the reply lands in Lecture.
                            Reponse = Pre_emission_Sprog(J)

                            If Active_Trace_Emission > 1 Then
                                Lib1 = "Procedures_Commande_circuit. " _
                                & "Sub Emission_Trame_DCC "
                                Lib2 = "Emission de la trame DCC en mode SPROG: " _
                                & Reponse & "=="
                                Messages_Trace(1, Lib1, Lib2)
                            End If

                            Lecture = ""
                            ' Each line waits up to 200 ms. If no replies come, a machine with
                            ' nine lines spends 9 × 200 ms = 1.8 s per pass.
                            Emission_Reception_SPROG(Reponse, Lecture, 200)
                        Next J
                    Else
                        If Active_Trace_Emission > 1 Then
                            Lib1 = "Procedures_Commande_circuit. " _
                            & "Sub Emission_Trame_DCC "
                            Lib2 = "Emission de la trame DCC en mode Direct"
                            Messages_Trace(1, Lib1, Lib2)
                        End If
                        Frm_Commande_DCC.MScomm1.Write(Pre_emission, 0, Nb)
                    End If
                    Nm = 0
                    My.Application.DoEvents()
                    If Emission = 0 Then
                        Exit For
                    End If
                End If
            Next
            If Active_Trace_Emission > 1 Then
                Lib1 = "Procedures_Commande_circuit. " _
                & "Sub Emission_Trame_DCC "
                Lib2 = "Fin emission"
                Messages_Trace(1, Lib1, Lib2)
            End If
            My.Application.DoEvents()
        Loop
        Exit Sub
gestion_err:
        Msg_Style = vbInformation
        Lib2 = Err.Description & " dans Sub Emission_Trame"
        Lib3 = Chr(13) & "Vérifiez le raccodement du port série et redémarrer le programme."
        Lib1 = Lib2 & Lib3
        Titre = "ERREUR  " & CStr(Err.Number)
        MsgBox(Lib1, Msg_Style, Titre)
        Lib1 = "Commande_DCC_et_circuit. " & "Sub Emission_trame :"
        Lib2 = Err.Description & " " & Err.Number
        Messages_Trace(2, Lib1, Lib2)
        Resume Next
    End Sub

    ''' <summary>
    ''' Stops output. Quitte_Sauve calls this before it closes the port, which is what lets the
    ''' power cut go out at shutdown.
    ''' </summary>
    Public Sub Fin_emission_trames()
        Dim Message As String
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Resultat As String

        ' Emission is cleared first so the send loops stop at their next check, and "-" then cuts
        ' track power. With the port closed, as when it was never opened, nothing is sent.
        Emission = 0
        Message = "-"
        If Active_Trace_Emission > 1 Then
            Lib1 = "Procedures_Commande_DCC " & "Sub Fin_Emission_Trames "
            Lib2 = "Coupure Alimentation des voies:  " & _
                 Message & "=="
            Messages_Trace(1, Lib1, Lib2)
        End If
        Resultat = ""
        If Frm_Commande_DCC.MScomm1.IsOpen Then Emission_Reception_SPROG(Message, Resultat, 100)
        ' The timer is stopped and disabled so that Timer_Emission_SPROG raises no further ticks
        ' after power is cut.
        Frm_Commande_DCC.Timer_Emission_SPROG.Stop()
        Frm_Commande_DCC.Timer_Emission_SPROG.Enabled = False
    End Sub

    ''' <summary>
    ''' Sets up one Convoi entry from its Def_Machine record: the address, a stopped default speed
    ''' and the base values of the function groups. A machine whose address is 0 is skipped by
    ''' Prepare_Emission_DCC and by the send loops.
    ''' </summary>
    Public Sub Init_Convoi(ByVal Num_Objet)
        'Initialise les machines avec leur adresse lue dans le fichier de def_machines 
        Convoi(Num_Objet).Adresse = Def_Machine(Num_Objet).Adresse
        'et leur vitesse par defaut (1 bar)
        If Def_Machine(Num_Objet).cran > 127 Then
            Convoi(Num_Objet).Vitesse = 128
        Else
            Convoi(Num_Objet).Vitesse = 96
        End If
        ' A group whose names are all empty stays 0 and is never sent. Otherwise it starts with
        ' all functions off at its base value: 128 for FL-F4, 176 for F5-F8, 160 for F9-F12, 512
        ' for F13-F20 and 1024 for F21-F28. Multi_Fonction_DCC_B adds the function bits to the
        ' same bases.
        If Def_Machine(Num_Objet).Fonc(0) = "" And _
            Def_Machine(Num_Objet).Fonc(1) = "" And _
            Def_Machine(Num_Objet).Fonc(2) = "" And _
            Def_Machine(Num_Objet).Fonc(3) = "" And _
            Def_Machine(Num_Objet).Fonc(4) = "" Then
            Convoi(Num_Objet).fonct_1 = 0
        Else
            Convoi(Num_Objet).fonct_1 = 128
        End If
        If Def_Machine(Num_Objet).Fonc(5) = "" And _
            Def_Machine(Num_Objet).Fonc(6) = "" And _
            Def_Machine(Num_Objet).Fonc(7) = "" And _
            Def_Machine(Num_Objet).Fonc(8) = "" Then
            Convoi(Num_Objet).fonct_2 = 0
        Else
            Convoi(Num_Objet).fonct_2 = 128 + 32 + 16
        End If
        If Def_Machine(Num_Objet).Fonc(9) = "" And _
            Def_Machine(Num_Objet).Fonc(10) = "" And _
            Def_Machine(Num_Objet).Fonc(11) = "" And _
            Def_Machine(Num_Objet).Fonc(12) = "" Then
            Convoi(Num_Objet).fonct_3 = 0
        Else
            Convoi(Num_Objet).fonct_3 = 128 + 32
        End If
        If Def_Machine(Num_Objet).Fonc(13) = "" And _
            Def_Machine(Num_Objet).Fonc(14) = "" And _
            Def_Machine(Num_Objet).Fonc(15) = "" And _
            Def_Machine(Num_Objet).Fonc(16) = "" And _
            Def_Machine(Num_Objet).Fonc(17) = "" And _
            Def_Machine(Num_Objet).Fonc(18) = "" And _
            Def_Machine(Num_Objet).Fonc(19) = "" And _
            Def_Machine(Num_Objet).Fonc(20) = "" Then
            Convoi(Num_Objet).fonct_4 = 0
        Else
            Convoi(Num_Objet).fonct_4 = 512
        End If
        If Def_Machine(Num_Objet).Fonc(21) = "" And _
            Def_Machine(Num_Objet).Fonc(22) = "" And _
            Def_Machine(Num_Objet).Fonc(23) = "" And _
            Def_Machine(Num_Objet).Fonc(24) = "" And _
            Def_Machine(Num_Objet).Fonc(25) = "" And _
            Def_Machine(Num_Objet).Fonc(26) = "" And _
            Def_Machine(Num_Objet).Fonc(27) = "" And _
            Def_Machine(Num_Objet).Fonc(28) = "" Then
            Convoi(Num_Objet).fonct_5 = 0
        Else
            Convoi(Num_Objet).fonct_5 = 1024
        End If
    End Sub

    ''' <summary>
    ''' Startup. It opens a new error log in the startup folder and reads the folders and port from
    ''' Commande_Machine_DCC.ini. It then reopens the error log in the traces folder, loads the
    ''' machine file, initialises Convoi and opens the port. If no port could be opened, the user is
    ''' warned and Cherche_Port_DCC scans for one. When the ini is not found, the error handler
    ''' builds default paths, creates an empty machine file, saves an ini and retries.
    ''' </summary>
    Public Sub Main()

        '--------------------------------------------
        ' LECTURE DES PARAMETRES DE LA CONTROL DCC   
        '--------------------------------------------
        On Error GoTo gestion_err1
        ' Rep_Demarrage is the current directory at startup, and every default path below is built
        ' from it.
        Rep_Demarrage = CurDir()
        Dim Mess As String
        Dim Num_Fichier As Byte
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Titre1 As String
        Dim Msg_Style1 As Byte
        Dim Rep As Byte
        Dim I As Byte
        Dim Nom_fich_erreur = Rep_Demarrage + "\Erreur.LOG"
        ' Ouverture_Fichier_Erreurs opens file 2 and rewrites Nom_fich_erreur to the dated name,
        ' which the Kill below needs in order to delete the right file.
        Ouverture_Fichier_Erreurs(Nom_fich_erreur)
        ' Num_Fichier tells the error handler which stage failed: 1 while the ini is being read,
        ' and 2 once the machine file is being loaded.
        Num_Fichier = 1
        ' File 3 stays open after reading; Sauve_Ini closes it before writing the ini again.
        FileOpen(3, Rep_Demarrage + "\Commande_Machine_DCC.ini", OpenMode.Input)
        If LOF(3) > 0 Then
            ' The ini is read by position in the layout Sauve_Ini writes: a heading, the machine
            ' file path, a blank line, a heading, the traces path and a blank line. These are
            ' followed by an optional decoder-program section and then the port heading and the
            ' port line.
            Mess = LineInput(3)
            Fichier_Cfg = LineInput(3)
            Mess = LineInput(3)
            If Fichier_Cfg = "" Then
                Fichier_Cfg = Rep_Demarrage
            End If
            Mess = LineInput(3)
            Fichier_Traces = LineInput(3)
            If Fichier_Traces = "" Then
                Fichier_Traces = Rep_Demarrage
            End If
            Mess = LineInput(3)
            Mess = LineInput(3)
            ' When the seventh line is the decoder-program heading, the port line comes four lines
            ' later. An ini without that section has its port line directly after the port
            ' heading.
            If Mess = "Répertoire du programme de configuration des décodeurs" Then
                Mess = LineInput(3)
                Programme_Config = Mess
                Mess = LineInput(3)
                Mess = LineInput(3)
                Mess = LineInput(3)
            Else
                Mess = LineInput(3)
            End If
            ' The port line is written as Str(Num_Port) followed by Type_Port, for example " 3S".
            ' Trimming gives "3S"; the last character is the port type, and Val reads 3.
            Port_DCC = LTrim(Mess)
            Type_Port = Right(Port_DCC, 1)
            ' Any ending other than "S", including a digit, is replaced by "S". Enreg is raised so
            ' that the corrected line is offered for saving at exit.
            If Val(Type_Port) > 0 Or Type_Port <> "S" Then
                Type_Port = "S"
                Enreg = 1
            End If
            Num_Port_DCC = Val(Mess)
            ' A port number that does not parse gives 0 and falls back to COM1.
            If Num_Port_DCC = 0 Then
                Num_Port_DCC = 1
            End If
            Port_DCC = "COM" & LTrim(Val(Num_Port_DCC))
        End If
        ' A length of 0 means nothing was logged to file 2 during startup, so the empty dated log
        ' in the startup folder is deleted before the log is reopened under the traces path.
        If LOF(2) = 0 Then
            FileClose(2)
            Kill(Nom_fich_erreur)
        Else
            FileClose(2)
        End If
        Num_Fichier = 2
        ' Fichier_Traces is rewritten to the new dated file name, and Sauve_Ini saves that name if
        ' it writes the ini. On the next start, Extraction strips the file part again, so the
        ' traces folder is kept.
        Call Ouverture_Fichier_Erreurs(Fichier_Traces)
        Nom_fich_erreur = Fichier_Traces
        Charge_Machine(Fichier_Cfg)
        ' Convoi gets indices 0 to Nb_Machine to match the Def_Machine numbering from 1; entry 0
        ' is left empty.
        ReDim Convoi(Nb_Machine)
        For I = 1 To Nb_Machine
            Init_Convoi(I)
        Next I
        'Initialisation des variables pour la sélection et l'enregistrement du port
        Num_Port = Num_Port_DCC
        ' An open error that none of the numbered cases matches reaches Case Else, which sets
        ' Num_Port to 0. That leads to the warning and the port search below.
        Ouvrir_Port_DCC(Num_Port_DCC)
        If Num_Port > 0 Then
            'Recherche finie l indiquer dans l'affichage
            Frm_Commande_DCC.Lbl_Numero_Port_DCC.Text = Num_Port
            If Type_Port = "S" Then
                Frm_Commande_DCC.Lbl_Resultat.Text = "Port DCC ouvert mode SPROG"
            End If

        End If
        Masque_Commandes_Port(0)
        Frm_Commande_DCC.Mnu_Panneau_commande.Visible = True
        Frm_Commande_DCC.Btn_Demarrer.Visible = True
        Frm_Commande_DCC.Mnu_Panneau_commande.PerformClick()
        If Num_Port = 0 Then
            'SI port non sélectionné 
            Msg_Style1 = vbInformation
            Lib1 = "Erreur lors de l'ouverture du port de communication." + Chr(13)
            Lib2 = Lib1 + " Vérifiez que le câble USB est bien branché et que le SPROG est sous tension"
            MsgBox(Lib2, Msg_Style1, "INITIALISATION")
            ' Num_Port is 0 here, so Cherche_Port_DCC scans COM1 to COM16 and writes the result
            ' back into Num_Port.
            Cherche_Port_DCC(Num_Port)
        End If
        Fonction = "Mode commande"
        Exit Sub
' Error 53 means file not found and 76 path not found.
gestion_err1:
        ' Case 53 in stage 1 means the ini was not found. For a new install, the Machines,
        ' Photos_Machines and Traces folders are created and the files go there. Otherwise, the
        ' files go straight into the startup folder with port 4. In both cases, as for a file not
        ' found in stage 2, an empty machine file is created, Enreg forces the save prompt and
        ' Resume retries the statement that failed.
        Select Case Err.Number
            Case 53
                If Num_Fichier = 1 Then
                    Msg_Style1 = vbYesNo + vbQuestion
                    Lib1 = "Le fichier d'initialisation est introuvable, " + Chr(13) + "est-ce une nouvelle installation ?"
                    Rep = MsgBox(Lib1, Msg_Style1, "INITIALISATION")
                    If Rep = vbYes Then
                        'Creation du dossier Machines dans le repertoire de configuration
                        MkDir(Rep_Demarrage + "\Machines")
                        MkDir(Rep_Demarrage + "\Machines\Photos_Machines")
                        'Creation du dossier "Traces" dans le repertoire de configuration
                        MkDir(Rep_Demarrage + "\Traces")
                        Fichier_Cfg = Rep_Demarrage + "\Machines\Def_Machines.CFG"
                        Fichier_Traces = Rep_Demarrage + "\Traces\Erreur.LOG"
                    Else
                        'si le fichier d'init est introuvable et que le repertoire est différent on met les fichiers des
                        'machines directement dans le répertoire de démarage.
                        Lib2 = Err.Description & " ," & Err.Number
                        Messages_Trace(2, Lib2, Lib1)
                        Fichier_Cfg = Rep_Demarrage + "\Def_Machines.CFG"
                        Fichier_Traces = Rep_Demarrage + "\Erreur.LOG"
                        Num_Port = 4
                        Type_Port = "S"
                    End If
                End If
                'Il faut création d'un fichier Def_machines vierge
                ReDim Def_Machine(1)
                FileOpen(5, Fichier_Cfg, OpenMode.Output)
                FileClose(5)
                Enreg = 1
                Sauve_Ini()
                Resume
            Case 76
                If Num_Fichier = 1 Then
                    FileOpen(3, "commande_circuit.ini", OpenMode.Output)
                    FileClose(3)
                    Resume
                End If
            ' Error 8002 is reported, and execution continues after the failing statement with the
            ' port numbers left as they were.
            Case 8002
                Msg_Style1 = vbExclamation
                Lib1 = Err.Description & Chr(13) & "Sélectionnez un autre port COM"
                Titre1 = "ERREUR " & CStr(Err.Number)
                MsgBox(Lib1, Msg_Style1, Titre1)
                Lib1 = "Procédures_Commande_DCC: " & "Sub Main : "
                Lib2 = Err.Description & " " & Err.Number & Chr(13) & "Sélectionnez un autre port COM"
                Messages_Trace(2, Lib1, Lib2)
                Resume Next
            Case Else
                Msg_Style1 = vbInformation
                Lib1 = Err.Description & " " & "Procédure_Commande_Circuit. " _
                & "Sub Main"
                Titre1 = "ERREUR  " + CStr(Err.Number)
                MsgBox(Lib1, Msg_Style1, Titre1)
                Lib1 = "Procedures_Commande_DCC. " & "Sub Main :"
                Lib2 = Err.Description & " " _
                & CStr(Err.Number)
                Messages_Trace(2, Lib1, Lib2)
                ' Any other error falls back to COM1 for the stored setting and clears Num_Port,
                ' so startup shows the warning and runs the port search.
                Num_Port_DCC = 1
                Num_Port = 0
                Resume Next
        End Select
    End Sub
    
    ''' <summary>
    ''' Shows or hides the port-opening button. Active is converted to Boolean, so 0 hides the
    ''' button and any other value shows it.
    ''' </summary>
    Public Sub Masque_Commandes_Port(ByVal Active As Byte)
        ' Commande voies
        Frm_Commande_DCC.Btn_Ouverture_Port.Visible = Active

    End Sub

    ''' <summary>
    ''' Writes one entry to an already open file number: 1 for traces, 2 for errors. The entry is a
    ''' line with the time in hours, minutes, seconds and hundredths followed by the origin, then
    ''' Msg indented by twelve spaces when it is not empty, then a blank separator line. A failed
    ''' write, such as one to a file that is not open, shows the texts in a message box and
    ''' continues with the next write.
    ''' </summary>
    Public Sub Messages_Trace(ByVal Num_Fichier As Integer, _
            ByVal Msg_Origine As String, ByVal Msg As String)
        Dim Msg_final As String
        Dim Chaine_date As Date
        Dim Lib3 As String
        Chaine_date = Date.Now
        Msg_final = Chaine_date.ToString("HH:mm:ss:ff") & " " & Msg_Origine

        ' The handler is set after the timestamp is built, so it only covers the writes.
        On Error GoTo traite_ERR
        PrintLine(Num_Fichier, Msg_final)
        If Msg <> "" Then
            Msg = "            " & Msg
            PrintLine(Num_Fichier, Msg)
        End If
        PrintLine(Num_Fichier, "")

        Exit Sub
traite_ERR:
        Lib3 = Msg_Origine & Chr(13) & Chr(10) & Msg
        MsgBox(Lib3, vbCritical, "ERREUR")
        Resume Next
    End Sub

    ''' <summary>
    ''' Reads a control panel's function checkboxes into a state array with slots 0 to 29 and passes
    ''' it to Multi_Fonction_DCC_B. Nothing happens while Charge is True. Each checkbox's Tag gives
    ''' its function number. An unlabelled box leaves its slot at 0, an unchecked box stores 1 and a
    ''' checked box stores 2. Setting Modif to this machine also makes the direct send loops restart
    ''' their pass here.
    ''' </summary>
    Public Sub Modif_Fonctions_Active(ByVal Index)
        Dim Fonction_Active(29) As Byte
        Dim Num_Machine As Integer

        If Charge = True Then
            Exit Sub
        End If
        ' Val gives 0 for an empty or non-numeric label, which ends the sub without recording a
        ' change.
        Num_Machine = Val(Feuilles_Commande(Index).Lbl_Num_Machine.Text)
        If Num_Machine = 0 Then
            Exit Sub
        End If
        Modif = Num_Machine
        ''On indique que cet objet a subi une modification (commande par l'operateur)
        If Feuilles_Commande(Index).Chk_FL.Text <> "" Then
            If Feuilles_Commande(Index).Chk_FL.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_FL.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_FL.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F1.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F1.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F1.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F1.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F2.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F2.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F2.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F2.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F3.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F3.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F3.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F3.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F4.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F4.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F4.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F4.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F5.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F5.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F5.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F5.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F6.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F6.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F6.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F6.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F7.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F7.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F7.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F7.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F8.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F8.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F8.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F8.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F9.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F9.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F9.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F9.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F10.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F10.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F10.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F10.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F11.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F11.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F11.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F11.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F12.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F12.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F12.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F12.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F13.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F13.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F13.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F13.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F14.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F14.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F14.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F14.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F15.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F15.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F15.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F15.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F16.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F16.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F16.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F16.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F17.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F17.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F17.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F17.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F18.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F18.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F18.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F18.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F19.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F19.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F19.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F19.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F20.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F20.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F20.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F20.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F21.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F21.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F21.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F21.Tag)) = 1
            End If
        End If
        If Feuilles_Commande(Index).Chk_F22.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F22.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F22.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F22.Tag)) = 1
            End If
        End If

        If Feuilles_Commande(Index).Chk_F23.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F23.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F23.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F23.Tag)) = 1
            End If
        End If

        If Feuilles_Commande(Index).Chk_F24.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F24.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F24.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F24.Tag)) = 1
            End If
        End If

        If Feuilles_Commande(Index).Chk_F25.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F25.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F25.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F25.Tag)) = 1
            End If
        End If

        If Feuilles_Commande(Index).Chk_F26.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F26.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F26.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F26.Tag)) = 1
            End If
        End If

        If Feuilles_Commande(Index).Chk_F27.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F27.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F27.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F27.Tag)) = 1
            End If
        End If

        If Feuilles_Commande(Index).Chk_F28.Text <> "" Then
            If Feuilles_Commande(Index).Chk_F28.Checked Then
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F28.Tag)) = 2
            Else
                Fonction_Active(Val(Feuilles_Commande(Index).Chk_F28.Tag)) = 1
            End If
        End If
        Multi_Fonction_DCC_B(Fonction_Active, Num_Machine)


    End Sub

    ''' <summary>
    ''' Turns the state array into new values for the five function groups and stores the changed
    ''' ones in Convoi. For each group with a labelled function, the on states go as bits into the
    ''' shared Oct array. Valeur_octet packs them, and the same base values Init_Convoi uses are
    ''' added. Ind records the last group whose value changed, as code 2 to 6; in S mode,
    ''' Emission_Trames_Sprog sends only that group's line. When nothing changed, Ind stays 0.
    ''' </summary>
    Public Sub Multi_Fonction_DCC_B(ByVal Fonction_Active() As Byte, ByVal Num_Machine As Integer)
        Dim Trouve As Byte
        Dim Ind As Integer
        Dim Sub1 As String
        Dim Lib1 As String
        ' Trouve here is a local Byte, separate from the Trouve that Cherche_Port_DCC writes.
        Cherche_Fonction_Active(Fonction_Active, 0, 4, Trouve)
        If Trouve > 0 Then
            ' FL goes to bit 4 and F1 to F4 to bits 0 to 3. Bits 5 to 7 are cleared because Oct
            ' may still hold bits from an earlier call. Example: FL and F2 on give 16 + 2 = 18,
            ' stored as 146.
            Oct(7) = 0
            Oct(6) = 0
            Oct(5) = 0
            If Fonction_Active(0) = 2 Then
                Oct(4) = 1
            Else
                Oct(4) = 0
            End If
            If Fonction_Active(1) = 2 Then
                Oct(0) = 1
            Else
                Oct(0) = 0
            End If
            If Fonction_Active(2) = 2 Then
                Oct(1) = 1
            Else
                Oct(1) = 0
            End If
            If Fonction_Active(3) = 2 Then
                Oct(2) = 1
            Else
                Oct(2) = 0
            End If
            If Fonction_Active(4) = 2 Then
                Oct(3) = 1
            Else
                Oct(3) = 0
            End If
            Dim Num_octet As Byte
            Valeur_octet(Num_octet)
            ' The stored value is replaced, and its old value traced, only when the packed result
            ' differs, so an unchanged group leaves Ind alone.
            If Convoi(Num_Machine).fonct_1 <> Num_octet + 128 Then
                If Active_Trace_Emission > 2 Then
                    Sub1 = "Procedure_Commande_DCC. Sub Multi_fonction_DCC_B:"
                    Lib1 = "Modification fonction machine " + Def_Machine(Num_Machine).nom + _
                            " FL à F4 = " + Convoi(Num_Machine).fonct_1.ToString
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Convoi(Num_Machine).fonct_1 = Num_octet + 128
                Ind = 2
            End If
        End If
        Cherche_Fonction_Active(Fonction_Active, 5, 8, Trouve)
        If Trouve > 0 Then
            ' Bits 4 to 7 are cleared so that only F5 to F8, in bits 0 to 3, count. Example: F5
            ' and F8 on give 1 + 8 = 9, stored as 185.
            Oct(7) = 0
            Oct(6) = 0
            Oct(5) = 0
            Oct(4) = 0
            If Fonction_Active(5) = 2 Then
                Oct(0) = 1
            Else
                Oct(0) = 0
            End If
            If Fonction_Active(6) = 2 Then
                Oct(1) = 1
            Else
                Oct(1) = 0
            End If
            If Fonction_Active(7) = 2 Then
                Oct(2) = 1
            Else
                Oct(2) = 0
            End If
            If Fonction_Active(8) = 2 Then
                Oct(3) = 1
            Else
                Oct(3) = 0
            End If
            ' Each group declares its own Num_octet inside its If block, and Valeur_octet starts
            ' it from 0 anyway.
            Dim Num_octet As Byte
            Valeur_octet(Num_octet)
            If Convoi(Num_Machine).fonct_2 <> Num_octet + 128 + 32 + 16 Then
                If Active_Trace_Emission > 2 Then
                    Sub1 = "Procedure_Commande_DCC. Sub Multi_fonction_DCC_B :"
                    Lib1 = "Modification fonction machine " + Def_Machine(Num_Machine).nom + _
                            "   F5 à F8 = " + Convoi(Num_Machine).fonct_2.ToString
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Convoi(Num_Machine).fonct_2 = Num_octet + 128 + 32 + 16
                Ind = 3
            End If
        End If
        Cherche_Fonction_Active(Fonction_Active, 9, 12, Trouve)
        If Trouve > 0 Then
            Oct(7) = 0
            Oct(6) = 0
            Oct(5) = 0
            Oct(4) = 0
            If Fonction_Active(9) = 2 Then
                Oct(0) = 1
            Else
                Oct(0) = 0
            End If
            If Fonction_Active(10) = 2 Then
                Oct(1) = 1
            Else
                Oct(1) = 0
            End If
            If Fonction_Active(11) = 2 Then
                Oct(2) = 1
            Else
                Oct(2) = 0
            End If
            If Fonction_Active(12) = 2 Then
                Oct(3) = 1
            Else
                Oct(3) = 0
            End If
            Dim Num_octet As Byte
            Valeur_octet(Num_octet)
            If Convoi(Num_Machine).fonct_3 <> Num_octet + 128 + 32 Then
                If Active_Trace_Emission > 2 Then
                    Sub1 = "Procedure_Commande_DCC. Sub Multi_fonction_DCC_B :"
                    Lib1 = "Modification fonction machine " + Def_Machine(Num_Machine).nom + _
                            "   F9 à F12 = " + Convoi(Num_Machine).fonct_3.ToString
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Convoi(Num_Machine).fonct_3 = Num_octet + 128 + 32
                Ind = 4
            End If
        End If
        Cherche_Fonction_Active(Fonction_Active, 13, 20, Trouve)
        If Trouve > 0 Then
            ' All eight bits are set from F13 to F20, so nothing needs clearing, and F13 is bit 0.
            ' Example: F13 and F20 on give 1 + 128 = 129, stored as 641, which Prepare_Trame sends
            ' as DE followed by 81.
            If Fonction_Active(13) = 2 Then
                Oct(0) = 1
            Else
                Oct(0) = 0
            End If
            If Fonction_Active(14) = 2 Then
                Oct(1) = 1
            Else
                Oct(1) = 0
            End If
            If Fonction_Active(15) = 2 Then
                Oct(2) = 1
            Else
                Oct(2) = 0
            End If
            If Fonction_Active(16) = 2 Then
                Oct(3) = 1
            Else
                Oct(3) = 0
            End If
            If Fonction_Active(17) = 2 Then
                Oct(4) = 1
            Else
                Oct(4) = 0
            End If
            If Fonction_Active(18) = 2 Then
                Oct(5) = 1
            Else
                Oct(5) = 0
            End If
            If Fonction_Active(19) = 2 Then
                Oct(6) = 1
            Else
                Oct(6) = 0
            End If
            If Fonction_Active(20) = 2 Then
                Oct(7) = 1
            Else
                Oct(7) = 0
            End If
            Dim Num_octet As Byte
            Valeur_octet(Num_octet)
            If Convoi(Num_Machine).fonct_4 <> Num_octet + 512 Then
                If Active_Trace_Emission > 2 Then
                    Sub1 = "Procedure_Commande_DCC. Sub Multi_fonction_DCC_B :"
                    Lib1 = "Modification fonction machine " + Def_Machine(Num_Machine).nom + _
                            "   F13 à F20 = " + Convoi(Num_Machine).fonct_4.ToString
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Convoi(Num_Machine).fonct_4 = Num_octet + 512
                Ind = 5
            End If
        End If
        Cherche_Fonction_Active(Fonction_Active, 21, 28, Trouve)
        If Trouve > 0 Then
            ' F21 is bit 0 and F28 is bit 7. The value plus 1024 goes out as DF followed by the
            ' bit byte.
            If Fonction_Active(21) = 2 Then
                Oct(0) = 1
            Else
                Oct(0) = 0
            End If
            If Fonction_Active(22) = 2 Then
                Oct(1) = 1
            Else
                Oct(1) = 0
            End If
            If Fonction_Active(23) = 2 Then
                Oct(2) = 1
            Else
                Oct(2) = 0
            End If
            If Fonction_Active(24) = 2 Then
                Oct(3) = 1
            Else
                Oct(3) = 0
            End If
            If Fonction_Active(25) = 2 Then
                Oct(4) = 1
            Else
                Oct(4) = 0
            End If
            If Fonction_Active(26) = 2 Then
                Oct(5) = 1
            Else
                Oct(5) = 0
            End If
            If Fonction_Active(27) = 2 Then
                Oct(6) = 1
            Else
                Oct(6) = 0
            End If
            If Fonction_Active(28) = 2 Then
                Oct(7) = 1
            Else
                Oct(7) = 0
            End If
            Dim Num_octet As Byte
            Valeur_octet(Num_octet)
            If Convoi(Num_Machine).fonct_5 <> Num_octet + 1024 Then
                If Active_Trace_Emission > 2 Then
                    Sub1 = "Procedure_Commande_DCC. Sub Multi_fonction_DCC_B :"
                    Lib1 = "Modification fonction machine " + Def_Machine(Num_Machine).nom + _
                            "   F21 à F28 = " + Convoi(Num_Machine).fonct_5.ToString
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Convoi(Num_Machine).fonct_5 = Num_octet + 1024
                Ind = 6
            End If
        End If
        ' Only S mode sends the change at once. For other port types, the change waits for the
        ' send loop, which Modif has pointed at this machine.
        If Type_Port = "S" Then
            'Mode = 1 (Emission de modificatio)
            Emission_Trames_Sprog(Num_Machine, Ind)
        End If
        If Active_Trace_Emission > 0 Then
            Sub1 = "Procedure_Commande_DCC. Sub Multi_fonction_DCC_B :"
            Lib1 = "Fin de Modification fonction machine " + Def_Machine(Num_Machine).nom
            Messages_Trace(1, Sub1, Lib1)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Packs a speed and a direction into the byte that Prepare_Emission_DCC sends, and stores it
    ''' in Convoi; nothing is written to the port here. Direction must be 0 or 1, because
    ''' Valeur_octet only counts bits equal to 1. Negative speeds are clamped to 0. Vitesse is
    ''' narrowed to a Byte by Traduction, so values above 255 raise an overflow error.
    ''' </summary>
    Public Sub Octet_Vitesse(ByVal Vitesse As Integer, ByVal Num_machine As Integer, ByVal Direction As Byte)
        'Calcul du 3eme octet de controle de la vitesse
        Dim Cr As Integer
        Dim C1 As Integer
        Dim Num_octet(8) As Byte
        Dim C As Integer
        Dim Sub1 As String
        Dim Lib1 As String
        If Active_Trace_Convoi = 1 Then
            Sub1 = "Procedures_Commande_DCC. Sub Octet_vitesse :"
            Lib1 = "Modification de la vitesse du convoi :" _
                    & Def_Machine(Num_machine).nom _
                    & ", Nouvelle vitesse =" _
                    & Str(Vitesse) & ", Direction =" & Str(Direction)
            Messages_Trace(1, Sub1, Lib1)
        End If

        ' cran picks the format. Below 128 it is a fixed bit 6, the direction in bit 5 and five
        ' speed bits; otherwise the direction is in bit 7 with seven speed bits.
        Cr = Def_Machine(Num_machine).cran
        ' Example with cran below 128: Vitesse 10 and Direction 1 set bits 6, 5, 3 and 1, giving
        ' 64 + 32 + 8 + 2 = 106. A Vitesse above 31 keeps only its low five bits, so 40 would send
        ' 8.
        If Cr < 128 Then
            If Vitesse > 0 Then
            Else
                Vitesse = 0
            End If
            ' 128 is capped at 127, the largest value seven bits can hold.
            If Vitesse = 128 Then
                Vitesse = 127
            End If
            Traduction(Vitesse)
            Num_octet(7) = 0
            Num_octet(6) = 1
            Num_octet(5) = Direction
            For C = 0 To 4
                Num_octet(C) = Oct(C)
            Next C
        Else
            ' Example with cran 128 or more: Vitesse 50 and Direction 1 give 128 + 50 = 178.
            ' Prepare_Emission_DCC later adds 256 for this machine.
            If Vitesse < 1 Then
                Vitesse = 0
            End If
            If Vitesse = 128 Then
                Vitesse = 127
            End If
            Traduction(Vitesse)
            ' Num_octet now refers to the same array as Oct, so setting bit 7 writes straight into
            ' Oct.
            Num_octet = Oct
            Num_octet(7) = Direction
        End If
        Oct = Num_octet
        ' C1 is an Integer passed to a ByRef Byte parameter, so the packed value is copied back
        ' into C1 after the call.
        Valeur_octet(C1)
        If Active_Trace_Emission > 0 Then
            Sub1 = "Procedures_Commande_DCC. Sub Octet_vitesse :"
            Lib1 = "Modification vitesse du convoi " + Def_Machine(Num_machine).nom + ", Vitesse = " + CStr(C1)
            Messages_Trace(1, Sub1, Lib1)
        End If
        Convoi(Num_machine).Vitesse = C1
        Exit Sub
    End Sub

    ''' <summary>
    ''' Closes the port if it is open, then reopens it as COM plus Num_Port at 9600 baud, 8 data
    ''' bits, no parity and one stop bit. It then sends "-" to cut track power and waits for the
    ''' output buffer to empty. Every open therefore leaves the track unpowered until
    ''' Demarre_Emission_Trame sends "+". A port that cannot be opened raises an error for the
    ''' caller's handler.
    ''' </summary>
    Public Sub Ouvrir_Port_DCC(ByVal Num_Port As Byte)
        '  Cette procédure se charge ouvre ou ferme le port de communication
        Dim Sub1 As String
        Dim Lib1 As String
        If Frm_Commande_DCC.MScomm1.IsOpen Then
            Frm_Commande_DCC.MScomm1.Close()
        End If
        If Active_Trace_Emission > 0 Then
            Sub1 = "Procedures_Commande_DCC. Sub Ouvrir_Port_DCC :"
            Lib1 = "Ouverture du Port DCC avec interface SPROG"
            Messages_Trace(1, Sub1, Lib1)
        End If

        With Frm_Commande_DCC.MScomm1
            ' Str puts a leading space before a positive number, which LTrim removes: 3 gives
            ' "COM3".
            .PortName = "COM" & LTrim(Str(Num_Port))
            .BaudRate = 9600
            .DataBits = 8
            .Parity = IO.Ports.Parity.None
            .StopBits = IO.Ports.StopBits.One
            .Open()
        End With
        Do Until Frm_Commande_DCC.MScomm1.IsOpen
            My.Application.DoEvents()
        Loop

        Frm_Commande_DCC.MScomm1.Write("-" + Chr(13))

        ' Waiting until BytesToWrite is 0 ensures that the power cut has left the output buffer
        ' before the caller sends anything else.
        While Frm_Commande_DCC.MScomm1.BytesToWrite > 0
            My.Application.DoEvents()
        End While
        If Active_Trace_Emission > 3 Then
            Sub1 = "Procedures_Commande_DCC. Sub Ouvrir_Port_DCC :"
            Lib1 = "Envoi de la commande Coupure de l'alimentation '-'"
            Messages_Trace(1, Sub1, Lib1)
        End If

    End Sub

    ''' <summary>
    ''' Splits a full file name at its last backslash or slash. Chemin gets everything up to and
    ''' including it; fich gets the rest without its last four characters (a dot and a three-letter
    ''' extension). Example: "C:\Trains\Def_Machines.CFG" gives "C:\Trains\" and "Def_Machines".
    ''' With neither separator, both outputs keep the values passed in. A folder path without a
    ''' trailing separator loses its last folder, which is read as the file name. Fewer than four
    ''' characters after the separator makes Left$ raise an error.
    ''' </summary>
    Public Sub Extraction(ByVal Nom_Fichier As String, ByRef Chemin As String,
                        ByRef fich As String)

        '-------------------------------------------
        ' EXTRACTION DU NOM DU FICHIER ET DE SON CHEMIN
        '-------------------------------------------
        Dim Li As String = ""
        Dim N As Integer
        ' An empty name leaves Chemin and fich as they were passed in.
        If Nom_Fichier = "" Then
            Exit Sub
        End If
        Dim Lg As Integer
        Lg = Len(Nom_Fichier)
        ' Scanning from the end finds the last separator, so only the final part is taken as the
        ' file name.
        For N = Lg To 1 Step -1
            If Mid$(Nom_Fichier, N, 1) = "\" Or Mid$(Nom_Fichier, N, 1) = "/" Then
                Li = Mid$(Nom_Fichier, N + 1)
                Exit For
            End If
        Next N
        ' A name ending in a separator also gives an empty remainder, so a folder path with a
        ' trailing backslash changes neither output.
        If Len(Li) > 0 Then
            fich = Left$(Li, Len(Li) - 4)
            ' N is the separator's position, so the path keeps its trailing separator.
            Chemin = Left$(Nom_Fichier, N)
        End If
    End Sub

    ''' <summary>
    ''' Opens file 2, where Messages_Trace(2, ...) writes, as a new file named "Erreurs du" plus the
    ''' current date and time with a .LOG extension. The file is placed in F_Erreur's folder, and
    ''' its full name is written back into F_Erreur. The time part uses unpadded hours and seconds,
    ''' so 14:05:07 gives 14-05-7. When Extraction yields no folder, the file goes to the current
    ''' directory. A failure shows a message box and returns with file 2 not open.
    ''' </summary>
    Public Sub Ouverture_Fichier_Erreurs(ByRef F_Erreur As String)
        '  Cette procédure se charge d'ouvrir les fichiers d'erreurs
        Dim Date_et_Heure As Date
        Dim Chaine_date As String
        Dim Chemin_fich As String
        Dim Li As String
        Dim Nom_fich As String
        Dim Msg As String
        Dim Titre As String
        Dim Msg_Style As Byte
        Date_et_Heure = Date.Now
        On Error GoTo ERR_Ouvre_Erreur
        Chaine_date = Date_et_Heure.ToString("dd MMM yyyy_H-mm-s")
        Li = "Erreurs du " & Chaine_date & ".LOG"
        Chemin_fich = ""
        Nom_fich = ""
        ' Only the folder from Extraction is used; the file name part is discarded.
        Extraction(F_Erreur, Chemin_fich, Nom_fich)
        F_Erreur = Chemin_fich & Li
        FileOpen(2, F_Erreur, OpenMode.Output)
        Exit Sub

ERR_Ouvre_Erreur:
        Msg_Style = vbInformation
        Msg = Err.Description & "  dans Procédures_Commande_Circuit Sub Ouverture_Fichier_Erreurs"
        Titre = "ERREUR  " & CStr(Err.Number)
        MsgBox(Msg, Msg_Style, Titre)
    End Sub

    ''' <summary>
    ''' Uses the same naming as Ouverture_Fichier_Erreurs, but with "Traces du" and a .TXT
    ''' extension, and opens the file as file 1 for Messages_Trace(1, ...). There is no error
    ''' handler here, so a failed open raises the error to the caller.
    ''' </summary>
    Public Sub Ouverture_Fichier_Trace(ByRef F_Trace As String)
        '  Cette procédure se charge d'ouvrir les fichiers des traces
        Dim Date_et_Heure As Date
        Dim Chaine_date As String
        Dim Li As String
        Dim Chemin_Fich As String
        Dim Nom_fich As String

        Date_et_Heure = Date.Now
        Chaine_date = Date_et_Heure.ToString("dd MMM yyyy_H-mm-s")
        Li = "Traces du " & Chaine_date & ".TXT"
        Nom_fich = ""
        Chemin_Fich = ""
        Extraction(F_Trace, Chemin_Fich, Nom_fich)
        F_Trace = Chemin_Fich & Li
        FileOpen(1, F_Trace, OpenMode.Output)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the command lines for machine Num. Pre_emission_Sprog is cleared to indices 0 to 10
    ''' and Nb restarts at 0. Prepare_Trame then adds the speed lines and one line for each nonzero
    ''' function group, advancing Nb each time. A machine with address 0 gets no lines, and Nb stays
    ''' 0. Pre_emission is then resized to indices 0 to Nb, keeping its contents.
    ''' </summary>
    Public Sub Prepare_Emission_DCC(ByVal Num As Integer, ByRef Nb As Integer)
        Dim Vit As Integer
        Dim Inc_Base As Integer
        Dim Num_Canal As Integer
        Dim Fonc_octet As Integer
        Dim Num_Octet_Vitesse As Integer
        Dim Adr As Integer
        Dim Message1 As String
        Dim Sub1 As String
        Dim Lib1 As String

        ' ReDim without Preserve clears every line, so no line from the previous machine survives.
        ReDim Pre_emission_Sprog(10)
        If Active_Trace_Emission > 1 Then
            Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
            Lib1 = "Début Préparation pour la machine " & Def_Machine(Num).nom _
                & " Adresse " & Convoi(Num).Adresse
            Messages_Trace(1, Sub1, Lib1)
        End If

        Nb = 0
        Inc_Base = 0
        Num_Octet_Vitesse = 0
        Num_Canal = 500 + Num_Octet_Vitesse * 14 + Inc_Base * 14 'Ajustement du canal
        Adr = Convoi(Num).Adresse
        If Adr > 0 Then
            ' Adding 256 puts the speed in the range 256 to 511, which Prepare_Trame sends as a
            ' two-byte form led by 3F; lower values go out as a single byte. Example: a stored
            ' speed of 178 becomes 434, sent as 3F followed by B2.
            If Def_Machine(Num).cran > 28 Then
                Vit = Convoi(Num).Vitesse + 256
            Else
                Vit = Convoi(Num).Vitesse
            End If
            If Active_Trace_Emission > 2 Then
                ' The trace shows the speed byte without the added 256.
                If Vit > 255 Then
                    Message1 = (Vit - 256).ToString
                Else
                    Message1 = Vit.ToString
                End If
                Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
                Lib1 = " Adresse = " & Str(Adr) & " Vitesse = " & Message1
                Messages_Trace(1, Sub1, Lib1)
            End If
            Prepare_Trame(Adr, Vit, Nb)

            ' Each nonzero group adds exactly one line, because its first instruction byte has bit
            ' 7 set. The trace masks the value down to the group's function bits.
            Fonc_octet = Convoi(Num).fonct_1
            If Fonc_octet > 0 Then
                If Active_Trace_Emission > 2 Then
                    Message1 = " Fonctions FL à F4 = " & (Fonc_octet And 31).ToString
                    Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
                    Lib1 = "Adresse = " & Str(Adr) & Message1
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Prepare_Trame(Adr, Fonc_octet, Nb)
            End If
            Fonc_octet = Convoi(Num).fonct_2
            If Fonc_octet > 0 Then
                If Active_Trace_Emission > 2 Then
                    Message1 = " Fonctions F5 à F8 = " & (Fonc_octet And 15).ToString
                    Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
                    Lib1 = "Adresse = " & Str(Adr) & Message1
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Prepare_Trame(Adr, Fonc_octet, Nb)
            End If

            Fonc_octet = Convoi(Num).fonct_3
            If Fonc_octet > 0 Then
                If Active_Trace_Emission > 2 Then
                    Message1 = " Fonctions F9 à F12 = " & (Fonc_octet And 15).ToString
                    Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
                    Lib1 = "Adresse = " & Str(Adr) & Message1
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Prepare_Trame(Adr, Fonc_octet, Nb)
            End If

            Fonc_octet = Convoi(Num).fonct_4
            If Fonc_octet > 0 Then
                If Active_Trace_Emission > 2 Then
                    Message1 = " Fonctions F13 à F20 = " & (Fonc_octet And 255).ToString
                    Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
                    Lib1 = "Adresse = " & Str(Adr) & Message1
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Prepare_Trame(Adr, Fonc_octet, Nb)
            End If

            Fonc_octet = Convoi(Num).fonct_5
            If Fonc_octet > 0 Then
                If Active_Trace_Emission > 2 Then
                    Message1 = " Fonctions F21 à F28 = " & (Fonc_octet And 255).ToString
                    Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
                    Lib1 = "Adresse = " & Str(Adr) & Message1
                    Messages_Trace(1, Sub1, Lib1)
                End If
                Prepare_Trame(Adr, Fonc_octet, Nb)
            End If

        End If

        ReDim Preserve Pre_emission(Nb)
        If Active_Trace_Emission > 1 Then
            Sub1 = "Procédures_Commande_DCC. Sub Prepare_Emission_DCC :"
            Lib1 = "Fin Préparation pour la machine " & Def_Machine(Num).nom _
                & " Adresse " & Convoi(Num).Adresse
            Messages_Trace(1, Sub1, Lib1)
        End If
    End Sub
    ''' <summary>
    ''' Builds one DCC packet for Adresse and Instruction, appends an XOR checksum and queues the
    ''' packet's text form in Pre_emission_Sprog, advancing N_o and copying it to
    ''' Nb_Commandes_SPROG. Addresses above 127 take two bytes, with the top two bits of the first
    ''' byte set. An instruction takes one byte up to 255; above that, it takes 3F, DE or DF (from
    ''' 256, 512 and 1024 upward) followed by the low byte. O holds at most five bytes: two address
    ''' bytes, two instruction bytes and the checksum.
    ''' </summary>
    Public Sub Prepare_Trame(ByVal Adresse As Integer, ByVal Instruction As Integer, ByRef N_o As Integer)
        Dim Cknum As Byte
        Dim Message As String
        Dim I As Byte
        Dim C As Byte
        Dim O(5) As Byte
        Dim Indice As Integer
        ' Example: address 1000 is 3E8, giving C3 followed by E8.
        If Adresse > &H7F Then
            I = 1
            O(I) = ((Adresse \ 256) + &HC0)
            I = I + 1
            O(I) = (Adresse And &HFF)
        Else
            I = 1
            O(I) = Adresse
        End If
        If Instruction > &H3FF Then
            I = I + 1
            O(I) = &HDF
            I = I + 1
            O(I) = (Instruction And &HFF)
        ElseIf Instruction > &H1FF Then
            I = I + 1
            O(I) = &HDE
            I = I + 1
            O(I) = Instruction - &H200
        ElseIf Instruction > &HFF Then
            I = I + 1
            O(I) = &H3F
            I = I + 1
            O(I) = Instruction - &H100
        Else
            I = I + 1
            O(I) = Instruction
        End If
        ' Cknum starts at 0, so the checksum is the XOR of all address and instruction bytes.
        ' Example: address 3 with instruction 90 gives 3 XOR 90 = 93.
        For C = 1 To I
            Cknum = O(C) Xor Cknum
        Next
        I = I + 1
        O(I) = Cknum
        ' Indice is the number of address bytes, recovered from the first byte: both top bits set
        ' means a long address.
        If (O(1) And &HC0) = &HC0 Then
            Indice = 2
        Else
            Indice = 1
        End If
        ' When the first instruction byte has bit 7 set, as every function group value from
        ' Init_Convoi or Multi_Fonction_DCC_B does, the packet goes out as one line. That line is
        ' "O" followed by each byte in unpadded hex, for example "O 3 90 93". Speed values from
        ' Init_Convoi and Octet_Vitesse have bit 7 clear and take the four-line form below.
        If (O(1 + Indice) And &H80) = &H80 Then
            'Trame donnant directement la vitesse et la direction
            Message = "O"
            For C = 1 To I
                Message = Message + " " + Hex(O(C))
            Next
            N_o = N_o + 1
            Pre_emission_Sprog(N_o) = Message
        Else
            'Trame donnant l'état d'une fonction
            If Indice = 1 Then
                If (O(2) And &H40) = 0 Then
                    Message = "M h0800"
                Else
                    Message = "M h0400"
                End If
            Else
                If (O(3) And &H40) = 0 Then
                    Message = "M h1800"
                Else
                    Message = "M h1400"
                End If
            End If
            N_o = N_o + 1
            Pre_emission_Sprog(N_o) = Message
            ' The address line uses the decimal address, for example "A 1000" for a long address.
            Message = "A " + Adresse.ToString
            N_o = N_o + 1
            Pre_emission_Sprog(N_o) = Message
            If (O(1 + Indice) And &H40) = &H40 Then
                'Les 5 bits de 4 à 0 donnent l'état de la fonction pour 
                'F and L
                If (O(1 + Indice) And &H20) = &H20 Then
                    Message = ">"
                Else
                    Message = "<"
                End If
                ' Str adds a leading space to the number, so the line reads "> 5" rather than
                ' ">5".
                Message = Message + Str(O(1 + Indice) And &H1F)
            Else
                'Les 7 bits de 6 à 0 donnent l'état de la fonction pour F5 à F8
                If (O(2 + Indice) And &H80) = &H80 Then
                    Message = ">"
                Else
                    Message = "<"
                End If
                Message = Message + Str(O(2 + Indice) And &H7F)
            End If
            N_o = N_o + 1
            Pre_emission_Sprog(N_o) = Message
            Message = "+"
            N_o = N_o + 1
            Pre_emission_Sprog(N_o) = Message
        End If
        Nb_Commandes_SPROG = N_o
    End Sub
    ''' <summary>
    ''' Shutdown order: Fin_emission_trames needs the port still open to send the power cut, and the
    ''' port is closed next. Sauve_Ini then asks to save the settings when Enreg is 1, and
    ''' Sauve_Machine rewrites the machine file.
    ''' </summary>
    Public Sub Quitte_Sauve()
        Fin_emission_trames()
        Frm_Commande_DCC.MScomm1.Close()
        Sauve_Ini()
        Sauve_Machine(Fichier_Cfg)
    End Sub
    ''' <summary>
    ''' Loads every machine record from file 5 into Def_Machine, starting at index 1, and counts
    ''' them in Nb_Machine. Each record begins with five lines: address, photo path, cran, name and
    ''' Num_control. A Num_control of 100 is followed by nine lines of one name each, for FL to F8.
    ''' Any other value is followed by seven comma-separated lines: five names for FL to F4, then
    ''' four names per line up to F28. Each name goes to Num_Function with its index.
    ''' </summary>
    Public Sub Charge_Machine(ByVal Fichier As String)
        On Error GoTo charge_Def_Machine_err
        Dim Fois As Integer
        Dim Nb_entree As Integer
        Dim Mess As String
        Dim Sub1 As String
        Dim Lib1 As String
        Dim Titre1 As String
        Dim Msg_Style1 As Integer
        Dim Retour() As String

        Fois = 0
        Nb_entree = 10
        ' If the file is not found, the handler swaps in Fichier_Cfg once and retries this open. A
        ' second failure, or an empty Fichier_Cfg, returns without reading anything.
        FileOpen(5, Fichier, OpenMode.Input)
        Nb_Machine = 0
        ' Def_Machine starts with indices 0 to 10 and grows by ten, keeping earlier entries,
        ' whenever the count reaches the upper bound. Example: the tenth record resizes it to 0 to
        ' 20.
        ReDim Def_Machine(Nb_entree)
        While Not EOF(5)
            Nb_Machine = Nb_Machine + 1
            Def_Machine(Nb_Machine).Adresse = LineInput(5)
            Def_Machine(Nb_Machine).Chemin_Photo = LineInput(5)
            Def_Machine(Nb_Machine).cran = LineInput(5)
            Def_Machine(Nb_Machine).nom = LineInput(5)
            Def_Machine(Nb_Machine).Num_control = LineInput(5)
            If Def_Machine(Nb_Machine).Num_control = 100 Then
                Def_Machine(Nb_Machine).Num_Fonction(0, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(1, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(2, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(3, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(4, LineInput(5))
                'Fonctions F5 à F8
                Def_Machine(Nb_Machine).Num_Fonction(5, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(6, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(7, LineInput(5))
                Def_Machine(Nb_Machine).Num_Fonction(8, LineInput(5))
                Def_Machine(Nb_Machine).Nb_Fonc = 8
            Else
                Mess = LineInput(5)
                ' A line with fewer commas than expected makes the Retour index fail. The general
                ' handler then reports the error and closes the file, keeping the records read so
                ' far, including the partly filled one counted in Nb_Machine.
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(0, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(1, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(2, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(3, Retour(3))
                Def_Machine(Nb_Machine).Num_Fonction(4, Retour(4))
                'Fonctions F5 à f8
                Mess = LineInput(5)
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(5, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(6, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(7, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(8, Retour(3))
                'Fonctions F9 à F12
                Mess = LineInput(5)
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(9, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(10, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(11, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(12, Retour(3))
                'Fonctions F13 à F20
                Mess = LineInput(5)
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(13, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(14, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(15, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(16, Retour(3))
                Mess = LineInput(5)
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(17, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(18, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(19, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(20, Retour(3))
                'Fonctions F21 à F28
                Mess = LineInput(5)
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(21, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(22, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(23, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(24, Retour(3))
                Mess = LineInput(5)
                Retour = Split(Mess, ",")
                Def_Machine(Nb_Machine).Num_Fonction(25, Retour(0))
                Def_Machine(Nb_Machine).Num_Fonction(26, Retour(1))
                Def_Machine(Nb_Machine).Num_Fonction(27, Retour(2))
                Def_Machine(Nb_Machine).Num_Fonction(28, Retour(3))
                Def_Machine(Nb_Machine).Nb_Fonc = 28
            End If
            If Nb_Machine = Nb_entree Then
                'redimentionner le tableau
                Nb_entree = Nb_entree + 10
                ReDim Preserve Def_Machine(Nb_entree)
            End If
        End While
        FileClose(5)
        Exit Sub

charge_Def_Machine_err:
        Sub1 = "Procédures_Commande_DCC. " _
        & "Sub Charge_Machine :"
        Lib1 = Err.Description & "  " _
        & Err.Number
        Messages_Trace(2, Sub1, Lib1)
        Select Case Err.Number
            Case 53
                If Fois = 1 Then
                    Exit Sub
                End If
                Msg_Style1 = vbExclamation
                Lib1 = "Le fichier de configuration des machines est introuvable, sélectionnez le répertoire du fichier Def_Machines.cfg"
                MsgBox(Lib1, Msg_Style1, "Initialisation")
                Lib1 = "Fichier de configuration des machines est introuvable. " _
                    & Err.Description & " " & Err.Number
                Messages_Trace(2, Sub1, Lib1)
                Fichier = Fichier_Cfg
                Fois = 1
                If Fichier_Cfg = "" Then
                    Msg_Style1 = vbCritical
                    Lib1 = "Aucun fichier sélectionné, fonctionnement impossible"
                    Titre1 = "Erreur de sélection de fichier"
                    MsgBox(Lib1, Msg_Style1, Titre1)
                    Lib1 = "Erreur de sélection de fichier" & _
                        Err.Description & " " & Err.Number
                    Messages_Trace(2, Sub1, Lib1)
                    Exit Sub
                End If

                Resume
            ' Error 75 shows a message and returns at once. Any other number falls through to the
            ' message box, the log entry and closing the file.
            Case 75
                Msg_Style1 = vbCritical
                Lib1 = "Aucun fichier sélectionné, fonctionnement impossible"
                Titre1 = "Erreur de sélection de fichier."
                MsgBox(Lib1, Msg_Style1, Titre1)
                Lib1 = Titre1 & _
                      Err.Description & " " & Err.Number
                Messages_Trace(2, Sub1, Lib1)
                Exit Sub
        End Select
        Msg_Style1 = vbInformation
        Titre1 = "ERREUR  " & CStr(Err.Number)
        MsgBox(Lib1, Msg_Style1, Titre1)

        Lib1 = "ERREUR " & Err.Description & " " _
            & Err.Number
        Messages_Trace(2, Sub1, Lib1)
        FileClose(5)
    End Sub
    ''' <summary>
    ''' Rewrites Commande_Machine_DCC.ini in the startup folder, but only when Enreg is 1 and the
    ''' user agrees. The layout is the one Main reads back, and the port line is Str(Num_Port)
    ''' followed by Type_Port, for example " 3S". File 3 is closed first because Main leaves it open
    ''' after reading.
    ''' </summary>
    Public Sub Sauve_Ini()
        Dim Msg_Style1 As Byte
        Dim Titre1 As String
        Dim Lib1 As String
        Dim Reponse1 As Byte
        If Enreg = 1 Then
            Msg_Style1 = vbYesNo + vbQuestion
            Titre1 = "ENREGISTREMENT DU FICHIER DE CONFIGRATION"
            Lib1 = "La configuration a été modifiée voulez vous la remplacer"
            Reponse1 = MsgBox(Lib1, Msg_Style1, Titre1)
            If Reponse1 = vbYes Then
                FileClose(3)
                FileOpen(3, Rep_Demarrage & "\Commande_Machine_DCC.ini", OpenMode.Output)
                PrintLine(3, "Répertoire des fichiers de config machine")
                PrintLine(3, Fichier_Cfg)
                PrintLine(3, " ")
                PrintLine(3, "Répertoire des fichiers traces")
                PrintLine(3, Fichier_Traces)
                PrintLine(3, " ")
                PrintLine(3, "Répertoire du programme de configuration des décodeurs")
                PrintLine(3, Programme_Config)
                PrintLine(3, " ")
                PrintLine(3, "Port de commande machine")
                PrintLine(3, Str(Num_Port) & Type_Port)
                PrintLine(3, " ")
                FileClose(3)
            Else
                Exit Sub
            End If
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes every named machine back to Fichier_cfg, replacing the file; entries with an empty
    ''' name are skipped. Num_control is written as 200 so that Charge_Machine reads the
    ''' comma-separated function lines. With no machines loaded, an existing non-empty file is
    ''' emptied only if the user agrees, and a file that is not found makes the input open fail and
    ''' the error is reported. The parameter hides the shared Fichier_Cfg inside this sub.
    ''' </summary>
    Public Sub Sauve_Machine(ByVal Fichier_cfg As String)

        On Error GoTo Sauve_Machine_err
        Dim I As Integer
        Dim Message As String
        Dim Msg_Style1 As Byte
        Dim Lib1 As String
        Dim Lib2 As String
        Dim Titre1 As String
        Dim Reponse1 As Byte

        If Nb_Machine > 0 Then
            ' Opening for output empties the file before any record is written, so an error
            ' partway through leaves only the records already written.
            FileOpen(5, Fichier_cfg, OpenMode.Output)
            For I = 1 To Nb_Machine
                If Def_Machine(I).nom <> "" Then
                    PrintLine(5, Def_Machine(I).Adresse)
                    PrintLine(5, (Def_Machine(I).Chemin_Photo))
                    PrintLine(5, Def_Machine(I).cran)
                    PrintLine(5, (Def_Machine(I).nom))
                    PrintLine(5, "200")
                    ' Names must not contain commas, because Charge_Machine splits these lines on
                    ' commas.
                    Message = (Def_Machine(I).Fonc(0)) & _
                                "," & (Def_Machine(I).Fonc(1)) & _
                                "," & (Def_Machine(I).Fonc(2)) & _
                                "," & (Def_Machine(I).Fonc(3)) & _
                                "," & (Def_Machine(I).Fonc(4))
                    PrintLine(5, Message)
                    Message = (Def_Machine(I).Fonc(5)) & _
                                "," & (Def_Machine(I).Fonc(6)) & _
                            "," & (Def_Machine(I).Fonc(7)) & _
                            "," & (Def_Machine(I).Fonc(8))
                    PrintLine(5, Message)
                    Message = (Def_Machine(I).Fonc(9)) & _
                                "," & (Def_Machine(I).Fonc(10)) & _
                              "," & (Def_Machine(I).Fonc(11)) & _
                            "," & (Def_Machine(I).Fonc(12))
                    PrintLine(5, Message)
                    Message = (Def_Machine(I).Fonc(13)) & _
                                "," & (Def_Machine(I).Fonc(14)) & _
                              "," & (Def_Machine(I).Fonc(15)) & _
                            "," & (Def_Machine(I).Fonc(16))
                    PrintLine(5, Message)
                    Message = (Def_Machine(I).Fonc(17)) & _
                                "," & (Def_Machine(I).Fonc(18)) & _
                              "," & (Def_Machine(I).Fonc(19)) & _
                            "," & (Def_Machine(I).Fonc(20))
                    PrintLine(5, Message)
                    Message = (Def_Machine(I).Fonc(21)) & _
                                "," & (Def_Machine(I).Fonc(22)) & _
                              "," & (Def_Machine(I).Fonc(23)) & _
                            "," & (Def_Machine(I).Fonc(24))
                    PrintLine(5, Message)
                    Message = (Def_Machine(I).Fonc(25)) & _
                                "," & (Def_Machine(I).Fonc(26)) & _
                              "," & (Def_Machine(I).Fonc(27)) & _
                            "," & (Def_Machine(I).Fonc(28))
                    PrintLine(5, Message)
                End If
            Next
            FileClose(5)
        Else
            ' With no machines, the file is opened only to check its length. Opening it for output
            ' and closing it at once leaves it empty.
            FileOpen(5, Fichier_cfg, OpenMode.Input)
            If LOF(5) > 0 Then
                FileClose(5)
                Msg_Style1 = vbYesNo + vbQuestion
                Lib1 = "Un fichier Def_Machines.cfg existe déjà voulez vous le remplacer"
                Titre1 = "ENREGISTREMENT DU FICHIER Def_Machines"
                Reponse1 = MsgBox(Lib1, Msg_Style1, Titre1)
                If Reponse1 = vbYes Then
                    FileOpen(5, Fichier_cfg, OpenMode.Output)
                    FileClose(5)
                    Exit Sub
                End If
            End If
            FileClose(5)
        End If
        Exit Sub

Sauve_Machine_err:
        Msg_Style1 = vbInformation
        Lib1 = Err.Description & "  dans Procédures_Commande_Circuit Sub Sauve_machine"
        Titre1 = "ERREUR  " & CStr(Err.Number)
        MsgBox(Lib1, Msg_Style1, Titre1)
        Lib1 = "Commande_DCC_et_Circuit Sub save_machine : "
        Lib2 = Err.Description & CStr(Err.Number)
        Messages_Trace(2, Lib1, Lib2)
        FileClose(5)
    End Sub
    ''' <summary>
    ''' Spreads N into the shared Oct array, with Oct(0) as the lowest bit, after ReDim resets it to
    ''' nine zeros (indices 0 to 8). Each step subtracts a power of two, largest first. Example: 178
    ''' sets bits 7, 5, 4 and 1, since 178 = 128 + 32 + 16 + 2.
    ''' </summary>
    Public Sub Traduction(ByVal N As Byte)
        ReDim Oct(8)
        If N > &H7F Then
            Oct(7) = 1
            N = N - &H80
        End If
        If N > &H3F Then
            Oct(6) = 1
            N = N - &H40
        End If
        If N > &H1F Then
            Oct(5) = 1
            N = N - &H20
        End If
        If N > &HF Then
            Oct(4) = 1
            N = N - &H10
        End If
        If N > &H7 Then
            Oct(3) = 1
            N = N - &H8
        End If
        If N > &H3 Then
            Oct(2) = 1
            N = N - &H4
        End If
        If N > &H1 Then
            Oct(1) = 1
            N = N - &H2
        End If
        If N > &H0 Then
            Oct(0) = 1
        End If
    End Sub
    ''' <summary>
    ''' Packs Oct(0) to Oct(7) back into a byte, counting only entries equal to 1; Oct(8) is
    ''' ignored. For values 0 to 255 it reverses Traduction, so 178 comes back as 178.
    ''' </summary>
    Public Sub Valeur_octet(ByRef Num As Byte)
        Dim I As Byte
        Num = 0
        For I = 0 To 7
            If Oct(I) = 1 Then
                Num = Num + 2 ^ I
            End If
        Next
    End Sub
End Module
