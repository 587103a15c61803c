<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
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
        Botao1 = New Button()
        Botao2 = New Button()
        Botao3 = New Button()
        Botao4 = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Tahoma", 15F, FontStyle.Bold, GraphicsUnit.Point)
        Label1.Location = New Point(179, 27)
        Label1.Margin = New Padding(6, 0, 6, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(0, 30)
        Label1.TabIndex = 0
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Tahoma", 16.2F, FontStyle.Bold, GraphicsUnit.Point)
        Label2.Location = New Point(152, 82)
        Label2.Margin = New Padding(6, 0, 6, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(491, 34)
        Label2.TabIndex = 1
        Label2.Text = "      ESCOLHA O TIPO DE MODELO:"
        ' 
        ' Botao1
        ' 
        Botao1.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(255))
        Botao1.FlatStyle = FlatStyle.Popup
        Botao1.ForeColor = SystemColors.ControlDarkDark
        Botao1.Location = New Point(215, 134)
        Botao1.Margin = New Padding(6, 5, 6, 5)
        Botao1.Name = "Botao1"
        Botao1.Size = New Size(307, 54)
        Botao1.TabIndex = 2
        Botao1.Text = "Programação Linear" & vbCrLf
        Botao1.UseVisualStyleBackColor = False
        ' 
        ' Botao2
        ' 
        Botao2.BackColor = Color.Salmon
        Botao2.FlatStyle = FlatStyle.Popup
        Botao2.Location = New Point(215, 215)
        Botao2.Name = "Botao2"
        Botao2.Size = New Size(306, 54)
        Botao2.TabIndex = 3
        Botao2.Text = "Transportes"
        Botao2.UseVisualStyleBackColor = False
        ' 
        ' Botao3
        ' 
        Botao3.BackColor = Color.Chartreuse
        Botao3.FlatStyle = FlatStyle.Flat
        Botao3.Location = New Point(215, 298)
        Botao3.Name = "Botao3"
        Botao3.Size = New Size(306, 54)
        Botao3.TabIndex = 4
        Botao3.Text = "Atribuição"
        Botao3.UseVisualStyleBackColor = False
        ' 
        ' Botao4
        ' 
        Botao4.BackColor = Color.Red
        Botao4.FlatStyle = FlatStyle.Popup
        Botao4.Location = New Point(215, 404)
        Botao4.Name = "Botao4"
        Botao4.Size = New Size(306, 54)
        Botao4.TabIndex = 5
        Botao4.Text = "Sair do Programa"
        Botao4.UseVisualStyleBackColor = False
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(17F, 33F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.LightGray
        ClientSize = New Size(749, 481)
        Controls.Add(Botao4)
        Controls.Add(Botao3)
        Controls.Add(Botao2)
        Controls.Add(Botao1)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Font = New Font("Tahoma", 16.2F, FontStyle.Bold, GraphicsUnit.Point)
        Margin = New Padding(6, 5, 6, 5)
        Name = "Form1"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Programação Linear"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Botao1 As Button
    Friend WithEvents Botao2 As Button
    Friend WithEvents Botao3 As Button
    Friend WithEvents Botao4 As Button
End Class
