' Test helpers: one thread that owns every form of the program (its default instances are kept
' per thread), the start folder that tests/run prepares beside the SPROG stand-in, the stand-in's
' log, and the closing of the message boxes that a path opens.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Outils
    Private ReadOnly Travaux As New Collections.Concurrent.BlockingCollection(Of Action)
    Private Fil As Threading.Thread
    Public ReadOnly Dossier As String = Path.GetDirectoryName(Environment.GetEnvironmentVariable("SPROG_LOG"))

    ''' <summary>The main window as the program's own code sees it, on the forms' thread.</summary>
    Public ReadOnly Property Frm_Commande_DCC As Frm_Commande_DCC
        Get
            Return WindowsApplication1.My.MyProject.Forms.Frm_Commande_DCC
        End Get
    End Property

    ''' <summary>Runs Travail on the forms' thread and rethrows what it threw.</summary>
    Public Sub Sur_IHM(ByVal Travail As Action)
        If Fil Is Nothing Then
            Fil = New Threading.Thread(Sub()
                                           For Each T As Action In Travaux.GetConsumingEnumerable()
                                               T()
                                           Next
                                       End Sub)
            Fil.IsBackground = True
            Fil.SetApartmentState(Threading.ApartmentState.STA)
            Fil.Start()
        End If
        Dim Erreur As Exception = Nothing
        Dim Fin As New Threading.ManualResetEventSlim
        Travaux.Add(Sub()
                        Try
                            Travail()
                        Catch E As Exception
                            Erreur = E
                        End Try
                        Fin.Set()
                    End Sub)
        Fin.Wait()
        If Erreur IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Erreur).Throw()
    End Sub

    ''' <summary>
    ''' Runs Travail on the forms' thread, closing each message box or file dialog it opens (or
    ''' clicking its button Bouton where it has one), and returns their titles in order.
    ''' </summary>
    Public Function Avec_Boites(ByVal Travail As Action, Optional ByVal Bouton As String = "") As List(Of String)
        Dim Titres As New List(Of String)
        Sur_IHM(Sub()
                    Dim Minuterie As New Timer With {.Interval = 100}
                    AddHandler Minuterie.Tick, Sub()
                                                   For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                       If F.GetType().Name = "MessageBoxForm" Or F.GetType().Name = "DialogForm" Then
                                                           Titres.Add(F.Text)
                                                           Dim Choix As Button = F.Controls.OfType(Of Button).FirstOrDefault(Function(B) B.Text = Bouton)
                                                           If Choix Is Nothing Then F.Close() Else Choix.PerformClick()
                                                       End If
                                                   Next
                                               End Sub
                    Minuterie.Start()
                    Try
                        Travail()
                    Finally
                        Minuterie.Dispose()
                    End Try
                End Sub)
        Return Titres
    End Function

    ''' <summary>What the SPROG stand-in has printed so far.</summary>
    Public Function Journal_Sprog() As String
        Using Lecteur As New StreamReader(New FileStream(Environment.GetEnvironmentVariable("SPROG_LOG"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return Lecteur.ReadToEnd()
        End Using
    End Function

    ''' <summary>Waits up to two seconds for the stand-in to print Ligne after position Depuis.</summary>
    Public Function Sprog_Affiche(ByVal Depuis As Integer, ByVal Ligne As String) As Boolean
        For Essai As Integer = 1 To 20
            If Journal_Sprog().IndexOf(Ligne, Depuis) >= 0 Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    Public Const Machines_Virgule As String =
        "3" & vbLf & "" & vbLf & "28" & vbLf & "BB 9200" & vbLf & "200" & vbLf &
        "Phares,Klaxon,,," & vbLf & "Fumée,,," & vbLf & ",,," & vbLf & ",,," & vbLf & ",,," & vbLf & ",,," & vbLf & ",,," & vbLf &
        "1000" & vbLf & "" & vbLf & "128" & vbLf & "CC 72000" & vbLf & "200" & vbLf &
        ",,,," & vbLf & ",,," & vbLf & "Cloche,,," & vbLf & "F13,,," & vbLf & ",,," & vbLf & ",,," & vbLf & ",,,F28" & vbLf
    Public Const Machine_Neuf_Lignes As String =
        "5" & vbLf & "" & vbLf & "14" & vbLf & "030 T" & vbLf & "100" & vbLf &
        "Feux" & vbLf & "" & vbLf & "" & vbLf & "" & vbLf & "" & vbLf & "" & vbLf & "" & vbLf & "" & vbLf & "Sifflet" & vbLf

    ''' <summary>
    ''' Writes the start folder's ini (with or without the decoder programme block) and machines
    ''' file, then runs the program's start-up routine, and returns the titles of the boxes it
    ''' opened.
    ''' </summary>
    Public Function Demarre(Optional ByVal Ligne_Port As String = " 4S", Optional ByVal Bloc_Programme As Boolean = True) As List(Of String)
        Sur_IHM(Sub()
                    If Frm_Commande_DCC.MScomm1.IsOpen Then Frm_Commande_DCC.MScomm1.Close()
                    ' The run-time keeps open files per assembly: these are the program's.
                    GetType(FileSystem).GetMethod("CloseAllFiles", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing,
                        {GetType(Reflection.Assembly)}, Nothing).Invoke(Nothing, {GetType(Frm_Commande_DCC).Assembly})
                    Fermeture_Panneau_commande()
                End Sub)
        Directory.CreateDirectory(Path.Combine(Dossier, "Machines"))
        Directory.CreateDirectory(Path.Combine(Dossier, "Traces"))
        File.WriteAllText(Path.Combine(Dossier, "Machines", "Def_Machines.CFG"), Machines_Virgule & Machine_Neuf_Lignes)
        Dim Ini As String = "Répertoire des fichiers de config machine" & vbLf & Dossier & "\Machines\Def_Machines.CFG" & vbLf & " " & vbLf &
            "Répertoire des fichiers traces" & vbLf & Dossier & "\Traces\Erreur.LOG" & vbLf & " " & vbLf
        If Bloc_Programme Then Ini &= "Répertoire du programme de configuration des décodeurs" & vbLf & "/bin/true" & vbLf & " " & vbLf
        Ini &= "Port de commande machine" & vbLf & Ligne_Port & vbLf & " " & vbLf
        File.WriteAllText(Path.Combine(Dossier, "Commande_Machine_DCC.ini"), Ini)
        Return Avec_Boites(Sub()
                               ChDir(Dossier)
                               Enreg = 0
                               Programme_Config = ""
                               ' The first start shows the main window, whose Load runs Main as the
                               ' program does; later ones run Main again on the same window.
                               If Frm_Commande_DCC.Visible Then Main() Else Frm_Commande_DCC.Show()
                           End Sub)
    End Function
End Module
