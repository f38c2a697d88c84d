<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Panneau_Commande_DCC
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_Sel = New System.Windows.Forms.Button()
        Me.Liste_Machine = New System.Windows.Forms.ListBox()
        Me.Pic_Picture1 = New System.Windows.Forms.PictureBox()
        Me.Lbl_Num_commande = New System.Windows.Forms.Label()
        Me.Lbl_Machine = New System.Windows.Forms.Label()
        Me.Lbl_Num_Machine = New System.Windows.Forms.Label()
        Me.Lbl_Adresse = New System.Windows.Forms.Label()
        Me.Lbl_Adresse_Machine = New System.Windows.Forms.Label()
        Me.Vsb_Reg_Vitesse = New System.Windows.Forms.VScrollBar()
        Me.Lbl_Num_Panneau = New System.Windows.Forms.Label()
        Me.Lbl_Aff_Vitesse = New System.Windows.Forms.Label()
        Me.Lbl_Vitesse = New System.Windows.Forms.Label()
        Me.Lbl_Sens = New System.Windows.Forms.Label()
        Me.Btr_Normal = New System.Windows.Forms.RadioButton()
        Me.Btr_Inverse = New System.Windows.Forms.RadioButton()
        Me.Lbl_Itineraire = New System.Windows.Forms.Label()
        Me.Lbl_Nom_Iti = New System.Windows.Forms.Label()
        Me.Chk_FL = New System.Windows.Forms.CheckBox()
        Me.Chk_F3 = New System.Windows.Forms.CheckBox()
        Me.Chk_F6 = New System.Windows.Forms.CheckBox()
        Me.Chk_F1 = New System.Windows.Forms.CheckBox()
        Me.Chk_F2 = New System.Windows.Forms.CheckBox()
        Me.Chk_F4 = New System.Windows.Forms.CheckBox()
        Me.Chk_F7 = New System.Windows.Forms.CheckBox()
        Me.Chk_F5 = New System.Windows.Forms.CheckBox()
        Me.Chk_F8 = New System.Windows.Forms.CheckBox()
        Me.Btn_Arret = New System.Windows.Forms.Button()
        Me.Lbl_Num_Convoi = New System.Windows.Forms.Label()
        Me.Chk_F14 = New System.Windows.Forms.CheckBox()
        Me.Chk_F11 = New System.Windows.Forms.CheckBox()
        Me.Chk_F13 = New System.Windows.Forms.CheckBox()
        Me.Chk_F10 = New System.Windows.Forms.CheckBox()
        Me.Chk_F12 = New System.Windows.Forms.CheckBox()
        Me.Chk_F9 = New System.Windows.Forms.CheckBox()
        Me.Chk_F20 = New System.Windows.Forms.CheckBox()
        Me.Chk_F17 = New System.Windows.Forms.CheckBox()
        Me.Chk_F19 = New System.Windows.Forms.CheckBox()
        Me.Chk_F16 = New System.Windows.Forms.CheckBox()
        Me.Chk_F18 = New System.Windows.Forms.CheckBox()
        Me.Chk_F15 = New System.Windows.Forms.CheckBox()
        Me.Chk_F26 = New System.Windows.Forms.CheckBox()
        Me.Chk_F23 = New System.Windows.Forms.CheckBox()
        Me.Chk_F25 = New System.Windows.Forms.CheckBox()
        Me.Chk_F22 = New System.Windows.Forms.CheckBox()
        Me.Chk_F24 = New System.Windows.Forms.CheckBox()
        Me.Chk_F21 = New System.Windows.Forms.CheckBox()
        Me.Chk_F28 = New System.Windows.Forms.CheckBox()
        Me.Chk_F27 = New System.Windows.Forms.CheckBox()
        CType(Me.Pic_Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Sel
        '
        Me.Btn_Sel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Sel.Location = New System.Drawing.Point(0, 5)
        Me.Btn_Sel.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Sel.Name = "Btn_Sel"
        Me.Btn_Sel.Size = New System.Drawing.Size(33, 27)
        Me.Btn_Sel.TabIndex = 0
        Me.Btn_Sel.Text = "Sel"
        Me.Btn_Sel.UseCompatibleTextRendering = True
        Me.Btn_Sel.UseVisualStyleBackColor = False
        '
        'Liste_Machine
        '
        Me.Liste_Machine.FormattingEnabled = True
        Me.Liste_Machine.Location = New System.Drawing.Point(33, 2)
        Me.Liste_Machine.Margin = New System.Windows.Forms.Padding(0)
        Me.Liste_Machine.Name = "Liste_Machine"
        Me.Liste_Machine.Size = New System.Drawing.Size(90, 30)
        Me.Liste_Machine.TabIndex = 1
        Me.Liste_Machine.Visible = False
        '
        'Pic_Picture1
        '
        Me.Pic_Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_Picture1.Location = New System.Drawing.Point(33, 35)
        Me.Pic_Picture1.Name = "Pic_Picture1"
        Me.Pic_Picture1.Size = New System.Drawing.Size(99, 86)
        Me.Pic_Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Picture1.TabIndex = 2
        Me.Pic_Picture1.TabStop = False
        '
        'Lbl_Num_commande
        '
        Me.Lbl_Num_commande.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Num_commande.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Num_commande.Location = New System.Drawing.Point(0, 60)
        Me.Lbl_Num_commande.Name = "Lbl_Num_commande"
        Me.Lbl_Num_commande.Size = New System.Drawing.Size(28, 18)
        Me.Lbl_Num_commande.TabIndex = 3
        '
        'Lbl_Machine
        '
        Me.Lbl_Machine.AutoSize = True
        Me.Lbl_Machine.Location = New System.Drawing.Point(2, 134)
        Me.Lbl_Machine.Name = "Lbl_Machine"
        Me.Lbl_Machine.Size = New System.Drawing.Size(48, 13)
        Me.Lbl_Machine.TabIndex = 4
        Me.Lbl_Machine.Text = "Machine"
        '
        'Lbl_Num_Machine
        '
        Me.Lbl_Num_Machine.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lbl_Num_Machine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Num_Machine.Location = New System.Drawing.Point(48, 134)
        Me.Lbl_Num_Machine.Name = "Lbl_Num_Machine"
        Me.Lbl_Num_Machine.Size = New System.Drawing.Size(33, 17)
        Me.Lbl_Num_Machine.TabIndex = 5
        '
        'Lbl_Adresse
        '
        Me.Lbl_Adresse.AutoSize = True
        Me.Lbl_Adresse.Location = New System.Drawing.Point(87, 135)
        Me.Lbl_Adresse.Name = "Lbl_Adresse"
        Me.Lbl_Adresse.Size = New System.Drawing.Size(45, 13)
        Me.Lbl_Adresse.TabIndex = 6
        Me.Lbl_Adresse.Text = "Adresse"
        '
        'Lbl_Adresse_Machine
        '
        Me.Lbl_Adresse_Machine.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lbl_Adresse_Machine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Adresse_Machine.Location = New System.Drawing.Point(138, 134)
        Me.Lbl_Adresse_Machine.Name = "Lbl_Adresse_Machine"
        Me.Lbl_Adresse_Machine.Size = New System.Drawing.Size(40, 17)
        Me.Lbl_Adresse_Machine.TabIndex = 7
        '
        'Vsb_Reg_Vitesse
        '
        Me.Vsb_Reg_Vitesse.Location = New System.Drawing.Point(138, 35)
        Me.Vsb_Reg_Vitesse.Maximum = 37
        Me.Vsb_Reg_Vitesse.Name = "Vsb_Reg_Vitesse"
        Me.Vsb_Reg_Vitesse.Size = New System.Drawing.Size(20, 100)
        Me.Vsb_Reg_Vitesse.TabIndex = 8
        Me.Vsb_Reg_Vitesse.Value = 28
        '
        'Lbl_Num_Panneau
        '
        Me.Lbl_Num_Panneau.Location = New System.Drawing.Point(127, 9)
        Me.Lbl_Num_Panneau.Name = "Lbl_Num_Panneau"
        Me.Lbl_Num_Panneau.Size = New System.Drawing.Size(145, 14)
        Me.Lbl_Num_Panneau.TabIndex = 9
        '
        'Lbl_Aff_Vitesse
        '
        Me.Lbl_Aff_Vitesse.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lbl_Aff_Vitesse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Aff_Vitesse.Location = New System.Drawing.Point(161, 34)
        Me.Lbl_Aff_Vitesse.Name = "Lbl_Aff_Vitesse"
        Me.Lbl_Aff_Vitesse.Size = New System.Drawing.Size(28, 18)
        Me.Lbl_Aff_Vitesse.TabIndex = 10
        '
        'Lbl_Vitesse
        '
        Me.Lbl_Vitesse.AutoSize = True
        Me.Lbl_Vitesse.Location = New System.Drawing.Point(195, 35)
        Me.Lbl_Vitesse.Name = "Lbl_Vitesse"
        Me.Lbl_Vitesse.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_Vitesse.TabIndex = 11
        Me.Lbl_Vitesse.Text = "Vitesse"
        '
        'Lbl_Sens
        '
        Me.Lbl_Sens.AutoSize = True
        Me.Lbl_Sens.Location = New System.Drawing.Point(166, 65)
        Me.Lbl_Sens.Name = "Lbl_Sens"
        Me.Lbl_Sens.Size = New System.Drawing.Size(84, 13)
        Me.Lbl_Sens.TabIndex = 12
        Me.Lbl_Sens.Text = "Sens de marche"
        '
        'Btr_Normal
        '
        Me.Btr_Normal.AutoSize = True
        Me.Btr_Normal.Checked = True
        Me.Btr_Normal.Location = New System.Drawing.Point(169, 81)
        Me.Btr_Normal.Name = "Btr_Normal"
        Me.Btr_Normal.Size = New System.Drawing.Size(91, 17)
        Me.Btr_Normal.TabIndex = 13
        Me.Btr_Normal.TabStop = True
        Me.Btr_Normal.Text = "Marche avant"
        Me.Btr_Normal.UseVisualStyleBackColor = True
        '
        'Btr_Inverse
        '
        Me.Btr_Inverse.AutoSize = True
        Me.Btr_Inverse.Location = New System.Drawing.Point(169, 104)
        Me.Btr_Inverse.Name = "Btr_Inverse"
        Me.Btr_Inverse.Size = New System.Drawing.Size(93, 17)
        Me.Btr_Inverse.TabIndex = 14
        Me.Btr_Inverse.Text = "Marche arrière"
        Me.Btr_Inverse.UseVisualStyleBackColor = True
        '
        'Lbl_Itineraire
        '
        Me.Lbl_Itineraire.AutoSize = True
        Me.Lbl_Itineraire.Location = New System.Drawing.Point(56, 159)
        Me.Lbl_Itineraire.Name = "Lbl_Itineraire"
        Me.Lbl_Itineraire.Size = New System.Drawing.Size(47, 13)
        Me.Lbl_Itineraire.TabIndex = 15
        Me.Lbl_Itineraire.Text = "Itinéraire"
        Me.Lbl_Itineraire.Visible = False
        '
        'Lbl_Nom_Iti
        '
        Me.Lbl_Nom_Iti.Location = New System.Drawing.Point(109, 159)
        Me.Lbl_Nom_Iti.Name = "Lbl_Nom_Iti"
        Me.Lbl_Nom_Iti.Size = New System.Drawing.Size(93, 13)
        Me.Lbl_Nom_Iti.TabIndex = 16
        '
        'Chk_FL
        '
        Me.Chk_FL.Location = New System.Drawing.Point(0, 175)
        Me.Chk_FL.Name = "Chk_FL"
        Me.Chk_FL.Size = New System.Drawing.Size(88, 19)
        Me.Chk_FL.TabIndex = 17
        Me.Chk_FL.Text = "Fonction FL"
        Me.Chk_FL.UseVisualStyleBackColor = True
        '
        'Chk_F3
        '
        Me.Chk_F3.Enabled = False
        Me.Chk_F3.Location = New System.Drawing.Point(0, 200)
        Me.Chk_F3.Name = "Chk_F3"
        Me.Chk_F3.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F3.TabIndex = 18
        Me.Chk_F3.Text = "Fonction 3"
        Me.Chk_F3.UseVisualStyleBackColor = True
        Me.Chk_F3.Visible = False
        '
        'Chk_F6
        '
        Me.Chk_F6.Enabled = False
        Me.Chk_F6.Location = New System.Drawing.Point(0, 225)
        Me.Chk_F6.Name = "Chk_F6"
        Me.Chk_F6.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F6.TabIndex = 19
        Me.Chk_F6.Text = "Fonction 6"
        Me.Chk_F6.UseVisualStyleBackColor = True
        Me.Chk_F6.Visible = False
        '
        'Chk_F1
        '
        Me.Chk_F1.Location = New System.Drawing.Point(90, 175)
        Me.Chk_F1.Name = "Chk_F1"
        Me.Chk_F1.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F1.TabIndex = 20
        Me.Chk_F1.Text = "Fonction 1"
        Me.Chk_F1.UseVisualStyleBackColor = True
        '
        'Chk_F2
        '
        Me.Chk_F2.Location = New System.Drawing.Point(184, 175)
        Me.Chk_F2.Name = "Chk_F2"
        Me.Chk_F2.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F2.TabIndex = 21
        Me.Chk_F2.Text = "Fonction 2"
        Me.Chk_F2.UseVisualStyleBackColor = True
        '
        'Chk_F4
        '
        Me.Chk_F4.Enabled = False
        Me.Chk_F4.Location = New System.Drawing.Point(90, 200)
        Me.Chk_F4.Name = "Chk_F4"
        Me.Chk_F4.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F4.TabIndex = 22
        Me.Chk_F4.Text = "Fonction 4"
        Me.Chk_F4.UseVisualStyleBackColor = True
        Me.Chk_F4.Visible = False
        '
        'Chk_F7
        '
        Me.Chk_F7.Enabled = False
        Me.Chk_F7.Location = New System.Drawing.Point(90, 225)
        Me.Chk_F7.Name = "Chk_F7"
        Me.Chk_F7.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F7.TabIndex = 23
        Me.Chk_F7.Text = "Fonction 7"
        Me.Chk_F7.UseVisualStyleBackColor = True
        Me.Chk_F7.Visible = False
        '
        'Chk_F5
        '
        Me.Chk_F5.Enabled = False
        Me.Chk_F5.Location = New System.Drawing.Point(184, 200)
        Me.Chk_F5.Name = "Chk_F5"
        Me.Chk_F5.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F5.TabIndex = 24
        Me.Chk_F5.Text = "Fonction 5"
        Me.Chk_F5.UseVisualStyleBackColor = True
        Me.Chk_F5.Visible = False
        '
        'Chk_F8
        '
        Me.Chk_F8.Enabled = False
        Me.Chk_F8.Location = New System.Drawing.Point(184, 225)
        Me.Chk_F8.Name = "Chk_F8"
        Me.Chk_F8.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F8.TabIndex = 25
        Me.Chk_F8.Text = "Fonction 8"
        Me.Chk_F8.UseVisualStyleBackColor = True
        Me.Chk_F8.Visible = False
        '
        'Btn_Arret
        '
        Me.Btn_Arret.BackColor = System.Drawing.Color.Red
        Me.Btn_Arret.Location = New System.Drawing.Point(196, 127)
        Me.Btn_Arret.Name = "Btn_Arret"
        Me.Btn_Arret.Size = New System.Drawing.Size(54, 42)
        Me.Btn_Arret.TabIndex = 26
        Me.Btn_Arret.Text = "STOP"
        Me.Btn_Arret.UseVisualStyleBackColor = False
        '
        'Lbl_Num_Convoi
        '
        Me.Lbl_Num_Convoi.Location = New System.Drawing.Point(-4, 104)
        Me.Lbl_Num_Convoi.Name = "Lbl_Num_Convoi"
        Me.Lbl_Num_Convoi.Size = New System.Drawing.Size(31, 13)
        Me.Lbl_Num_Convoi.TabIndex = 27
        Me.Lbl_Num_Convoi.Tag = "0"
        Me.Lbl_Num_Convoi.Visible = False
        '
        'Chk_F14
        '
        Me.Chk_F14.Enabled = False
        Me.Chk_F14.Location = New System.Drawing.Point(184, 274)
        Me.Chk_F14.Name = "Chk_F14"
        Me.Chk_F14.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F14.TabIndex = 33
        Me.Chk_F14.Text = "Fonction 14"
        Me.Chk_F14.UseVisualStyleBackColor = True
        Me.Chk_F14.Visible = False
        '
        'Chk_F11
        '
        Me.Chk_F11.Enabled = False
        Me.Chk_F11.Location = New System.Drawing.Point(184, 249)
        Me.Chk_F11.Name = "Chk_F11"
        Me.Chk_F11.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F11.TabIndex = 32
        Me.Chk_F11.Text = "Fonction 11"
        Me.Chk_F11.UseVisualStyleBackColor = True
        Me.Chk_F11.Visible = False
        '
        'Chk_F13
        '
        Me.Chk_F13.Enabled = False
        Me.Chk_F13.Location = New System.Drawing.Point(90, 274)
        Me.Chk_F13.Name = "Chk_F13"
        Me.Chk_F13.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F13.TabIndex = 31
        Me.Chk_F13.Text = "Fonction 13"
        Me.Chk_F13.UseVisualStyleBackColor = True
        Me.Chk_F13.Visible = False
        '
        'Chk_F10
        '
        Me.Chk_F10.Enabled = False
        Me.Chk_F10.Location = New System.Drawing.Point(90, 249)
        Me.Chk_F10.Name = "Chk_F10"
        Me.Chk_F10.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F10.TabIndex = 30
        Me.Chk_F10.Text = "Fonction 10"
        Me.Chk_F10.UseVisualStyleBackColor = True
        Me.Chk_F10.Visible = False
        '
        'Chk_F12
        '
        Me.Chk_F12.Enabled = False
        Me.Chk_F12.Location = New System.Drawing.Point(0, 274)
        Me.Chk_F12.Name = "Chk_F12"
        Me.Chk_F12.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F12.TabIndex = 29
        Me.Chk_F12.Text = "Fonction 12"
        Me.Chk_F12.UseVisualStyleBackColor = True
        Me.Chk_F12.Visible = False
        '
        'Chk_F9
        '
        Me.Chk_F9.Enabled = False
        Me.Chk_F9.Location = New System.Drawing.Point(0, 250)
        Me.Chk_F9.Name = "Chk_F9"
        Me.Chk_F9.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F9.TabIndex = 28
        Me.Chk_F9.Text = "Fonction 9"
        Me.Chk_F9.UseVisualStyleBackColor = True
        Me.Chk_F9.Visible = False
        '
        'Chk_F20
        '
        Me.Chk_F20.Enabled = False
        Me.Chk_F20.Location = New System.Drawing.Point(184, 324)
        Me.Chk_F20.Name = "Chk_F20"
        Me.Chk_F20.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F20.TabIndex = 39
        Me.Chk_F20.Text = "Fonction 20"
        Me.Chk_F20.UseVisualStyleBackColor = True
        Me.Chk_F20.Visible = False
        '
        'Chk_F17
        '
        Me.Chk_F17.Enabled = False
        Me.Chk_F17.Location = New System.Drawing.Point(184, 299)
        Me.Chk_F17.Name = "Chk_F17"
        Me.Chk_F17.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F17.TabIndex = 38
        Me.Chk_F17.Text = "Fonction 17"
        Me.Chk_F17.UseVisualStyleBackColor = True
        Me.Chk_F17.Visible = False
        '
        'Chk_F19
        '
        Me.Chk_F19.Enabled = False
        Me.Chk_F19.Location = New System.Drawing.Point(90, 324)
        Me.Chk_F19.Name = "Chk_F19"
        Me.Chk_F19.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F19.TabIndex = 37
        Me.Chk_F19.Text = "Fonction 19"
        Me.Chk_F19.UseVisualStyleBackColor = True
        Me.Chk_F19.Visible = False
        '
        'Chk_F16
        '
        Me.Chk_F16.Enabled = False
        Me.Chk_F16.Location = New System.Drawing.Point(90, 299)
        Me.Chk_F16.Name = "Chk_F16"
        Me.Chk_F16.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F16.TabIndex = 36
        Me.Chk_F16.Text = "Fonction 16"
        Me.Chk_F16.UseVisualStyleBackColor = True
        Me.Chk_F16.Visible = False
        '
        'Chk_F18
        '
        Me.Chk_F18.Enabled = False
        Me.Chk_F18.Location = New System.Drawing.Point(0, 324)
        Me.Chk_F18.Name = "Chk_F18"
        Me.Chk_F18.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F18.TabIndex = 35
        Me.Chk_F18.Text = "Fonction 18"
        Me.Chk_F18.UseVisualStyleBackColor = True
        Me.Chk_F18.Visible = False
        '
        'Chk_F15
        '
        Me.Chk_F15.Enabled = False
        Me.Chk_F15.Location = New System.Drawing.Point(0, 299)
        Me.Chk_F15.Name = "Chk_F15"
        Me.Chk_F15.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F15.TabIndex = 34
        Me.Chk_F15.Text = "Fonction 15"
        Me.Chk_F15.UseVisualStyleBackColor = True
        Me.Chk_F15.Visible = False
        '
        'Chk_F26
        '
        Me.Chk_F26.Enabled = False
        Me.Chk_F26.Location = New System.Drawing.Point(184, 374)
        Me.Chk_F26.Name = "Chk_F26"
        Me.Chk_F26.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F26.TabIndex = 45
        Me.Chk_F26.Text = "Fonction 26"
        Me.Chk_F26.UseVisualStyleBackColor = True
        Me.Chk_F26.Visible = False
        '
        'Chk_F23
        '
        Me.Chk_F23.Enabled = False
        Me.Chk_F23.Location = New System.Drawing.Point(184, 349)
        Me.Chk_F23.Name = "Chk_F23"
        Me.Chk_F23.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F23.TabIndex = 44
        Me.Chk_F23.Text = "Fonction 23"
        Me.Chk_F23.UseVisualStyleBackColor = True
        Me.Chk_F23.Visible = False
        '
        'Chk_F25
        '
        Me.Chk_F25.Enabled = False
        Me.Chk_F25.Location = New System.Drawing.Point(90, 374)
        Me.Chk_F25.Name = "Chk_F25"
        Me.Chk_F25.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F25.TabIndex = 43
        Me.Chk_F25.Text = "Fonction 25"
        Me.Chk_F25.UseVisualStyleBackColor = True
        Me.Chk_F25.Visible = False
        '
        'Chk_F22
        '
        Me.Chk_F22.Enabled = False
        Me.Chk_F22.Location = New System.Drawing.Point(90, 349)
        Me.Chk_F22.Name = "Chk_F22"
        Me.Chk_F22.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F22.TabIndex = 42
        Me.Chk_F22.Text = "Fonction 22"
        Me.Chk_F22.UseVisualStyleBackColor = True
        Me.Chk_F22.Visible = False
        '
        'Chk_F24
        '
        Me.Chk_F24.Enabled = False
        Me.Chk_F24.Location = New System.Drawing.Point(0, 374)
        Me.Chk_F24.Name = "Chk_F24"
        Me.Chk_F24.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F24.TabIndex = 41
        Me.Chk_F24.Text = "Fonction 24"
        Me.Chk_F24.UseVisualStyleBackColor = True
        Me.Chk_F24.Visible = False
        '
        'Chk_F21
        '
        Me.Chk_F21.Enabled = False
        Me.Chk_F21.Location = New System.Drawing.Point(0, 349)
        Me.Chk_F21.Name = "Chk_F21"
        Me.Chk_F21.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F21.TabIndex = 40
        Me.Chk_F21.Text = "Fonction 21"
        Me.Chk_F21.UseVisualStyleBackColor = True
        Me.Chk_F21.Visible = False
        '
        'Chk_F28
        '
        Me.Chk_F28.Enabled = False
        Me.Chk_F28.Location = New System.Drawing.Point(184, 399)
        Me.Chk_F28.Name = "Chk_F28"
        Me.Chk_F28.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F28.TabIndex = 50
        Me.Chk_F28.Text = "Fonction 28 "
        Me.Chk_F28.UseVisualStyleBackColor = True
        Me.Chk_F28.Visible = False
        '
        'Chk_F27
        '
        Me.Chk_F27.Enabled = False
        Me.Chk_F27.Location = New System.Drawing.Point(0, 399)
        Me.Chk_F27.Name = "Chk_F27"
        Me.Chk_F27.Size = New System.Drawing.Size(88, 19)
        Me.Chk_F27.TabIndex = 51
        Me.Chk_F27.Text = "Fonction 27"
        Me.Chk_F27.UseVisualStyleBackColor = True
        Me.Chk_F27.Visible = False
        '
        'Frm_Panneau_Commande_DCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(273, 418)
        Me.Controls.Add(Me.Chk_F27)
        Me.Controls.Add(Me.Chk_F28)
        Me.Controls.Add(Me.Chk_F26)
        Me.Controls.Add(Me.Chk_F23)
        Me.Controls.Add(Me.Chk_F25)
        Me.Controls.Add(Me.Chk_F22)
        Me.Controls.Add(Me.Chk_F24)
        Me.Controls.Add(Me.Chk_F21)
        Me.Controls.Add(Me.Chk_F20)
        Me.Controls.Add(Me.Chk_F17)
        Me.Controls.Add(Me.Chk_F19)
        Me.Controls.Add(Me.Chk_F16)
        Me.Controls.Add(Me.Chk_F18)
        Me.Controls.Add(Me.Chk_F15)
        Me.Controls.Add(Me.Chk_F14)
        Me.Controls.Add(Me.Chk_F11)
        Me.Controls.Add(Me.Chk_F13)
        Me.Controls.Add(Me.Chk_F10)
        Me.Controls.Add(Me.Chk_F12)
        Me.Controls.Add(Me.Chk_F9)
        Me.Controls.Add(Me.Lbl_Num_Convoi)
        Me.Controls.Add(Me.Btn_Arret)
        Me.Controls.Add(Me.Chk_F8)
        Me.Controls.Add(Me.Chk_F5)
        Me.Controls.Add(Me.Chk_F7)
        Me.Controls.Add(Me.Chk_F4)
        Me.Controls.Add(Me.Chk_F2)
        Me.Controls.Add(Me.Chk_F1)
        Me.Controls.Add(Me.Chk_F6)
        Me.Controls.Add(Me.Chk_F3)
        Me.Controls.Add(Me.Chk_FL)
        Me.Controls.Add(Me.Lbl_Nom_Iti)
        Me.Controls.Add(Me.Lbl_Itineraire)
        Me.Controls.Add(Me.Btr_Inverse)
        Me.Controls.Add(Me.Btr_Normal)
        Me.Controls.Add(Me.Lbl_Sens)
        Me.Controls.Add(Me.Lbl_Vitesse)
        Me.Controls.Add(Me.Lbl_Aff_Vitesse)
        Me.Controls.Add(Me.Lbl_Num_Panneau)
        Me.Controls.Add(Me.Vsb_Reg_Vitesse)
        Me.Controls.Add(Me.Lbl_Adresse_Machine)
        Me.Controls.Add(Me.Lbl_Adresse)
        Me.Controls.Add(Me.Lbl_Num_Machine)
        Me.Controls.Add(Me.Lbl_Machine)
        Me.Controls.Add(Me.Lbl_Num_commande)
        Me.Controls.Add(Me.Pic_Picture1)
        Me.Controls.Add(Me.Liste_Machine)
        Me.Controls.Add(Me.Btn_Sel)
        Me.Location = New System.Drawing.Point(700, 165)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(300, 600)
        Me.Name = "Frm_Panneau_Commande_DCC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Non attribué"
        CType(Me.Pic_Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Sel As System.Windows.Forms.Button
    Friend WithEvents Liste_Machine As System.Windows.Forms.ListBox
    Friend WithEvents Pic_Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_Num_commande As System.Windows.Forms.Label
    Friend WithEvents Lbl_Machine As System.Windows.Forms.Label
    Friend WithEvents Lbl_Num_Machine As System.Windows.Forms.Label
    Friend WithEvents Lbl_Adresse As System.Windows.Forms.Label
    Friend WithEvents Lbl_Adresse_Machine As System.Windows.Forms.Label
    Friend WithEvents Lbl_Num_Panneau As System.Windows.Forms.Label
    Friend WithEvents Lbl_Aff_Vitesse As System.Windows.Forms.Label
    Friend WithEvents Lbl_Vitesse As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sens As System.Windows.Forms.Label
    Friend WithEvents Btr_Normal As System.Windows.Forms.RadioButton
    Friend WithEvents Btr_Inverse As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_Itineraire As System.Windows.Forms.Label
    Friend WithEvents Lbl_Nom_Iti As System.Windows.Forms.Label
    Friend WithEvents Chk_FL As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F6 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F4 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F7 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F5 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F8 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Arret As System.Windows.Forms.Button
    Friend WithEvents Lbl_Num_Convoi As System.Windows.Forms.Label
    Friend WithEvents Chk_F14 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F11 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F13 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F10 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F12 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F9 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F20 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F17 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F19 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F16 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F18 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F15 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F26 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F23 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F25 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F22 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F24 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F21 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F28 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_F27 As System.Windows.Forms.CheckBox
    Friend WithEvents Vsb_Reg_Vitesse As System.Windows.Forms.VScrollBar
End Class
