<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form8
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Label1 = New Label()
        Panel1 = New Panel()
        RadioButton3 = New RadioButton()
        RadioButton2 = New RadioButton()
        RadioButton1 = New RadioButton()
        Label2 = New Label()
        Panel2 = New Panel()
        RadioButton5 = New RadioButton()
        RadioButton4 = New RadioButton()
        Button1 = New Button()
        Button2 = New Button()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label1.ForeColor = Color.Blue
        Label1.Location = New Point(187, 25)
        Label1.Name = "Label1"
        Label1.Size = New Size(262, 48)
        Label1.TabIndex = 0
        Label1.Text = "Escolha o método para a " & vbCrLf & "solução básica inicial:"
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(RadioButton3)
        Panel1.Controls.Add(RadioButton2)
        Panel1.Controls.Add(RadioButton1)
        Panel1.Location = New Point(187, 93)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(320, 141)
        Panel1.TabIndex = 1
        ' 
        ' RadioButton3
        ' 
        RadioButton3.AutoSize = True
        RadioButton3.Checked = True
        RadioButton3.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton3.ForeColor = Color.Teal
        RadioButton3.Location = New Point(23, 110)
        RadioButton3.Name = "RadioButton3"
        RadioButton3.Size = New Size(88, 28)
        RadioButton3.TabIndex = 2
        RadioButton3.TabStop = True
        RadioButton3.Text = "Vogel"
        RadioButton3.UseVisualStyleBackColor = True
        ' 
        ' RadioButton2
        ' 
        RadioButton2.AutoSize = True
        RadioButton2.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton2.ForeColor = Color.FromArgb(CByte(128), CByte(64), CByte(0))
        RadioButton2.Location = New Point(23, 60)
        RadioButton2.Name = "RadioButton2"
        RadioButton2.Size = New Size(167, 28)
        RadioButton2.TabIndex = 1
        RadioButton2.Text = "Custo Mínimo"
        RadioButton2.UseVisualStyleBackColor = True
        ' 
        ' RadioButton1
        ' 
        RadioButton1.AutoSize = True
        RadioButton1.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton1.ForeColor = Color.Green
        RadioButton1.Location = New Point(23, 16)
        RadioButton1.Name = "RadioButton1"
        RadioButton1.Size = New Size(185, 28)
        RadioButton1.TabIndex = 0
        RadioButton1.Text = "Canto Noroeste"
        RadioButton1.TextImageRelation = TextImageRelation.ImageAboveText
        RadioButton1.UseVisualStyleBackColor = True
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label2.ForeColor = Color.Blue
        Label2.Location = New Point(187, 263)
        Label2.Name = "Label2"
        Label2.Size = New Size(89, 24)
        Label2.TabIndex = 2
        Label2.Text = "Ojetivo:"
        ' 
        ' Panel2
        ' 
        Panel2.Controls.Add(RadioButton5)
        Panel2.Controls.Add(RadioButton4)
        Panel2.Location = New Point(187, 302)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(250, 125)
        Panel2.TabIndex = 3
        ' 
        ' RadioButton5
        ' 
        RadioButton5.AutoSize = True
        RadioButton5.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton5.ForeColor = Color.FromArgb(CByte(192), CByte(0), CByte(0))
        RadioButton5.Location = New Point(13, 70)
        RadioButton5.Name = "RadioButton5"
        RadioButton5.Size = New Size(130, 28)
        RadioButton5.TabIndex = 1
        RadioButton5.Text = "Maxmizar"
        RadioButton5.UseVisualStyleBackColor = True
        ' 
        ' RadioButton4
        ' 
        RadioButton4.AutoSize = True
        RadioButton4.Checked = True
        RadioButton4.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        RadioButton4.ForeColor = Color.Green
        RadioButton4.Location = New Point(13, 13)
        RadioButton4.Name = "RadioButton4"
        RadioButton4.Size = New Size(131, 28)
        RadioButton4.TabIndex = 0
        RadioButton4.TabStop = True
        RadioButton4.Text = "Minimizar"
        RadioButton4.UseVisualStyleBackColor = True
        ' 
        ' Button1
        ' 
        Button1.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(255))
        Button1.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Button1.Location = New Point(55, 448)
        Button1.Name = "Button1"
        Button1.Size = New Size(151, 56)
        Button1.TabIndex = 4
        Button1.Text = "Continuar"
        Button1.UseVisualStyleBackColor = False
        ' 
        ' Button2
        ' 
        Button2.BackColor = Color.Yellow
        Button2.Font = New Font("Tahoma", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Button2.Location = New Point(413, 448)
        Button2.Name = "Button2"
        Button2.Size = New Size(151, 56)
        Button2.TabIndex = 5
        Button2.Text = "Voltar"
        Button2.UseVisualStyleBackColor = False
        ' 
        ' Form8
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(662, 512)
        Controls.Add(Button2)
        Controls.Add(Button1)
        Controls.Add(Panel2)
        Controls.Add(Label2)
        Controls.Add(Panel1)
        Controls.Add(Label1)
        Name = "Form8"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Transportes"
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
