' The DCC rules the jobs rest on: SPROG lines, speed bytes, function groups, and the ini's port line.
Public Class Tests_Regles

    ''' <summary>
    ''' Resets Pre_emission_Sprog to slots 0 to 10, lets Prepare_Trame write its lines from slot 1
    ''' and set N to how many it wrote, then joins only those N lines with "|", so slot 0 and any
    ''' unused slots never appear.
    ''' </summary>
    Private Function Trame(ByVal Adresse As Integer, ByVal Instruction As Integer) As String
        Dim N As Integer = 0
        ReDim Pre_emission_Sprog(10)
        Prepare_Trame(Adresse, Instruction, N)
        Return String.Join("|", Pre_emission_Sprog.Skip(1).Take(N))
    End Function

    <Fact>
    Public Sub Prepare_Trame_adresses_crans_et_groupes_de_fonctions()
        ' 28 steps, one-byte address: mode, address, direction with speed, power.
        Assert.Equal("M h0400|A 3|> 10|+", Trame(3, 64 + 32 + 10))
        ' Clearing the 32 bit flips the direction sign from ">" to "<"; the speed 10 is unchanged.
        Assert.Equal("M h0400|A 3|< 10|+", Trame(3, 64 + 10))
        ' 128 steps (Vitesse + 256 gives the &H3F prefix), two-byte address.
        Assert.Equal("M h1800|A 1000|> 50|+", Trame(1000, 256 + 128 + 50))
        ' Without the 128 bit, 256+127 is reverse at full speed.
        Assert.Equal("M h0800|A 3|< 127|+", Trame(3, 256 + 127))
        ' Function groups go out as one raw packet, its last byte the XOR of the others.
        Assert.Equal("O 3 92 91", Trame(3, 128 + 16 + 2))
        ' 176+1 is hex B1, and 03 XOR B1 = B2.
        Assert.Equal("O 3 B1 B2", Trame(3, 176 + 1))
        Assert.Equal("O 3 A8 AB", Trame(3, 160 + 8))
        ' Address 1000 (hex 3E8) goes out as C3 E8, and base 512 becomes the prefix DE before the
        ' low byte 5; the check is C3 XOR E8 XOR DE XOR 05 = F0.
        Assert.Equal("O C3 E8 DE 5 F0", Trame(1000, 512 + 5))
        ' Base 1024 becomes prefix DF: C3 XOR E8 XOR DF XOR 80 = 74.
        Assert.Equal("O C3 E8 DF 80 74", Trame(1000, 1024 + 128))
    End Sub

    <Fact>
    Public Sub Prepare_Emission_DCC_saute_les_groupes_vides()
        ReDim Def_Machine(10)
        Def_Machine(1).cran = 28
        ReDim Convoi(1)
        Convoi(1) = New convoi_mouvement With {.Adresse = 3, .Vitesse = 96, .fonct_1 = 128, .fonct_4 = 512}
        Dim Nb As Integer
        ' Vitesse 96 is 64+32 with speed 0, which gives "> 0". fonct_2, fonct_3 and fonct_5 are 0
        ' and send nothing. Nb is 6: four speed lines plus the packets 80 (check 83) and DE 0
        ' (check DD).
        Prepare_Emission_DCC(1, Nb)
        Assert.Equal(6, Nb)
        Assert.Equal("M h0400|A 3|> 0|+|O 3 80 83|O 3 DE 0 DD", String.Join("|", Pre_emission_Sprog.Skip(1).Take(Nb)))
    End Sub

    <Fact>
    Public Sub Octet_Vitesse_sens_et_vitesse_selon_les_crans()
        ReDim Def_Machine(10)
        ReDim Convoi(1)
        Def_Machine(1).cran = 28
        ' The third argument is the direction. At 28 steps the byte is 64, plus 32 when forward,
        ' plus the speed.
        Octet_Vitesse(10, 1, 1)
        Assert.Equal(64 + 32 + 10, Convoi(1).Vitesse)
        Octet_Vitesse(10, 1, 0)
        Assert.Equal(64 + 10, Convoi(1).Vitesse)
        Def_Machine(1).cran = 128
        ' At 128 steps forward is 128 plus the speed, and reverse is the speed alone.
        Octet_Vitesse(50, 1, 1)
        Assert.Equal(128 + 50, Convoi(1).Vitesse)
        ' 128 is clamped to 127 so that it cannot reach the direction bit.
        Octet_Vitesse(128, 1, 0)
        Assert.Equal(127, Convoi(1).Vitesse)
    End Sub

    <Fact>
    Public Sub Init_Convoi_et_Multi_Fonction_DCC_B_bases_et_bits_des_groupes()
        ReDim Def_Machine(10)
        ' Init_Convoi gives a group its base value only when one of its functions has a name. FL
        ' sets fonct_1 to 128, F6 sets fonct_2 to 176 and F20 sets fonct_4 to 512, while F9 to F12
        ' and F21 to F28 stay 0.
        Def_Machine(1).Num_Fonction(0, "FL")
        Def_Machine(1).Num_Fonction(6, "F6")
        Def_Machine(1).Num_Fonction(20, "F20")
        ReDim Convoi(1)
        Init_Convoi(1)
        Assert.Equal({128, 176, 0, 512, 0}, {Convoi(1).fonct_1, Convoi(1).fonct_2, Convoi(1).fonct_3, Convoi(1).fonct_4, Convoi(1).fonct_5})
        Type_Port = "S"
        Emission = 0
        Traduction(0)
        Dim Actives(29) As Byte
        ' Only entries set to 2 switch a bit on; F1, F12 and F21 hold 1 and stay off. Groups 3 and
        ' 5 still receive their bases 160 and 1024, even though Init_Convoi left them at 0.
        Actives(0) = 2 : Actives(1) = 1 : Actives(2) = 2
        Actives(6) = 2
        Actives(9) = 2 : Actives(12) = 1
        Actives(13) = 2 : Actives(20) = 2
        Actives(21) = 1 : Actives(28) = 2
        Multi_Fonction_DCC_B(Actives, 1)
        Assert.Equal({128 + 16 + 2, 176 + 2, 160 + 1, 512 + 129, 1024 + 128},
                     {Convoi(1).fonct_1, Convoi(1).fonct_2, Convoi(1).fonct_3, Convoi(1).fonct_4, Convoi(1).fonct_5})
    End Sub

    <Fact>
    Public Sub Main_remplace_un_type_de_port_autre_que_S_et_le_marque_a_enregistrer()
        ' The ini port line " 4D" has a type other than S, so start-up forces S and sets Enreg to
        ' 1.
        Demarre(" 4D")
        Sur_IHM(Sub()
                    Assert.Equal("S", Type_Port)
                    Assert.Equal(1, CInt(Enreg))
                    Assert.Equal("COM4", Port_DCC)
                End Sub)
    End Sub

    <Fact>
    Public Sub Main_prend_COM1_pour_le_port_0()
        Dim Com1 As String = Path.Combine(Dossier, "COM1")
        Process.Start("ln", "-sf """ & New FileInfo(Path.Combine(Dossier, "COM4")).FullName & """ """ & Com1 & """").WaitForExit()
        Try
            Demarre(" 0S")
            Sur_IHM(Sub()
                        Assert.Equal(1, CInt(Num_Port_DCC))
                        Assert.Equal("COM1", Port_DCC)
                        Assert.Equal("COM1", Frm_Commande_DCC.MScomm1.PortName)
                        Assert.Equal(0, CInt(Enreg))
                    End Sub)
        Finally
            ' The link is removed even if an assertion fails, so no other test finds a COM1.
            File.Delete(Com1)
        End Try
    End Sub
End Class
