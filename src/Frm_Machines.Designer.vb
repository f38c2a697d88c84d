<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Machines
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
        Me.Menu_Machine = New System.Windows.Forms.MenuStrip()
        Me.Mnu_Modifier = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Nouvelle_Machine = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Supprimer_Machine = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fin_Saisie = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lbl_Sel_Mahine = New System.Windows.Forms.Label()
        Me.Lst_Liste_Machine = New System.Windows.Forms.ListBox()
        Me.Lbl_Numero_Machine = New System.Windows.Forms.Label()
        Me.Lbl_Num_Machine = New System.Windows.Forms.Label()
        Me.Lbl_Nom_Machine = New System.Windows.Forms.Label()
        Me.Txt_Nom = New System.Windows.Forms.TextBox()
        Me.Lbl_Adresse = New System.Windows.Forms.Label()
        Me.Txt_Adresse = New System.Windows.Forms.TextBox()
        Me.Lbl_Chemin = New System.Windows.Forms.Label()
        Me.Txt_Chemin = New System.Windows.Forms.TextBox()
        Me.Btn_chercher = New System.Windows.Forms.Button()
        Me.Lbl_Nb_Crans = New System.Windows.Forms.Label()
        Me.Btr_14 = New System.Windows.Forms.RadioButton()
        Me.Btr_28 = New System.Windows.Forms.RadioButton()
        Me.Lbl_Nom_Fonction_FL = New System.Windows.Forms.Label()
        Me.Txt_FL = New System.Windows.Forms.TextBox()
        Me.Txt_F1 = New System.Windows.Forms.TextBox()
        Me.Lbl_F1 = New System.Windows.Forms.Label()
        Me.Txt_F2 = New System.Windows.Forms.TextBox()
        Me.Lbl_F2 = New System.Windows.Forms.Label()
        Me.Txt_F3 = New System.Windows.Forms.TextBox()
        Me.Lbl_F3 = New System.Windows.Forms.Label()
        Me.Txt_F4 = New System.Windows.Forms.TextBox()
        Me.Lbl_F4 = New System.Windows.Forms.Label()
        Me.Txt_F5 = New System.Windows.Forms.TextBox()
        Me.Lbl_F5 = New System.Windows.Forms.Label()
        Me.Txt_F6 = New System.Windows.Forms.TextBox()
        Me.Lbl_F6 = New System.Windows.Forms.Label()
        Me.Txt_F7 = New System.Windows.Forms.TextBox()
        Me.Lbl_F7 = New System.Windows.Forms.Label()
        Me.Txt_F8 = New System.Windows.Forms.TextBox()
        Me.Lbl_F8 = New System.Windows.Forms.Label()
        Me.Btn_Valide = New System.Windows.Forms.Button()
        Me.Btn_Annule = New System.Windows.Forms.Button()
        Me.Pic_Photo_Loco = New System.Windows.Forms.PictureBox()
        Me.Btr_128 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_F9 = New System.Windows.Forms.TextBox()
        Me.Lbl_F9 = New System.Windows.Forms.Label()
        Me.Txt_F10 = New System.Windows.Forms.TextBox()
        Me.Lbl_F10 = New System.Windows.Forms.Label()
        Me.Txt_F11 = New System.Windows.Forms.TextBox()
        Me.Lbl_F11 = New System.Windows.Forms.Label()
        Me.Txt_F12 = New System.Windows.Forms.TextBox()
        Me.Lbl_F12 = New System.Windows.Forms.Label()
        Me.Txt_F13 = New System.Windows.Forms.TextBox()
        Me.Lbl_F13 = New System.Windows.Forms.Label()
        Me.Txt_F14 = New System.Windows.Forms.TextBox()
        Me.Lbl_F14 = New System.Windows.Forms.Label()
        Me.Txt_F15 = New System.Windows.Forms.TextBox()
        Me.Lbl_F15 = New System.Windows.Forms.Label()
        Me.Txt_F16 = New System.Windows.Forms.TextBox()
        Me.Lbl_F16 = New System.Windows.Forms.Label()
        Me.Txt_F17 = New System.Windows.Forms.TextBox()
        Me.Lbl_F17 = New System.Windows.Forms.Label()
        Me.Txt_F18 = New System.Windows.Forms.TextBox()
        Me.Lbl_F18 = New System.Windows.Forms.Label()
        Me.Txt_F19 = New System.Windows.Forms.TextBox()
        Me.Lbl_F19 = New System.Windows.Forms.Label()
        Me.Txt_F20 = New System.Windows.Forms.TextBox()
        Me.Lbl_F20 = New System.Windows.Forms.Label()
        Me.Txt_F22 = New System.Windows.Forms.TextBox()
        Me.Lbl_F22 = New System.Windows.Forms.Label()
        Me.Txt_F23 = New System.Windows.Forms.TextBox()
        Me.Lbl_F23 = New System.Windows.Forms.Label()
        Me.Txt_F21 = New System.Windows.Forms.TextBox()
        Me.Lbl_F21 = New System.Windows.Forms.Label()
        Me.Txt_F24 = New System.Windows.Forms.TextBox()
        Me.Lbl_F24 = New System.Windows.Forms.Label()
        Me.Txt_F25 = New System.Windows.Forms.TextBox()
        Me.Lbl_F25 = New System.Windows.Forms.Label()
        Me.Txt_F26 = New System.Windows.Forms.TextBox()
        Me.Lbl_F26 = New System.Windows.Forms.Label()
        Me.Txt_F27 = New System.Windows.Forms.TextBox()
        Me.Lbl_F27 = New System.Windows.Forms.Label()
        Me.Txt_F28 = New System.Windows.Forms.TextBox()
        Me.Lbl_F28 = New System.Windows.Forms.Label()
        Me.Menu_Machine.SuspendLayout()
        CType(Me.Pic_Photo_Loco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Menu_Machine
        '
        Me.Menu_Machine.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Modifier, Me.Mnu_Nouvelle_Machine, Me.Mnu_Supprimer_Machine, Me.Mnu_Fin_Saisie})
        Me.Menu_Machine.Location = New System.Drawing.Point(0, 0)
        Me.Menu_Machine.Name = "Menu_Machine"
        Me.Menu_Machine.Padding = New System.Windows.Forms.Padding(9, 2, 0, 2)
        Me.Menu_Machine.Size = New System.Drawing.Size(610, 24)
        Me.Menu_Machine.TabIndex = 0
        Me.Menu_Machine.Text = "MenuStrip1"
        '
        'Mnu_Modifier
        '
        Me.Mnu_Modifier.Name = "Mnu_Modifier"
        Me.Mnu_Modifier.Size = New System.Drawing.Size(136, 20)
        Me.Mnu_Modifier.Text = "&Modifier une machine"
        '
        'Mnu_Nouvelle_Machine
        '
        Me.Mnu_Nouvelle_Machine.Name = "Mnu_Nouvelle_Machine"
        Me.Mnu_Nouvelle_Machine.Size = New System.Drawing.Size(115, 20)
        Me.Mnu_Nouvelle_Machine.Text = "&Nouvelle machine"
        '
        'Mnu_Supprimer_Machine
        '
        Me.Mnu_Supprimer_Machine.Name = "Mnu_Supprimer_Machine"
        Me.Mnu_Supprimer_Machine.Size = New System.Drawing.Size(123, 20)
        Me.Mnu_Supprimer_Machine.Text = "&Supprimer Machine"
        '
        'Mnu_Fin_Saisie
        '
        Me.Mnu_Fin_Saisie.Name = "Mnu_Fin_Saisie"
        Me.Mnu_Fin_Saisie.Size = New System.Drawing.Size(82, 20)
        Me.Mnu_Fin_Saisie.Text = "&Fin de saisie"
        '
        'Lbl_Sel_Mahine
        '
        Me.Lbl_Sel_Mahine.AutoSize = True
        Me.Lbl_Sel_Mahine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Sel_Mahine.Location = New System.Drawing.Point(18, 48)
        Me.Lbl_Sel_Mahine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Sel_Mahine.Name = "Lbl_Sel_Mahine"
        Me.Lbl_Sel_Mahine.Size = New System.Drawing.Size(172, 15)
        Me.Lbl_Sel_Mahine.TabIndex = 1
        Me.Lbl_Sel_Mahine.Text = "Sélectionnez la macchine"
        Me.Lbl_Sel_Mahine.Visible = False
        '
        'Lst_Liste_Machine
        '
        Me.Lst_Liste_Machine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst_Liste_Machine.FormattingEnabled = True
        Me.Lst_Liste_Machine.ItemHeight = 16
        Me.Lst_Liste_Machine.Location = New System.Drawing.Point(198, 48)
        Me.Lst_Liste_Machine.Margin = New System.Windows.Forms.Padding(4)
        Me.Lst_Liste_Machine.Name = "Lst_Liste_Machine"
        Me.Lst_Liste_Machine.Size = New System.Drawing.Size(178, 20)
        Me.Lst_Liste_Machine.TabIndex = 2
        Me.Lst_Liste_Machine.Visible = False
        '
        'Lbl_Numero_Machine
        '
        Me.Lbl_Numero_Machine.AutoSize = True
        Me.Lbl_Numero_Machine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Numero_Machine.Location = New System.Drawing.Point(18, 83)
        Me.Lbl_Numero_Machine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Numero_Machine.Name = "Lbl_Numero_Machine"
        Me.Lbl_Numero_Machine.Size = New System.Drawing.Size(153, 15)
        Me.Lbl_Numero_Machine.TabIndex = 3
        Me.Lbl_Numero_Machine.Text = "Numéro de la machine"
        '
        'Lbl_Num_Machine
        '
        Me.Lbl_Num_Machine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Num_Machine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Num_Machine.Location = New System.Drawing.Point(198, 83)
        Me.Lbl_Num_Machine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Num_Machine.Name = "Lbl_Num_Machine"
        Me.Lbl_Num_Machine.Size = New System.Drawing.Size(38, 15)
        Me.Lbl_Num_Machine.TabIndex = 4
        '
        'Lbl_Nom_Machine
        '
        Me.Lbl_Nom_Machine.AutoSize = True
        Me.Lbl_Nom_Machine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Nom_Machine.Location = New System.Drawing.Point(18, 113)
        Me.Lbl_Nom_Machine.Name = "Lbl_Nom_Machine"
        Me.Lbl_Nom_Machine.Size = New System.Drawing.Size(132, 15)
        Me.Lbl_Nom_Machine.TabIndex = 5
        Me.Lbl_Nom_Machine.Text = "Nom de la Machine"
        '
        'Txt_Nom
        '
        Me.Txt_Nom.Enabled = False
        Me.Txt_Nom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Nom.Location = New System.Drawing.Point(198, 112)
        Me.Txt_Nom.MaxLength = 13
        Me.Txt_Nom.Name = "Txt_Nom"
        Me.Txt_Nom.Size = New System.Drawing.Size(104, 20)
        Me.Txt_Nom.TabIndex = 6
        '
        'Lbl_Adresse
        '
        Me.Lbl_Adresse.AutoSize = True
        Me.Lbl_Adresse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Adresse.Location = New System.Drawing.Point(18, 148)
        Me.Lbl_Adresse.Name = "Lbl_Adresse"
        Me.Lbl_Adresse.Size = New System.Drawing.Size(245, 15)
        Me.Lbl_Adresse.TabIndex = 7
        Me.Lbl_Adresse.Text = "Adresse de la machine de 1 à 10 240"
        '
        'Txt_Adresse
        '
        Me.Txt_Adresse.Enabled = False
        Me.Txt_Adresse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Adresse.Location = New System.Drawing.Point(269, 145)
        Me.Txt_Adresse.MaxLength = 5
        Me.Txt_Adresse.Name = "Txt_Adresse"
        Me.Txt_Adresse.Size = New System.Drawing.Size(44, 21)
        Me.Txt_Adresse.TabIndex = 8
        '
        'Lbl_Chemin
        '
        Me.Lbl_Chemin.AutoSize = True
        Me.Lbl_Chemin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Chemin.Location = New System.Drawing.Point(18, 189)
        Me.Lbl_Chemin.Name = "Lbl_Chemin"
        Me.Lbl_Chemin.Size = New System.Drawing.Size(156, 15)
        Me.Lbl_Chemin.TabIndex = 9
        Me.Lbl_Chemin.Text = "Chemin Photo machine"
        '
        'Txt_Chemin
        '
        Me.Txt_Chemin.Enabled = False
        Me.Txt_Chemin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Chemin.Location = New System.Drawing.Point(180, 186)
        Me.Txt_Chemin.Name = "Txt_Chemin"
        Me.Txt_Chemin.Size = New System.Drawing.Size(244, 21)
        Me.Txt_Chemin.TabIndex = 10
        '
        'Btn_chercher
        '
        Me.Btn_chercher.Enabled = False
        Me.Btn_chercher.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_chercher.Location = New System.Drawing.Point(442, 180)
        Me.Btn_chercher.Name = "Btn_chercher"
        Me.Btn_chercher.Size = New System.Drawing.Size(79, 32)
        Me.Btn_chercher.TabIndex = 11
        Me.Btn_chercher.Text = "Chercher"
        Me.Btn_chercher.UseVisualStyleBackColor = True
        '
        'Lbl_Nb_Crans
        '
        Me.Lbl_Nb_Crans.AutoSize = True
        Me.Lbl_Nb_Crans.Location = New System.Drawing.Point(18, 224)
        Me.Lbl_Nb_Crans.Name = "Lbl_Nb_Crans"
        Me.Lbl_Nb_Crans.Size = New System.Drawing.Size(203, 16)
        Me.Lbl_Nb_Crans.TabIndex = 12
        Me.Lbl_Nb_Crans.Text = "Nombre de crans de vitesse"
        '
        'Btr_14
        '
        Me.Btr_14.AutoSize = True
        Me.Btr_14.Enabled = False
        Me.Btr_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btr_14.Location = New System.Drawing.Point(246, 224)
        Me.Btr_14.Name = "Btr_14"
        Me.Btr_14.Size = New System.Drawing.Size(62, 19)
        Me.Btr_14.TabIndex = 13
        Me.Btr_14.Text = "14 pas"
        Me.Btr_14.UseVisualStyleBackColor = True
        '
        'Btr_28
        '
        Me.Btr_28.AutoSize = True
        Me.Btr_28.Checked = True
        Me.Btr_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btr_28.Location = New System.Drawing.Point(332, 224)
        Me.Btr_28.Name = "Btr_28"
        Me.Btr_28.Size = New System.Drawing.Size(62, 19)
        Me.Btr_28.TabIndex = 14
        Me.Btr_28.TabStop = True
        Me.Btr_28.Text = "28 pas"
        Me.Btr_28.UseVisualStyleBackColor = True
        '
        'Lbl_Nom_Fonction_FL
        '
        Me.Lbl_Nom_Fonction_FL.AutoSize = True
        Me.Lbl_Nom_Fonction_FL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Nom_Fonction_FL.Location = New System.Drawing.Point(14, 288)
        Me.Lbl_Nom_Fonction_FL.Name = "Lbl_Nom_Fonction_FL"
        Me.Lbl_Nom_Fonction_FL.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_Nom_Fonction_FL.TabIndex = 15
        Me.Lbl_Nom_Fonction_FL.Text = "Fonction FL :"
        '
        'Txt_FL
        '
        Me.Txt_FL.Enabled = False
        Me.Txt_FL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_FL.Location = New System.Drawing.Point(104, 285)
        Me.Txt_FL.MaxLength = 10
        Me.Txt_FL.Name = "Txt_FL"
        Me.Txt_FL.Size = New System.Drawing.Size(88, 21)
        Me.Txt_FL.TabIndex = 16
        '
        'Txt_F1
        '
        Me.Txt_F1.Enabled = False
        Me.Txt_F1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F1.Location = New System.Drawing.Point(306, 285)
        Me.Txt_F1.MaxLength = 10
        Me.Txt_F1.Name = "Txt_F1"
        Me.Txt_F1.Size = New System.Drawing.Size(88, 21)
        Me.Txt_F1.TabIndex = 18
        '
        'Lbl_F1
        '
        Me.Lbl_F1.AutoSize = True
        Me.Lbl_F1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F1.Location = New System.Drawing.Point(216, 288)
        Me.Lbl_F1.Name = "Lbl_F1"
        Me.Lbl_F1.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F1.TabIndex = 17
        Me.Lbl_F1.Text = "Fonction F1 :"
        '
        'Txt_F2
        '
        Me.Txt_F2.Enabled = False
        Me.Txt_F2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F2.Location = New System.Drawing.Point(511, 285)
        Me.Txt_F2.MaxLength = 10
        Me.Txt_F2.Name = "Txt_F2"
        Me.Txt_F2.Size = New System.Drawing.Size(88, 21)
        Me.Txt_F2.TabIndex = 20
        '
        'Lbl_F2
        '
        Me.Lbl_F2.AutoSize = True
        Me.Lbl_F2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F2.Location = New System.Drawing.Point(420, 288)
        Me.Lbl_F2.Name = "Lbl_F2"
        Me.Lbl_F2.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F2.TabIndex = 19
        Me.Lbl_F2.Text = "Fonction F2 :"
        '
        'Txt_F3
        '
        Me.Txt_F3.Enabled = False
        Me.Txt_F3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F3.Location = New System.Drawing.Point(104, 312)
        Me.Txt_F3.MaxLength = 10
        Me.Txt_F3.Name = "Txt_F3"
        Me.Txt_F3.Size = New System.Drawing.Size(88, 21)
        Me.Txt_F3.TabIndex = 22
        '
        'Lbl_F3
        '
        Me.Lbl_F3.AutoSize = True
        Me.Lbl_F3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F3.Location = New System.Drawing.Point(14, 315)
        Me.Lbl_F3.Name = "Lbl_F3"
        Me.Lbl_F3.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F3.TabIndex = 21
        Me.Lbl_F3.Text = "Fonction F3 :"
        '
        'Txt_F4
        '
        Me.Txt_F4.Enabled = False
        Me.Txt_F4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F4.Location = New System.Drawing.Point(306, 312)
        Me.Txt_F4.MaxLength = 10
        Me.Txt_F4.Name = "Txt_F4"
        Me.Txt_F4.Size = New System.Drawing.Size(88, 21)
        Me.Txt_F4.TabIndex = 24
        '
        'Lbl_F4
        '
        Me.Lbl_F4.AutoSize = True
        Me.Lbl_F4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F4.Location = New System.Drawing.Point(216, 315)
        Me.Lbl_F4.Name = "Lbl_F4"
        Me.Lbl_F4.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F4.TabIndex = 23
        Me.Lbl_F4.Text = "Fonction F4 :"
        '
        'Txt_F5
        '
        Me.Txt_F5.Enabled = False
        Me.Txt_F5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F5.Location = New System.Drawing.Point(511, 312)
        Me.Txt_F5.MaxLength = 10
        Me.Txt_F5.Name = "Txt_F5"
        Me.Txt_F5.Size = New System.Drawing.Size(88, 21)
        Me.Txt_F5.TabIndex = 26
        '
        'Lbl_F5
        '
        Me.Lbl_F5.AutoSize = True
        Me.Lbl_F5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F5.Location = New System.Drawing.Point(421, 315)
        Me.Lbl_F5.Name = "Lbl_F5"
        Me.Lbl_F5.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F5.TabIndex = 25
        Me.Lbl_F5.Text = "Fonction F5 :"
        '
        'Txt_F6
        '
        Me.Txt_F6.Enabled = False
        Me.Txt_F6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F6.Location = New System.Drawing.Point(104, 339)
        Me.Txt_F6.MaxLength = 10
        Me.Txt_F6.Name = "Txt_F6"
        Me.Txt_F6.Size = New System.Drawing.Size(88, 21)
        Me.Txt_F6.TabIndex = 28
        '
        'Lbl_F6
        '
        Me.Lbl_F6.AutoSize = True
        Me.Lbl_F6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F6.Location = New System.Drawing.Point(13, 342)
        Me.Lbl_F6.Name = "Lbl_F6"
        Me.Lbl_F6.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F6.TabIndex = 27
        Me.Lbl_F6.Text = "Fonction F6 :"
        '
        'Txt_F7
        '
        Me.Txt_F7.Enabled = False
        Me.Txt_F7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F7.Location = New System.Drawing.Point(306, 339)
        Me.Txt_F7.MaxLength = 10
        Me.Txt_F7.Name = "Txt_F7"
        Me.Txt_F7.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F7.TabIndex = 30
        '
        'Lbl_F7
        '
        Me.Lbl_F7.AutoSize = True
        Me.Lbl_F7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F7.Location = New System.Drawing.Point(216, 342)
        Me.Lbl_F7.Name = "Lbl_F7"
        Me.Lbl_F7.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F7.TabIndex = 29
        Me.Lbl_F7.Text = "Fonction F7 :"
        '
        'Txt_F8
        '
        Me.Txt_F8.Enabled = False
        Me.Txt_F8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F8.Location = New System.Drawing.Point(511, 339)
        Me.Txt_F8.MaxLength = 10
        Me.Txt_F8.Name = "Txt_F8"
        Me.Txt_F8.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F8.TabIndex = 32
        '
        'Lbl_F8
        '
        Me.Lbl_F8.AutoSize = True
        Me.Lbl_F8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F8.Location = New System.Drawing.Point(421, 342)
        Me.Lbl_F8.Name = "Lbl_F8"
        Me.Lbl_F8.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F8.TabIndex = 31
        Me.Lbl_F8.Text = "Fonction F8 :"
        '
        'Btn_Valide
        '
        Me.Btn_Valide.Enabled = False
        Me.Btn_Valide.Location = New System.Drawing.Point(119, 571)
        Me.Btn_Valide.Name = "Btn_Valide"
        Me.Btn_Valide.Size = New System.Drawing.Size(71, 28)
        Me.Btn_Valide.TabIndex = 34
        Me.Btn_Valide.Text = "Valider"
        Me.Btn_Valide.UseVisualStyleBackColor = True
        '
        'Btn_Annule
        '
        Me.Btn_Annule.Enabled = False
        Me.Btn_Annule.Location = New System.Drawing.Point(421, 571)
        Me.Btn_Annule.Name = "Btn_Annule"
        Me.Btn_Annule.Size = New System.Drawing.Size(71, 28)
        Me.Btn_Annule.TabIndex = 35
        Me.Btn_Annule.Text = "Annuler"
        Me.Btn_Annule.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_Annule.UseVisualStyleBackColor = True
        '
        'Pic_Photo_Loco
        '
        Me.Pic_Photo_Loco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_Photo_Loco.Location = New System.Drawing.Point(395, 48)
        Me.Pic_Photo_Loco.Name = "Pic_Photo_Loco"
        Me.Pic_Photo_Loco.Size = New System.Drawing.Size(165, 121)
        Me.Pic_Photo_Loco.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Photo_Loco.TabIndex = 36
        Me.Pic_Photo_Loco.TabStop = False
        '
        'Btr_128
        '
        Me.Btr_128.AutoSize = True
        Me.Btr_128.Enabled = False
        Me.Btr_128.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btr_128.Location = New System.Drawing.Point(423, 224)
        Me.Btr_128.Name = "Btr_128"
        Me.Btr_128.Size = New System.Drawing.Size(69, 19)
        Me.Btr_128.TabIndex = 37
        Me.Btr_128.Text = "128 pas"
        Me.Btr_128.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(96, 257)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 15)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Nom de la fonction  (10 caracteres max) :"
        '
        'Txt_F9
        '
        Me.Txt_F9.Enabled = False
        Me.Txt_F9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F9.Location = New System.Drawing.Point(104, 366)
        Me.Txt_F9.MaxLength = 10
        Me.Txt_F9.Name = "Txt_F9"
        Me.Txt_F9.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F9.TabIndex = 40
        '
        'Lbl_F9
        '
        Me.Lbl_F9.AutoSize = True
        Me.Lbl_F9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F9.Location = New System.Drawing.Point(13, 369)
        Me.Lbl_F9.Name = "Lbl_F9"
        Me.Lbl_F9.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_F9.TabIndex = 39
        Me.Lbl_F9.Text = "Fonction F9 :"
        '
        'Txt_F10
        '
        Me.Txt_F10.Enabled = False
        Me.Txt_F10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F10.Location = New System.Drawing.Point(306, 366)
        Me.Txt_F10.MaxLength = 10
        Me.Txt_F10.Name = "Txt_F10"
        Me.Txt_F10.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F10.TabIndex = 42
        '
        'Lbl_F10
        '
        Me.Lbl_F10.AutoSize = True
        Me.Lbl_F10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F10.Location = New System.Drawing.Point(213, 369)
        Me.Lbl_F10.Name = "Lbl_F10"
        Me.Lbl_F10.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F10.TabIndex = 41
        Me.Lbl_F10.Text = "Fonction F10:"
        '
        'Txt_F11
        '
        Me.Txt_F11.Enabled = False
        Me.Txt_F11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F11.Location = New System.Drawing.Point(511, 366)
        Me.Txt_F11.MaxLength = 10
        Me.Txt_F11.Name = "Txt_F11"
        Me.Txt_F11.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F11.TabIndex = 44
        '
        'Lbl_F11
        '
        Me.Lbl_F11.AutoSize = True
        Me.Lbl_F11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F11.Location = New System.Drawing.Point(421, 369)
        Me.Lbl_F11.Name = "Lbl_F11"
        Me.Lbl_F11.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F11.TabIndex = 43
        Me.Lbl_F11.Text = "Fonction F11:"
        '
        'Txt_F12
        '
        Me.Txt_F12.Enabled = False
        Me.Txt_F12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F12.Location = New System.Drawing.Point(104, 393)
        Me.Txt_F12.MaxLength = 10
        Me.Txt_F12.Name = "Txt_F12"
        Me.Txt_F12.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F12.TabIndex = 46
        '
        'Lbl_F12
        '
        Me.Lbl_F12.AutoSize = True
        Me.Lbl_F12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F12.Location = New System.Drawing.Point(13, 396)
        Me.Lbl_F12.Name = "Lbl_F12"
        Me.Lbl_F12.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F12.TabIndex = 45
        Me.Lbl_F12.Text = "Fonction F12:"
        '
        'Txt_F13
        '
        Me.Txt_F13.Enabled = False
        Me.Txt_F13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F13.Location = New System.Drawing.Point(306, 393)
        Me.Txt_F13.MaxLength = 10
        Me.Txt_F13.Name = "Txt_F13"
        Me.Txt_F13.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F13.TabIndex = 48
        '
        'Lbl_F13
        '
        Me.Lbl_F13.AutoSize = True
        Me.Lbl_F13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F13.Location = New System.Drawing.Point(213, 396)
        Me.Lbl_F13.Name = "Lbl_F13"
        Me.Lbl_F13.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F13.TabIndex = 47
        Me.Lbl_F13.Text = "Fonction F13:"
        '
        'Txt_F14
        '
        Me.Txt_F14.Enabled = False
        Me.Txt_F14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F14.Location = New System.Drawing.Point(511, 393)
        Me.Txt_F14.MaxLength = 10
        Me.Txt_F14.Name = "Txt_F14"
        Me.Txt_F14.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F14.TabIndex = 50
        '
        'Lbl_F14
        '
        Me.Lbl_F14.AutoSize = True
        Me.Lbl_F14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F14.Location = New System.Drawing.Point(421, 396)
        Me.Lbl_F14.Name = "Lbl_F14"
        Me.Lbl_F14.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F14.TabIndex = 49
        Me.Lbl_F14.Text = "Fonction F14:"
        '
        'Txt_F15
        '
        Me.Txt_F15.Enabled = False
        Me.Txt_F15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F15.Location = New System.Drawing.Point(104, 420)
        Me.Txt_F15.MaxLength = 10
        Me.Txt_F15.Name = "Txt_F15"
        Me.Txt_F15.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F15.TabIndex = 52
        '
        'Lbl_F15
        '
        Me.Lbl_F15.AutoSize = True
        Me.Lbl_F15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F15.Location = New System.Drawing.Point(14, 423)
        Me.Lbl_F15.Name = "Lbl_F15"
        Me.Lbl_F15.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F15.TabIndex = 51
        Me.Lbl_F15.Text = "Fonction F15:"
        '
        'Txt_F16
        '
        Me.Txt_F16.Enabled = False
        Me.Txt_F16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F16.Location = New System.Drawing.Point(306, 420)
        Me.Txt_F16.MaxLength = 10
        Me.Txt_F16.Name = "Txt_F16"
        Me.Txt_F16.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F16.TabIndex = 54
        '
        'Lbl_F16
        '
        Me.Lbl_F16.AutoSize = True
        Me.Lbl_F16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F16.Location = New System.Drawing.Point(213, 423)
        Me.Lbl_F16.Name = "Lbl_F16"
        Me.Lbl_F16.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F16.TabIndex = 53
        Me.Lbl_F16.Text = "Fonction F16:"
        '
        'Txt_F17
        '
        Me.Txt_F17.Enabled = False
        Me.Txt_F17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F17.Location = New System.Drawing.Point(511, 420)
        Me.Txt_F17.MaxLength = 10
        Me.Txt_F17.Name = "Txt_F17"
        Me.Txt_F17.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F17.TabIndex = 56
        '
        'Lbl_F17
        '
        Me.Lbl_F17.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me.Lbl_F17.AutoSize = True
        Me.Lbl_F17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F17.Location = New System.Drawing.Point(420, 423)
        Me.Lbl_F17.Name = "Lbl_F17"
        Me.Lbl_F17.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F17.TabIndex = 55
        Me.Lbl_F17.Text = "Fonction F17:"
        '
        'Txt_F18
        '
        Me.Txt_F18.Enabled = False
        Me.Txt_F18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F18.Location = New System.Drawing.Point(104, 447)
        Me.Txt_F18.MaxLength = 10
        Me.Txt_F18.Name = "Txt_F18"
        Me.Txt_F18.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F18.TabIndex = 58
        '
        'Lbl_F18
        '
        Me.Lbl_F18.AutoSize = True
        Me.Lbl_F18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F18.Location = New System.Drawing.Point(13, 450)
        Me.Lbl_F18.Name = "Lbl_F18"
        Me.Lbl_F18.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F18.TabIndex = 57
        Me.Lbl_F18.Text = "Fonction F18:"
        '
        'Txt_F19
        '
        Me.Txt_F19.Enabled = False
        Me.Txt_F19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F19.Location = New System.Drawing.Point(306, 447)
        Me.Txt_F19.MaxLength = 10
        Me.Txt_F19.Name = "Txt_F19"
        Me.Txt_F19.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F19.TabIndex = 60
        '
        'Lbl_F19
        '
        Me.Lbl_F19.AutoSize = True
        Me.Lbl_F19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F19.Location = New System.Drawing.Point(213, 450)
        Me.Lbl_F19.Name = "Lbl_F19"
        Me.Lbl_F19.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F19.TabIndex = 59
        Me.Lbl_F19.Text = "Fonction F19:"
        '
        'Txt_F20
        '
        Me.Txt_F20.Enabled = False
        Me.Txt_F20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F20.Location = New System.Drawing.Point(511, 447)
        Me.Txt_F20.MaxLength = 10
        Me.Txt_F20.Name = "Txt_F20"
        Me.Txt_F20.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F20.TabIndex = 62
        '
        'Lbl_F20
        '
        Me.Lbl_F20.AutoSize = True
        Me.Lbl_F20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F20.Location = New System.Drawing.Point(420, 450)
        Me.Lbl_F20.Name = "Lbl_F20"
        Me.Lbl_F20.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F20.TabIndex = 61
        Me.Lbl_F20.Text = "Fonction F20:"
        '
        'Txt_F22
        '
        Me.Txt_F22.Enabled = False
        Me.Txt_F22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F22.Location = New System.Drawing.Point(306, 474)
        Me.Txt_F22.MaxLength = 10
        Me.Txt_F22.Name = "Txt_F22"
        Me.Txt_F22.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F22.TabIndex = 64
        '
        'Lbl_F22
        '
        Me.Lbl_F22.AutoSize = True
        Me.Lbl_F22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F22.Location = New System.Drawing.Point(213, 477)
        Me.Lbl_F22.Name = "Lbl_F22"
        Me.Lbl_F22.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F22.TabIndex = 63
        Me.Lbl_F22.Text = "Fonction F22:"
        '
        'Txt_F23
        '
        Me.Txt_F23.Enabled = False
        Me.Txt_F23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F23.Location = New System.Drawing.Point(511, 474)
        Me.Txt_F23.MaxLength = 10
        Me.Txt_F23.Name = "Txt_F23"
        Me.Txt_F23.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F23.TabIndex = 66
        '
        'Lbl_F23
        '
        Me.Lbl_F23.AutoSize = True
        Me.Lbl_F23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F23.Location = New System.Drawing.Point(420, 477)
        Me.Lbl_F23.Name = "Lbl_F23"
        Me.Lbl_F23.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F23.TabIndex = 65
        Me.Lbl_F23.Text = "Fonction F23:"
        '
        'Txt_F21
        '
        Me.Txt_F21.Enabled = False
        Me.Txt_F21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F21.Location = New System.Drawing.Point(104, 474)
        Me.Txt_F21.MaxLength = 10
        Me.Txt_F21.Name = "Txt_F21"
        Me.Txt_F21.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F21.TabIndex = 68
        '
        'Lbl_F21
        '
        Me.Lbl_F21.AutoSize = True
        Me.Lbl_F21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F21.Location = New System.Drawing.Point(14, 477)
        Me.Lbl_F21.Name = "Lbl_F21"
        Me.Lbl_F21.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F21.TabIndex = 67
        Me.Lbl_F21.Text = "Fonction F21:"
        '
        'Txt_F24
        '
        Me.Txt_F24.Enabled = False
        Me.Txt_F24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F24.Location = New System.Drawing.Point(104, 501)
        Me.Txt_F24.MaxLength = 10
        Me.Txt_F24.Name = "Txt_F24"
        Me.Txt_F24.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F24.TabIndex = 70
        '
        'Lbl_F24
        '
        Me.Lbl_F24.AutoSize = True
        Me.Lbl_F24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F24.Location = New System.Drawing.Point(14, 504)
        Me.Lbl_F24.Name = "Lbl_F24"
        Me.Lbl_F24.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F24.TabIndex = 69
        Me.Lbl_F24.Text = "Fonction F24:"
        '
        'Txt_F25
        '
        Me.Txt_F25.Enabled = False
        Me.Txt_F25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F25.Location = New System.Drawing.Point(306, 501)
        Me.Txt_F25.MaxLength = 10
        Me.Txt_F25.Name = "Txt_F25"
        Me.Txt_F25.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F25.TabIndex = 72
        '
        'Lbl_F25
        '
        Me.Lbl_F25.AutoSize = True
        Me.Lbl_F25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F25.Location = New System.Drawing.Point(213, 504)
        Me.Lbl_F25.Name = "Lbl_F25"
        Me.Lbl_F25.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F25.TabIndex = 71
        Me.Lbl_F25.Text = "Fonction F25:"
        '
        'Txt_F26
        '
        Me.Txt_F26.Enabled = False
        Me.Txt_F26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F26.Location = New System.Drawing.Point(511, 501)
        Me.Txt_F26.MaxLength = 10
        Me.Txt_F26.Name = "Txt_F26"
        Me.Txt_F26.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F26.TabIndex = 74
        '
        'Lbl_F26
        '
        Me.Lbl_F26.AutoSize = True
        Me.Lbl_F26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F26.Location = New System.Drawing.Point(421, 504)
        Me.Lbl_F26.Name = "Lbl_F26"
        Me.Lbl_F26.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F26.TabIndex = 73
        Me.Lbl_F26.Text = "Fonction F26:"
        '
        'Txt_F27
        '
        Me.Txt_F27.Enabled = False
        Me.Txt_F27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F27.Location = New System.Drawing.Point(104, 528)
        Me.Txt_F27.MaxLength = 10
        Me.Txt_F27.Name = "Txt_F27"
        Me.Txt_F27.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F27.TabIndex = 76
        '
        'Lbl_F27
        '
        Me.Lbl_F27.AutoSize = True
        Me.Lbl_F27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F27.Location = New System.Drawing.Point(14, 531)
        Me.Lbl_F27.Name = "Lbl_F27"
        Me.Lbl_F27.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F27.TabIndex = 75
        Me.Lbl_F27.Text = "Fonction F27:"
        '
        'Txt_F28
        '
        Me.Txt_F28.Enabled = False
        Me.Txt_F28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_F28.Location = New System.Drawing.Point(306, 528)
        Me.Txt_F28.MaxLength = 10
        Me.Txt_F28.Name = "Txt_F28"
        Me.Txt_F28.Size = New System.Drawing.Size(87, 21)
        Me.Txt_F28.TabIndex = 78
        '
        'Lbl_F28
        '
        Me.Lbl_F28.AutoSize = True
        Me.Lbl_F28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_F28.Location = New System.Drawing.Point(213, 531)
        Me.Lbl_F28.Name = "Lbl_F28"
        Me.Lbl_F28.Size = New System.Drawing.Size(94, 15)
        Me.Lbl_F28.TabIndex = 77
        Me.Lbl_F28.Text = "Fonction F28:"
        '
        'Frm_Machines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 611)
        Me.Controls.Add(Me.Txt_F28)
        Me.Controls.Add(Me.Lbl_F28)
        Me.Controls.Add(Me.Txt_F27)
        Me.Controls.Add(Me.Lbl_F27)
        Me.Controls.Add(Me.Txt_F26)
        Me.Controls.Add(Me.Lbl_F26)
        Me.Controls.Add(Me.Txt_F25)
        Me.Controls.Add(Me.Lbl_F25)
        Me.Controls.Add(Me.Txt_F24)
        Me.Controls.Add(Me.Lbl_F24)
        Me.Controls.Add(Me.Txt_F21)
        Me.Controls.Add(Me.Lbl_F21)
        Me.Controls.Add(Me.Txt_F23)
        Me.Controls.Add(Me.Lbl_F23)
        Me.Controls.Add(Me.Txt_F22)
        Me.Controls.Add(Me.Lbl_F22)
        Me.Controls.Add(Me.Txt_F20)
        Me.Controls.Add(Me.Lbl_F20)
        Me.Controls.Add(Me.Txt_F19)
        Me.Controls.Add(Me.Lbl_F19)
        Me.Controls.Add(Me.Txt_F18)
        Me.Controls.Add(Me.Lbl_F18)
        Me.Controls.Add(Me.Txt_F17)
        Me.Controls.Add(Me.Lbl_F17)
        Me.Controls.Add(Me.Txt_F16)
        Me.Controls.Add(Me.Lbl_F16)
        Me.Controls.Add(Me.Txt_F15)
        Me.Controls.Add(Me.Lbl_F15)
        Me.Controls.Add(Me.Txt_F14)
        Me.Controls.Add(Me.Lbl_F14)
        Me.Controls.Add(Me.Txt_F13)
        Me.Controls.Add(Me.Lbl_F13)
        Me.Controls.Add(Me.Txt_F12)
        Me.Controls.Add(Me.Lbl_F12)
        Me.Controls.Add(Me.Txt_F11)
        Me.Controls.Add(Me.Lbl_F11)
        Me.Controls.Add(Me.Txt_F10)
        Me.Controls.Add(Me.Lbl_F10)
        Me.Controls.Add(Me.Txt_F9)
        Me.Controls.Add(Me.Lbl_F9)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Btr_128)
        Me.Controls.Add(Me.Pic_Photo_Loco)
        Me.Controls.Add(Me.Btn_Annule)
        Me.Controls.Add(Me.Btn_Valide)
        Me.Controls.Add(Me.Txt_F8)
        Me.Controls.Add(Me.Lbl_F8)
        Me.Controls.Add(Me.Txt_F7)
        Me.Controls.Add(Me.Lbl_F7)
        Me.Controls.Add(Me.Txt_F6)
        Me.Controls.Add(Me.Lbl_F6)
        Me.Controls.Add(Me.Txt_F5)
        Me.Controls.Add(Me.Lbl_F5)
        Me.Controls.Add(Me.Txt_F4)
        Me.Controls.Add(Me.Lbl_F4)
        Me.Controls.Add(Me.Txt_F3)
        Me.Controls.Add(Me.Lbl_F3)
        Me.Controls.Add(Me.Txt_F2)
        Me.Controls.Add(Me.Lbl_F2)
        Me.Controls.Add(Me.Txt_F1)
        Me.Controls.Add(Me.Lbl_F1)
        Me.Controls.Add(Me.Txt_FL)
        Me.Controls.Add(Me.Lbl_Nom_Fonction_FL)
        Me.Controls.Add(Me.Btr_28)
        Me.Controls.Add(Me.Btr_14)
        Me.Controls.Add(Me.Lbl_Nb_Crans)
        Me.Controls.Add(Me.Btn_chercher)
        Me.Controls.Add(Me.Txt_Chemin)
        Me.Controls.Add(Me.Lbl_Chemin)
        Me.Controls.Add(Me.Txt_Adresse)
        Me.Controls.Add(Me.Lbl_Adresse)
        Me.Controls.Add(Me.Txt_Nom)
        Me.Controls.Add(Me.Lbl_Nom_Machine)
        Me.Controls.Add(Me.Lbl_Num_Machine)
        Me.Controls.Add(Me.Lbl_Numero_Machine)
        Me.Controls.Add(Me.Lst_Liste_Machine)
        Me.Controls.Add(Me.Lbl_Sel_Mahine)
        Me.Controls.Add(Me.Menu_Machine)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.Menu_Machine
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Frm_Machines"
        Me.Text = "Configuration des Machines"
        Me.Menu_Machine.ResumeLayout(False)
        Me.Menu_Machine.PerformLayout()
        CType(Me.Pic_Photo_Loco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Menu_Machine As System.Windows.Forms.MenuStrip
    Friend WithEvents Mnu_Modifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Nouvelle_Machine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Supprimer_Machine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fin_Saisie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lbl_Sel_Mahine As System.Windows.Forms.Label
    Friend WithEvents Lst_Liste_Machine As System.Windows.Forms.ListBox
    Friend WithEvents Lbl_Numero_Machine As System.Windows.Forms.Label
    Friend WithEvents Lbl_Num_Machine As System.Windows.Forms.Label
    Friend WithEvents Lbl_Nom_Machine As System.Windows.Forms.Label
    Friend WithEvents Txt_Nom As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Adresse As System.Windows.Forms.Label
    Friend WithEvents Txt_Adresse As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Chemin As System.Windows.Forms.Label
    Friend WithEvents Txt_Chemin As System.Windows.Forms.TextBox
    Friend WithEvents Btn_chercher As System.Windows.Forms.Button
    Friend WithEvents Lbl_Nb_Crans As System.Windows.Forms.Label
    Friend WithEvents Btr_14 As System.Windows.Forms.RadioButton
    Friend WithEvents Btr_28 As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_Nom_Fonction_FL As System.Windows.Forms.Label
    Friend WithEvents Txt_FL As System.Windows.Forms.TextBox
    Friend WithEvents Txt_F1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F1 As System.Windows.Forms.Label
    Friend WithEvents Txt_F2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F2 As System.Windows.Forms.Label
    Friend WithEvents Txt_F3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F3 As System.Windows.Forms.Label
    Friend WithEvents Txt_F4 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F4 As System.Windows.Forms.Label
    Friend WithEvents Txt_F5 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F5 As System.Windows.Forms.Label
    Friend WithEvents Txt_F6 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F6 As System.Windows.Forms.Label
    Friend WithEvents Txt_F7 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F7 As System.Windows.Forms.Label
    Friend WithEvents Txt_F8 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F8 As System.Windows.Forms.Label
    Friend WithEvents Btn_Valide As System.Windows.Forms.Button
    Friend WithEvents Btn_Annule As System.Windows.Forms.Button
    Friend WithEvents Pic_Photo_Loco As System.Windows.Forms.PictureBox
    Friend WithEvents Btr_128 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_F9 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F9 As System.Windows.Forms.Label
    Friend WithEvents Txt_F10 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F10 As System.Windows.Forms.Label
    Friend WithEvents Txt_F11 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F11 As System.Windows.Forms.Label
    Friend WithEvents Txt_F12 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F12 As System.Windows.Forms.Label
    Friend WithEvents Txt_F13 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F13 As System.Windows.Forms.Label
    Friend WithEvents Txt_F14 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F14 As System.Windows.Forms.Label
    Friend WithEvents Txt_F15 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F15 As System.Windows.Forms.Label
    Friend WithEvents Txt_F16 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F16 As System.Windows.Forms.Label
    Friend WithEvents Txt_F17 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F17 As System.Windows.Forms.Label
    Friend WithEvents Txt_F18 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F18 As System.Windows.Forms.Label
    Friend WithEvents Txt_F19 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F19 As System.Windows.Forms.Label
    Friend WithEvents Txt_F20 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_F22 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F22 As System.Windows.Forms.Label
    Friend WithEvents Txt_F23 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F23 As System.Windows.Forms.Label
    Friend WithEvents Txt_F21 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F21 As System.Windows.Forms.Label
    Friend WithEvents Txt_F24 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F24 As System.Windows.Forms.Label
    Friend WithEvents Txt_F25 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F25 As System.Windows.Forms.Label
    Friend WithEvents Txt_F26 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F26 As System.Windows.Forms.Label
    Friend WithEvents Txt_F27 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F27 As System.Windows.Forms.Label
    Friend WithEvents Txt_F28 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_F28 As System.Windows.Forms.Label
    Private WithEvents Lbl_F20 As System.Windows.Forms.Label
End Class
