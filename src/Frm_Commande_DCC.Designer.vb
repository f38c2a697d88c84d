<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Commande_DCC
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
        Me.components = New System.ComponentModel.Container()
        Me.MScomm1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Btn_Ouverture_Port = New System.Windows.Forms.Button()
        Me.Lbl_Vitesse_1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lbl_Numero_Port_DCC = New System.Windows.Forms.TextBox()
        Me.Lbl_Resultat = New System.Windows.Forms.TextBox()
        Me.Timer_Recherche = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Mnu_Fichier = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Nouveau = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Ouvrir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Machine = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Traces = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Traces_Emission = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Traces_Convoi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Traces_Erreur = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Enregistrer = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Enregistrer_Sous = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fichier_Quitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Configuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Configuration_Configuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Configuration_Programmation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Panneau_commande = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lbl_Trace_Act = New System.Windows.Forms.Label()
        Me.Lbl_Erreur_Act = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Lbl_Courant = New System.Windows.Forms.Label()
        Me.Timer_Emission_SPROG = New System.Windows.Forms.Timer(Me.components)
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Btn_Arret_Urgence = New System.Windows.Forms.Button()
        Me.Btn_Demarrer = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Ouverture_Port
        '
        Me.Btn_Ouverture_Port.Location = New System.Drawing.Point(19, 3)
        Me.Btn_Ouverture_Port.Name = "Btn_Ouverture_Port"
        Me.Btn_Ouverture_Port.Size = New System.Drawing.Size(122, 26)
        Me.Btn_Ouverture_Port.TabIndex = 0
        Me.Btn_Ouverture_Port.Text = "Recherche du  port"
        Me.Btn_Ouverture_Port.UseVisualStyleBackColor = True
        '
        'Lbl_Vitesse_1
        '
        Me.Lbl_Vitesse_1.AutoSize = True
        Me.Lbl_Vitesse_1.Location = New System.Drawing.Point(23, 308)
        Me.Lbl_Vitesse_1.Name = "Lbl_Vitesse_1"
        Me.Lbl_Vitesse_1.Size = New System.Drawing.Size(0, 13)
        Me.Lbl_Vitesse_1.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(152, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Numéro de port"
        '
        'Lbl_Numero_Port_DCC
        '
        Me.Lbl_Numero_Port_DCC.Location = New System.Drawing.Point(238, 7)
        Me.Lbl_Numero_Port_DCC.Name = "Lbl_Numero_Port_DCC"
        Me.Lbl_Numero_Port_DCC.Size = New System.Drawing.Size(25, 20)
        Me.Lbl_Numero_Port_DCC.TabIndex = 55
        '
        'Lbl_Resultat
        '
        Me.Lbl_Resultat.Location = New System.Drawing.Point(271, 7)
        Me.Lbl_Resultat.Name = "Lbl_Resultat"
        Me.Lbl_Resultat.Size = New System.Drawing.Size(159, 20)
        Me.Lbl_Resultat.TabIndex = 81
        Me.Lbl_Resultat.Text = "Port DCC fermé"
        Me.Lbl_Resultat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Fichier, Me.Mnu_Configuration, Me.Mnu_Panneau_commande})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(873, 24)
        Me.MenuStrip1.TabIndex = 83
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Mnu_Fichier
        '
        Me.Mnu_Fichier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Fichier_Nouveau, Me.Mnu_Fichier_Ouvrir, Me.Mnu_Fichier_Enregistrer, Me.Mnu_Fichier_Enregistrer_Sous, Me.Mnu_Fichier_Quitter})
        Me.Mnu_Fichier.Name = "Mnu_Fichier"
        Me.Mnu_Fichier.Size = New System.Drawing.Size(54, 20)
        Me.Mnu_Fichier.Text = "Fichier"
        '
        'Mnu_Fichier_Nouveau
        '
        Me.Mnu_Fichier_Nouveau.Name = "Mnu_Fichier_Nouveau"
        Me.Mnu_Fichier_Nouveau.Size = New System.Drawing.Size(152, 22)
        Me.Mnu_Fichier_Nouveau.Text = "Nouveau"
        '
        'Mnu_Fichier_Ouvrir
        '
        Me.Mnu_Fichier_Ouvrir.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Fichier_Machine, Me.Mnu_Fichier_Traces})
        Me.Mnu_Fichier_Ouvrir.Name = "Mnu_Fichier_Ouvrir"
        Me.Mnu_Fichier_Ouvrir.Size = New System.Drawing.Size(152, 22)
        Me.Mnu_Fichier_Ouvrir.Text = "Ouvrir"
        '
        'Mnu_Fichier_Machine
        '
        Me.Mnu_Fichier_Machine.Name = "Mnu_Fichier_Machine"
        Me.Mnu_Fichier_Machine.Size = New System.Drawing.Size(158, 22)
        Me.Mnu_Fichier_Machine.Text = "Fichier Machine"
        '
        'Mnu_Fichier_Traces
        '
        Me.Mnu_Fichier_Traces.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Fichier_Traces_Emission, Me.Mnu_Fichier_Traces_Convoi, Me.Mnu_Fichier_Traces_Erreur})
        Me.Mnu_Fichier_Traces.Name = "Mnu_Fichier_Traces"
        Me.Mnu_Fichier_Traces.Size = New System.Drawing.Size(158, 22)
        Me.Mnu_Fichier_Traces.Text = "Fichier Traces"
        '
        'Mnu_Fichier_Traces_Emission
        '
        Me.Mnu_Fichier_Traces_Emission.Name = "Mnu_Fichier_Traces_Emission"
        Me.Mnu_Fichier_Traces_Emission.Size = New System.Drawing.Size(156, 22)
        Me.Mnu_Fichier_Traces_Emission.Text = "Traces Emission"
        '
        'Mnu_Fichier_Traces_Convoi
        '
        Me.Mnu_Fichier_Traces_Convoi.Name = "Mnu_Fichier_Traces_Convoi"
        Me.Mnu_Fichier_Traces_Convoi.Size = New System.Drawing.Size(156, 22)
        Me.Mnu_Fichier_Traces_Convoi.Text = "Traces Convoi"
        '
        'Mnu_Fichier_Traces_Erreur
        '
        Me.Mnu_Fichier_Traces_Erreur.Name = "Mnu_Fichier_Traces_Erreur"
        Me.Mnu_Fichier_Traces_Erreur.Size = New System.Drawing.Size(156, 22)
        Me.Mnu_Fichier_Traces_Erreur.Text = "Traces Erreur"
        '
        'Mnu_Fichier_Enregistrer
        '
        Me.Mnu_Fichier_Enregistrer.Name = "Mnu_Fichier_Enregistrer"
        Me.Mnu_Fichier_Enregistrer.Size = New System.Drawing.Size(152, 22)
        Me.Mnu_Fichier_Enregistrer.Text = "Enregistrer"
        '
        'Mnu_Fichier_Enregistrer_Sous
        '
        Me.Mnu_Fichier_Enregistrer_Sous.Name = "Mnu_Fichier_Enregistrer_Sous"
        Me.Mnu_Fichier_Enregistrer_Sous.Size = New System.Drawing.Size(152, 22)
        Me.Mnu_Fichier_Enregistrer_Sous.Text = "Enrgistrer Sous"
        '
        'Mnu_Fichier_Quitter
        '
        Me.Mnu_Fichier_Quitter.Name = "Mnu_Fichier_Quitter"
        Me.Mnu_Fichier_Quitter.Size = New System.Drawing.Size(152, 22)
        Me.Mnu_Fichier_Quitter.Text = "Quitter"
        '
        'Mnu_Configuration
        '
        Me.Mnu_Configuration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Configuration_Configuration, Me.Mnu_Configuration_Programmation})
        Me.Mnu_Configuration.Name = "Mnu_Configuration"
        Me.Mnu_Configuration.Size = New System.Drawing.Size(168, 20)
        Me.Mnu_Configuration.Text = "Configuration des machines"
        '
        'Mnu_Configuration_Configuration
        '
        Me.Mnu_Configuration_Configuration.Name = "Mnu_Configuration_Configuration"
        Me.Mnu_Configuration_Configuration.Size = New System.Drawing.Size(200, 22)
        Me.Mnu_Configuration_Configuration.Text = "Configuration"
        '
        'Mnu_Configuration_Programmation
        '
        Me.Mnu_Configuration_Programmation.Name = "Mnu_Configuration_Programmation"
        Me.Mnu_Configuration_Programmation.Size = New System.Drawing.Size(200, 22)
        Me.Mnu_Configuration_Programmation.Text = "Programation décodeur"
        '
        'Mnu_Panneau_commande
        '
        Me.Mnu_Panneau_commande.Name = "Mnu_Panneau_commande"
        Me.Mnu_Panneau_commande.Size = New System.Drawing.Size(147, 20)
        Me.Mnu_Panneau_commande.Text = "Panneau de Commande"
        Me.Mnu_Panneau_commande.Visible = False
        '
        'Lbl_Trace_Act
        '
        Me.Lbl_Trace_Act.AutoSize = True
        Me.Lbl_Trace_Act.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Trace_Act.ForeColor = System.Drawing.Color.Red
        Me.Lbl_Trace_Act.Location = New System.Drawing.Point(710, 88)
        Me.Lbl_Trace_Act.Name = "Lbl_Trace_Act"
        Me.Lbl_Trace_Act.Size = New System.Drawing.Size(0, 20)
        Me.Lbl_Trace_Act.TabIndex = 85
        '
        'Lbl_Erreur_Act
        '
        Me.Lbl_Erreur_Act.AutoSize = True
        Me.Lbl_Erreur_Act.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Erreur_Act.ForeColor = System.Drawing.Color.Red
        Me.Lbl_Erreur_Act.Location = New System.Drawing.Point(428, 88)
        Me.Lbl_Erreur_Act.Name = "Lbl_Erreur_Act"
        Me.Lbl_Erreur_Act.Size = New System.Drawing.Size(0, 20)
        Me.Lbl_Erreur_Act.TabIndex = 86
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(151, 42)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(101, 13)
        Me.Label32.TabIndex = 88
        Me.Label32.Text = "Courant consommé:"
        '
        'Lbl_Courant
        '
        Me.Lbl_Courant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Courant.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Lbl_Courant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Courant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Courant.Location = New System.Drawing.Point(250, 40)
        Me.Lbl_Courant.Name = "Lbl_Courant"
        Me.Lbl_Courant.Size = New System.Drawing.Size(95, 17)
        Me.Lbl_Courant.TabIndex = 90
        Me.Lbl_Courant.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.Btn_Arret_Urgence)
        Me.Panel19.Controls.Add(Me.Btn_Demarrer)
        Me.Panel19.Controls.Add(Me.Lbl_Courant)
        Me.Panel19.Controls.Add(Me.Label32)
        Me.Panel19.Controls.Add(Me.Lbl_Resultat)
        Me.Panel19.Controls.Add(Me.Lbl_Numero_Port_DCC)
        Me.Panel19.Controls.Add(Me.Label3)
        Me.Panel19.Controls.Add(Me.Btn_Ouverture_Port)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 23)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(873, 81)
        Me.Panel19.TabIndex = 99
        '
        'Btn_Arret_Urgence
        '
        Me.Btn_Arret_Urgence.BackColor = System.Drawing.Color.Red
        Me.Btn_Arret_Urgence.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Arret_Urgence.Location = New System.Drawing.Point(368, 37)
        Me.Btn_Arret_Urgence.Name = "Btn_Arret_Urgence"
        Me.Btn_Arret_Urgence.Size = New System.Drawing.Size(326, 43)
        Me.Btn_Arret_Urgence.TabIndex = 92
        Me.Btn_Arret_Urgence.Text = "ARRET D'URGENCE"
        Me.Btn_Arret_Urgence.UseVisualStyleBackColor = False
        Me.Btn_Arret_Urgence.Visible = False
        '
        'Btn_Demarrer
        '
        Me.Btn_Demarrer.BackColor = System.Drawing.Color.Lime
        Me.Btn_Demarrer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Demarrer.Location = New System.Drawing.Point(32, 35)
        Me.Btn_Demarrer.Name = "Btn_Demarrer"
        Me.Btn_Demarrer.Size = New System.Drawing.Size(87, 35)
        Me.Btn_Demarrer.TabIndex = 91
        Me.Btn_Demarrer.Text = "Démarrer"
        Me.Btn_Demarrer.UseVisualStyleBackColor = False
        Me.Btn_Demarrer.Visible = False
        '
        'Frm_Commande_DCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(873, 740)
        Me.Controls.Add(Me.Panel19)
        Me.Controls.Add(Me.Lbl_Erreur_Act)
        Me.Controls.Add(Me.Lbl_Trace_Act)
        Me.Controls.Add(Me.Lbl_Vitesse_1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Frm_Commande_DCC"
        Me.Text = "Commande DCC fonction s étendues"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MScomm1 As System.IO.Ports.SerialPort
    Friend WithEvents Btn_Ouverture_Port As System.Windows.Forms.Button
    Friend WithEvents Lbl_Vitesse_1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Numero_Port_DCC As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Resultat As System.Windows.Forms.TextBox
    Friend WithEvents Timer_Recherche As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Mnu_Fichier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Ouvrir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Enregistrer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Enregistrer_Sous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Quitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Configuration_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Configuration_Programmation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Machine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Traces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Traces_Emission As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Traces_Convoi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fichier_Traces_Erreur As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lbl_Trace_Act As System.Windows.Forms.Label
    Friend WithEvents Lbl_Erreur_Act As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Courant As System.Windows.Forms.Label
    Friend WithEvents Timer_Emission_SPROG As System.Windows.Forms.Timer
    Friend WithEvents Mnu_Panneau_commande As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Btn_Arret_Urgence As System.Windows.Forms.Button
    Friend WithEvents Btn_Demarrer As System.Windows.Forms.Button
    Friend WithEvents Mnu_Fichier_Nouveau As System.Windows.Forms.ToolStripMenuItem

End Class
