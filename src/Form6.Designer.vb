<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form6
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Label1 = New Label()
        Label2 = New Label()
        Button1 = New Button()
        Button2 = New Button()
        RadioButton2 = New RadioButton()
        RadioButton3 = New RadioButton()
        RadioButton4 = New RadioButton()
        RadioButton5 = New RadioButton()
        RadioButton6 = New RadioButton()
        RadioButton7 = New RadioButton()
        RadioButton8 = New RadioButton()
        RadioButton9 = New RadioButton()
        RadioButton10 = New RadioButton()
        Panel1 = New Panel()
        RadioButton20 = New RadioButton()
        RadioButton19 = New RadioButton()
        RadioButton18 = New RadioButton()
        RadioButton17 = New RadioButton()
        RadioButton16 = New RadioButton()
        RadioButton15 = New RadioButton()
        RadioButton14 = New RadioButton()
        RadioButton13 = New RadioButton()
        RadioButton12 = New RadioButton()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        Label1.ForeColor = Color.Red
        Label1.Location = New Point(182, 42)
        Label1.Name = "Label1"
        Label1.Size = New Size(255, 28)
        Label1.TabIndex = 0
        Label1.Text = "Quantas Fontes (F) ?"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        Label2.ForeColor = Color.Blue
        Label2.Location = New Point(182, 201)
        Label2.Name = "Label2"
        Label2.Size = New Size(282, 28)
        Label2.TabIndex = 1
        Label2.Text = "Quantos Destinos (D) ?"
        ' 
        ' Button1
        ' 
        Button1.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(255))
        Button1.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        Button1.Location = New Point(108, 354)
        Button1.Name = "Button1"
        Button1.Size = New Size(161, 49)
        Button1.TabIndex = 2
        Button1.Text = "Continuar"
        Button1.UseVisualStyleBackColor = False
        ' 
        ' Button2
        ' 
        Button2.BackColor = Color.Yellow
        Button2.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        Button2.Location = New Point(414, 354)
        Button2.Name = "Button2"
        Button2.Size = New Size(161, 49)
        Button2.TabIndex = 3
        Button2.Text = "Voltar"
        Button2.UseVisualStyleBackColor = False
        ' 
        ' RadioButton2
        ' 
        RadioButton2.AutoSize = True
        RadioButton2.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton2.Location = New Point(108, 77)
        RadioButton2.Name = "RadioButton2"
        RadioButton2.Size = New Size(48, 32)
        RadioButton2.TabIndex = 5
        RadioButton2.TabStop = True
        RadioButton2.Text = "2"
        RadioButton2.UseVisualStyleBackColor = True
        ' 
        ' RadioButton3
        ' 
        RadioButton3.AutoSize = True
        RadioButton3.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton3.Location = New Point(182, 77)
        RadioButton3.Name = "RadioButton3"
        RadioButton3.Size = New Size(48, 32)
        RadioButton3.TabIndex = 6
        RadioButton3.TabStop = True
        RadioButton3.Text = "3"
        RadioButton3.UseVisualStyleBackColor = True
        ' 
        ' RadioButton4
        ' 
        RadioButton4.AutoSize = True
        RadioButton4.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton4.Location = New Point(270, 77)
        RadioButton4.Name = "RadioButton4"
        RadioButton4.Size = New Size(48, 32)
        RadioButton4.TabIndex = 7
        RadioButton4.TabStop = True
        RadioButton4.Text = "4"
        RadioButton4.UseVisualStyleBackColor = True
        ' 
        ' RadioButton5
        ' 
        RadioButton5.AutoSize = True
        RadioButton5.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton5.Location = New Point(354, 77)
        RadioButton5.Name = "RadioButton5"
        RadioButton5.Size = New Size(48, 32)
        RadioButton5.TabIndex = 8
        RadioButton5.TabStop = True
        RadioButton5.Text = "5"
        RadioButton5.UseVisualStyleBackColor = True
        ' 
        ' RadioButton6
        ' 
        RadioButton6.AutoSize = True
        RadioButton6.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton6.Location = New Point(428, 77)
        RadioButton6.Name = "RadioButton6"
        RadioButton6.Size = New Size(48, 32)
        RadioButton6.TabIndex = 9
        RadioButton6.TabStop = True
        RadioButton6.Text = "6"
        RadioButton6.UseVisualStyleBackColor = True
        ' 
        ' RadioButton7
        ' 
        RadioButton7.AutoSize = True
        RadioButton7.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton7.Location = New Point(108, 139)
        RadioButton7.Name = "RadioButton7"
        RadioButton7.Size = New Size(48, 32)
        RadioButton7.TabIndex = 10
        RadioButton7.TabStop = True
        RadioButton7.Text = "7"
        RadioButton7.UseVisualStyleBackColor = True
        ' 
        ' RadioButton8
        ' 
        RadioButton8.AutoSize = True
        RadioButton8.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton8.Location = New Point(182, 139)
        RadioButton8.Name = "RadioButton8"
        RadioButton8.Size = New Size(48, 32)
        RadioButton8.TabIndex = 11
        RadioButton8.TabStop = True
        RadioButton8.Text = "8"
        RadioButton8.UseVisualStyleBackColor = True
        ' 
        ' RadioButton9
        ' 
        RadioButton9.AutoSize = True
        RadioButton9.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton9.Location = New Point(270, 139)
        RadioButton9.Name = "RadioButton9"
        RadioButton9.Size = New Size(48, 32)
        RadioButton9.TabIndex = 12
        RadioButton9.TabStop = True
        RadioButton9.Text = "9"
        RadioButton9.UseVisualStyleBackColor = True
        ' 
        ' RadioButton10
        ' 
        RadioButton10.AutoSize = True
        RadioButton10.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton10.Location = New Point(354, 139)
        RadioButton10.Name = "RadioButton10"
        RadioButton10.Size = New Size(63, 32)
        RadioButton10.TabIndex = 13
        RadioButton10.TabStop = True
        RadioButton10.Text = "10"
        RadioButton10.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(RadioButton20)
        Panel1.Controls.Add(RadioButton19)
        Panel1.Controls.Add(RadioButton18)
        Panel1.Controls.Add(RadioButton17)
        Panel1.Controls.Add(RadioButton16)
        Panel1.Controls.Add(RadioButton15)
        Panel1.Controls.Add(RadioButton14)
        Panel1.Controls.Add(RadioButton13)
        Panel1.Controls.Add(RadioButton12)
        Panel1.Location = New Point(89, 232)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(449, 116)
        Panel1.TabIndex = 14
        ' 
        ' RadioButton20
        ' 
        RadioButton20.AutoSize = True
        RadioButton20.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton20.Location = New Point(265, 68)
        RadioButton20.Name = "RadioButton20"
        RadioButton20.Size = New Size(63, 32)
        RadioButton20.TabIndex = 9
        RadioButton20.TabStop = True
        RadioButton20.Text = "10"
        RadioButton20.UseVisualStyleBackColor = True
        ' 
        ' RadioButton19
        ' 
        RadioButton19.AutoSize = True
        RadioButton19.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton19.Location = New Point(181, 68)
        RadioButton19.Name = "RadioButton19"
        RadioButton19.Size = New Size(48, 32)
        RadioButton19.TabIndex = 8
        RadioButton19.TabStop = True
        RadioButton19.Text = "9"
        RadioButton19.UseVisualStyleBackColor = True
        ' 
        ' RadioButton18
        ' 
        RadioButton18.AutoSize = True
        RadioButton18.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton18.Location = New Point(93, 68)
        RadioButton18.Name = "RadioButton18"
        RadioButton18.Size = New Size(48, 32)
        RadioButton18.TabIndex = 7
        RadioButton18.TabStop = True
        RadioButton18.Text = "8"
        RadioButton18.UseVisualStyleBackColor = True
        ' 
        ' RadioButton17
        ' 
        RadioButton17.AutoSize = True
        RadioButton17.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton17.Location = New Point(19, 68)
        RadioButton17.Name = "RadioButton17"
        RadioButton17.Size = New Size(48, 32)
        RadioButton17.TabIndex = 6
        RadioButton17.TabStop = True
        RadioButton17.Text = "7"
        RadioButton17.UseVisualStyleBackColor = True
        ' 
        ' RadioButton16
        ' 
        RadioButton16.AutoSize = True
        RadioButton16.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton16.Location = New Point(339, 17)
        RadioButton16.Name = "RadioButton16"
        RadioButton16.Size = New Size(48, 32)
        RadioButton16.TabIndex = 5
        RadioButton16.TabStop = True
        RadioButton16.Text = "6"
        RadioButton16.UseVisualStyleBackColor = True
        ' 
        ' RadioButton15
        ' 
        RadioButton15.AutoSize = True
        RadioButton15.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton15.Location = New Point(265, 17)
        RadioButton15.Name = "RadioButton15"
        RadioButton15.Size = New Size(48, 32)
        RadioButton15.TabIndex = 4
        RadioButton15.TabStop = True
        RadioButton15.Text = "5"
        RadioButton15.UseVisualStyleBackColor = True
        ' 
        ' RadioButton14
        ' 
        RadioButton14.AutoSize = True
        RadioButton14.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton14.Location = New Point(181, 17)
        RadioButton14.Name = "RadioButton14"
        RadioButton14.Size = New Size(48, 32)
        RadioButton14.TabIndex = 3
        RadioButton14.TabStop = True
        RadioButton14.Text = "4"
        RadioButton14.UseVisualStyleBackColor = True
        ' 
        ' RadioButton13
        ' 
        RadioButton13.AutoSize = True
        RadioButton13.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton13.Location = New Point(93, 17)
        RadioButton13.Name = "RadioButton13"
        RadioButton13.Size = New Size(48, 32)
        RadioButton13.TabIndex = 2
        RadioButton13.TabStop = True
        RadioButton13.Text = "3"
        RadioButton13.UseVisualStyleBackColor = True
        ' 
        ' RadioButton12
        ' 
        RadioButton12.AutoSize = True
        RadioButton12.Font = New Font("Tahoma", 13.8F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton12.Location = New Point(19, 17)
        RadioButton12.Name = "RadioButton12"
        RadioButton12.Size = New Size(48, 32)
        RadioButton12.TabIndex = 1
        RadioButton12.TabStop = True
        RadioButton12.Text = "2"
        RadioButton12.UseVisualStyleBackColor = True
        ' 
        ' Form6
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(634, 450)
        Controls.Add(Panel1)
        Controls.Add(RadioButton10)
        Controls.Add(RadioButton9)
        Controls.Add(RadioButton8)
        Controls.Add(RadioButton7)
        Controls.Add(RadioButton6)
        Controls.Add(RadioButton5)
        Controls.Add(RadioButton4)
        Controls.Add(RadioButton3)
        Controls.Add(RadioButton2)
        Controls.Add(Button2)
        Controls.Add(Button1)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Name = "Form6"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Transportes"
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RadioButton20 As RadioButton
    Friend WithEvents RadioButton19 As RadioButton
    Friend WithEvents RadioButton18 As RadioButton
    Friend WithEvents RadioButton17 As RadioButton
    Friend WithEvents RadioButton16 As RadioButton
    Friend WithEvents RadioButton15 As RadioButton
    Friend WithEvents RadioButton14 As RadioButton
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton12 As RadioButton
End Class
