' Stand-in for the SPROG DCC command station, not part of the program: this machine has no such
' device and no serial port. Started with a start folder and a port number, it opens a
' pseudo-terminal and links COM<n> in that folder to its slave, which Mono opens as the port.
' It reads the program's command lines (ending in CR), keeps the state they set, prints a line
' for each change, and answers "?" and "S" with a line ending in LF. No other command is answered.

Module Sprog

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function read(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function write(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(ByVal termios As Byte())
    End Sub
    <DllImport("libc", SetLastError:=True)> Private Function tcsetattr(ByVal fd As Integer, ByVal actions As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Function unlink(ByVal path As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function symlink(ByVal target As String, ByVal link As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    ''' <summary>What the station knows of one decoder address.</summary>
    Private Class Machine
        Public Vitesse As Integer = -1
        Public Avant As Boolean = True
        Public Crans As Integer = 28
        Public Fonctions(28) As Boolean
    End Class

    Private Maitre As Integer
    Private Voie_Alimentee As Boolean
    Private Mode_Crans As Integer = 28
    Private Adresse_Courante As Integer
    Private ReadOnly Machines As New Dictionary(Of Integer, Machine)

    Function Main(ByVal Args As String()) As Integer
        If Args.Length < 2 Then
            Console.Error.WriteLine("usage: Sprog.exe START_FOLDER PORT_NUMBER")
            Return 2
        End If
        Maitre = posix_openpt(O_RDWR Or O_NOCTTY)
        If Maitre < 0 OrElse grantpt(Maitre) <> 0 OrElse unlockpt(Maitre) <> 0 Then
            Console.Error.WriteLine("no pseudo-terminal: error " & Marshal.GetLastWin32Error())
            Return 1
        End If
        Dim Esclave As String = Marshal.PtrToStringAnsi(ptsname(Maitre))
        ' The slave stays open here too, in raw mode, so that reads on the master never fail while
        ' the program has the port closed, and nothing is echoed back.
        Dim Esclave_fd As Integer = open(Esclave, O_RDWR Or O_NOCTTY)
        Dim Termios(127) As Byte
        tcgetattr(Esclave_fd, Termios)
        cfmakeraw(Termios)
        tcsetattr(Esclave_fd, 0, Termios)
        tcgetattr(Maitre, Termios)
        cfmakeraw(Termios)
        tcsetattr(Maitre, 0, Termios)

        Dim Lien As String = Path.Combine(Path.GetFullPath(Args(0)), "COM" & CInt(Args(1)))
        unlink(Lien)
        If symlink(Esclave, Lien) <> 0 Then
            Console.Error.WriteLine("cannot link " & Lien & ": error " & Marshal.GetLastWin32Error())
            Return 1
        End If
        Console.WriteLine("SPROG stand-in: " & Lien & " -> " & Esclave)

        Dim Tampon(255) As Byte
        Dim Ligne As New System.Text.StringBuilder
        Do
            Dim Lus As Integer = read(Maitre, Tampon, New IntPtr(Tampon.Length)).ToInt32()
            If Lus <= 0 Then
                Threading.Thread.Sleep(50)
                Continue Do
            End If
            For I As Integer = 0 To Lus - 1
                Dim C As Char = ChrW(Tampon(I))
                If C = vbCr Then
                    Commande(Ligne.ToString().Trim())
                    Ligne.Clear()
                ElseIf C <> vbLf Then
                    Ligne.Append(C)
                End If
            Next
        Loop
    End Function

    Private Sub Repond(ByVal Texte As String)
        Dim Octets As Byte() = System.Text.Encoding.ASCII.GetBytes(Texte & vbLf)
        write(Maitre, Octets, New IntPtr(Octets.Length))
    End Sub

    Private Function Machine_De(ByVal Adresse As Integer) As Machine
        If Not Machines.ContainsKey(Adresse) Then Machines(Adresse) = New Machine
        Return Machines(Adresse)
    End Function

    ''' <summary>
    ''' Track current in mA: none while the track is off, otherwise 20 mA for each known decoder
    ''' plus up to 380 mA more as it runs towards its top speed.
    ''' </summary>
    Public Function Courant() As Integer
        If Not Voie_Alimentee Then Return 0
        Dim Total As Integer = 0
        For Each M As Machine In Machines.Values
            Total += 20
            If M.Vitesse > 0 Then Total += 380 * Math.Min(M.Vitesse, M.Crans) \ M.Crans
        Next
        Return Total
    End Function

    Public Sub Commande(ByVal Texte As String)
        If Texte = "" Then Exit Sub
        Dim Mots As String() = Texte.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Select Case Mots(0)
            Case "?"
                ' The program looks for SPROG at characters 2 to 6 of the answer.
                Repond(" SPROG stand-in")
            Case "S"
                ' Characters 10 to 13: the current in tens of mA, as four hex digits.
                Repond("S mA/10: " & (Courant() \ 10).ToString("X4"))
            Case "+", "-"
                If Voie_Alimentee <> (Mots(0) = "+") Then
                    Voie_Alimentee = (Mots(0) = "+")
                    Console.WriteLine(If(Voie_Alimentee, "Voie alimentée", "Voie coupée"))
                End If
            Case "M"
                ' Mode word: h0800 and h1800 are 128 steps, the others 14/28 steps.
                If Mots.Length > 1 Then Mode_Crans = If(Mots(1).EndsWith("800"), 127, 28)
            Case "A"
                If Mots.Length > 1 Then Adresse_Courante = CInt(Mots(1))
            Case ">", "<"
                If Mots.Length > 1 Then Vitesse(Mots(0) = ">", CInt(Mots(1)))
            Case "O"
                Paquet(Mots)
            Case Else
                Console.WriteLine("Commande inconnue: " & Texte)
        End Select
    End Sub

    Private Sub Vitesse(ByVal Avant As Boolean, ByVal Valeur As Integer)
        Dim M As Machine = Machine_De(Adresse_Courante)
        If M.Vitesse = Valeur AndAlso M.Avant = Avant AndAlso M.Crans = Mode_Crans Then Exit Sub
        M.Vitesse = Valeur
        M.Avant = Avant
        M.Crans = Mode_Crans
        Console.WriteLine("Adresse " & Adresse_Courante & ": vitesse " & Valeur & " " &
                          If(Avant, "avant", "arrière") & " (" & Mode_Crans & " crans)")
    End Sub

    ''' <summary>
    ''' A raw DCC packet "O hh hh ...": one or two address bytes, the instruction, then the check
    ''' byte, which must be the XOR of the bytes before it.
    ''' </summary>
    Private Sub Paquet(ByVal Mots As String())
        Dim Octets As New List(Of Integer)
        For I As Integer = 1 To Mots.Length - 1
            Octets.Add(Convert.ToInt32(Mots(I), 16))
        Next
        If Octets.Count < 3 Then
            Console.WriteLine("Paquet trop court: O " & String.Join(" ", Mots, 1, Mots.Length - 1))
            Exit Sub
        End If
        Dim Controle As Integer = 0
        For I As Integer = 0 To Octets.Count - 2
            Controle = Controle Xor Octets(I)
        Next
        If Controle <> Octets(Octets.Count - 1) Then
            Console.WriteLine("Paquet rejeté, octet de contrôle faux: O " & String.Join(" ", Mots, 1, Mots.Length - 1) &
                              " (attendu " & Hex(Controle) & ")")
            Exit Sub
        End If
        Dim Adresse As Integer = Octets(0)
        Dim N As Integer = 1
        If (Octets(0) And &HC0) = &HC0 Then
            Adresse = (Octets(0) - &HC0) * 256 + Octets(1)
            N = 2
        End If
        Dim Instruction As Integer = Octets(N)
        Dim Premiere As Integer
        Dim Nombre As Integer
        Dim Bits As Integer
        If Instruction >= &H80 And Instruction <= &H9F Then
            ' FL is bit 4, F1 to F4 are bits 0 to 3.
            Dim M As Machine = Machine_De(Adresse)
            Dim Avant As String = Etat(M, 0, 5)
            M.Fonctions(0) = (Instruction And &H10) <> 0
            For I As Integer = 0 To 3
                M.Fonctions(1 + I) = (Instruction And (1 << I)) <> 0
            Next
            If Etat(M, 0, 5) <> Avant Then Console.WriteLine("Adresse " & Adresse & ":" & Etat(M, 0, 5))
            Exit Sub
        ElseIf Instruction >= &HB0 And Instruction <= &HBF Then
            Premiere = 5 : Nombre = 4 : Bits = Instruction
        ElseIf Instruction >= &HA0 And Instruction <= &HAF Then
            Premiere = 9 : Nombre = 4 : Bits = Instruction
        ElseIf (Instruction = &HDE Or Instruction = &HDF) And Octets.Count > N + 2 Then
            Premiere = If(Instruction = &HDE, 13, 21) : Nombre = 8 : Bits = Octets(N + 1)
        Else
            Console.WriteLine("Paquet non reconnu: O " & String.Join(" ", Mots, 1, Mots.Length - 1))
            Exit Sub
        End If
        Dim Machine_Paquet As Machine = Machine_De(Adresse)
        Dim Precedent As String = Etat(Machine_Paquet, Premiere, Nombre)
        For I As Integer = 0 To Nombre - 1
            Machine_Paquet.Fonctions(Premiere + I) = (Bits And (1 << I)) <> 0
        Next
        Dim Nouveau As String = Etat(Machine_Paquet, Premiere, Nombre)
        If Nouveau <> Precedent Then Console.WriteLine("Adresse " & Adresse & ":" & Nouveau)
    End Sub

    Private Function Etat(ByVal M As Machine, ByVal Premiere As Integer, ByVal Nombre As Integer) As String
        Dim Texte As String = ""
        For I As Integer = Premiere To Premiere + Nombre - 1
            Texte &= " " & If(I = 0, "FL", "F" & I) & "=" & If(M.Fonctions(I), "1", "0")
        Next
        Return Texte
    End Function

End Module
