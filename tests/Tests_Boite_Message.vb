' Affiche_Message, the program's own message box: a timer clicks a button while it waits.
Public Class Tests_Boite_Message

    ''' <summary>
    ''' Runs Affiche_Message on the forms' thread while a timer answers it. It reports the answer,
    ''' and through Visibles the sorted names of the buttons and pictures shown in the box.
    ''' </summary>
    Private Function Repond(ByVal Style As Integer, ByVal Bouton As String, ByRef Visibles As String) As Integer
        Dim Reponse As Integer
        Dim Vus As String = ""
        Sur_IHM(Sub()
                    Dim Minuterie As New Timer With {.Interval = 200}
                    ' The Tick can only run while Affiche_Message handles messages on this same
                    ' thread. The box is answered during its wait, not after it returns.
                    AddHandler Minuterie.Tick, Sub()
                                                   Dim Boite As Frm_Boite_Message = WindowsApplication1.My.MyProject.Forms.Frm_Boite_Message
                                                   ' The default instance exists before the box is
                                                   ' shown, so ticks that come before that do nothing.
                                                   If Not Boite.Visible Then Exit Sub
                                                   ' Stopping first makes sure the button is clicked
                                                   ' once and the controls are listed once.
                                                   Minuterie.Stop()
                                                   For Each C As Control In Boite.Controls
                                                       If C.Visible And (TypeOf C Is Button Or TypeOf C Is PictureBox) Then Vus &= C.Name & " "
                                                   Next
                                                   CType(Boite.Controls(Bouton), Button).PerformClick()
                                               End Sub
                    Minuterie.Start()
                    Reponse = Affiche_Message("Une question ?", Style, "TITRE")
                    Minuterie.Dispose()
                End Sub)
        ' Sorting makes the result independent of control order: for example "Pic_Image_4 Btn_OUI
        ' Btn_NON " becomes "Btn_NON Btn_OUI Pic_Image_4".
        Visibles = String.Join(" ", Vus.Trim().Split(" "c).OrderBy(Function(Nom) Nom))
        Return Reponse
    End Function

    <Fact>
    Public Sub Style_24_montre_OUI_et_NON_et_OUI_rend_6()
        Dim Visibles As String = ""
        Assert.Equal(6, Repond(24, "Btn_OUI", Visibles))
        Assert.Equal("Btn_NON Btn_OUI Pic_Image_4", Visibles)
    End Sub

    <Fact>
    Public Sub Style_11_montre_OK_et_l_image_1_et_OK_rend_6()
        Dim Visibles As String = ""
        Assert.Equal(6, Repond(11, "Btn_OK", Visibles))
        Assert.Equal("Btn_OK Pic_Image_1", Visibles)
    End Sub

    <Fact>
    Public Sub NON_rend_7()
        Dim Visibles As String = ""
        ' Only the answer is checked here; Visibles is ignored.
        Assert.Equal(7, Repond(20, "Btn_NON", Visibles))
    End Sub
End Class
