<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Boite_Message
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Boite_Message))
        Me.Btn_OUI = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_NON = New System.Windows.Forms.Button()
        Me.Lbl_Message = New System.Windows.Forms.Label()
        Me.Pic_Image_4 = New System.Windows.Forms.PictureBox()
        Me.Pic_Image_1 = New System.Windows.Forms.PictureBox()
        Me.Pic_Image_2 = New System.Windows.Forms.PictureBox()
        Me.Pic_Image_3 = New System.Windows.Forms.PictureBox()
        CType(Me.Pic_Image_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Image_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Image_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Image_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_OUI
        '
        Me.Btn_OUI.Location = New System.Drawing.Point(73, 113)
        Me.Btn_OUI.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_OUI.Name = "Btn_OUI"
        Me.Btn_OUI.Size = New System.Drawing.Size(60, 35)
        Me.Btn_OUI.TabIndex = 0
        Me.Btn_OUI.Text = "OUI"
        Me.Btn_OUI.UseVisualStyleBackColor = True
        Me.Btn_OUI.Visible = False
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(190, 113)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(60, 35)
        Me.Btn_OK.TabIndex = 1
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        Me.Btn_OK.Visible = False
        '
        'Btn_NON
        '
        Me.Btn_NON.Location = New System.Drawing.Point(301, 113)
        Me.Btn_NON.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_NON.Name = "Btn_NON"
        Me.Btn_NON.Size = New System.Drawing.Size(60, 35)
        Me.Btn_NON.TabIndex = 2
        Me.Btn_NON.Text = "NON"
        Me.Btn_NON.UseVisualStyleBackColor = True
        Me.Btn_NON.Visible = False
        '
        'Lbl_Message
        '
        Me.Lbl_Message.AutoSize = True
        Me.Lbl_Message.Location = New System.Drawing.Point(120, 40)
        Me.Lbl_Message.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Message.Name = "Lbl_Message"
        Me.Lbl_Message.Size = New System.Drawing.Size(0, 20)
        Me.Lbl_Message.TabIndex = 3
        '
        'Pic_Image_4
        '
        Me.Pic_Image_4.Image = CType(resources.GetObject("Pic_Image_4.Image"), System.Drawing.Image)
        Me.Pic_Image_4.Location = New System.Drawing.Point(18, 18)
        Me.Pic_Image_4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Pic_Image_4.Name = "Pic_Image_4"
        Me.Pic_Image_4.Size = New System.Drawing.Size(50, 50)
        Me.Pic_Image_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Image_4.TabIndex = 4
        Me.Pic_Image_4.TabStop = False
        Me.Pic_Image_4.Visible = False
        '
        'Pic_Image_1
        '
        Me.Pic_Image_1.Image = CType(resources.GetObject("Pic_Image_1.Image"), System.Drawing.Image)
        Me.Pic_Image_1.Location = New System.Drawing.Point(18, 18)
        Me.Pic_Image_1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Pic_Image_1.Name = "Pic_Image_1"
        Me.Pic_Image_1.Size = New System.Drawing.Size(50, 50)
        Me.Pic_Image_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Image_1.TabIndex = 5
        Me.Pic_Image_1.TabStop = False
        Me.Pic_Image_1.Visible = False
        '
        'Pic_Image_2
        '
        Me.Pic_Image_2.Image = CType(resources.GetObject("Pic_Image_2.Image"), System.Drawing.Image)
        Me.Pic_Image_2.Location = New System.Drawing.Point(18, 18)
        Me.Pic_Image_2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Pic_Image_2.Name = "Pic_Image_2"
        Me.Pic_Image_2.Size = New System.Drawing.Size(50, 50)
        Me.Pic_Image_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Image_2.TabIndex = 6
        Me.Pic_Image_2.TabStop = False
        Me.Pic_Image_2.Visible = False
        '
        'Pic_Image_3
        '
        Me.Pic_Image_3.Image = CType(resources.GetObject("Pic_Image_3.Image"), System.Drawing.Image)
        Me.Pic_Image_3.Location = New System.Drawing.Point(18, 18)
        Me.Pic_Image_3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Pic_Image_3.Name = "Pic_Image_3"
        Me.Pic_Image_3.Size = New System.Drawing.Size(50, 50)
        Me.Pic_Image_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Image_3.TabIndex = 7
        Me.Pic_Image_3.TabStop = False
        Me.Pic_Image_3.Visible = False
        '
        'Boite_Message
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 162)
        Me.Controls.Add(Me.Pic_Image_3)
        Me.Controls.Add(Me.Pic_Image_2)
        Me.Controls.Add(Me.Pic_Image_1)
        Me.Controls.Add(Me.Pic_Image_4)
        Me.Controls.Add(Me.Lbl_Message)
        Me.Controls.Add(Me.Btn_NON)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_OUI)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Boite_Message"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.Pic_Image_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Image_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Image_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Image_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_OUI As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_NON As System.Windows.Forms.Button
    Friend WithEvents Lbl_Message As System.Windows.Forms.Label
    Friend WithEvents Pic_Image_4 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Image_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Image_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Image_3 As System.Windows.Forms.PictureBox
End Class
