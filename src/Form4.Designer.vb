<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: a procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New Label()
        Me.Botao13 = New Button()
        Me.Botao14 = New Button()
        Me.FontDialog1 = New FontDialog()
        Me.Opcao1 = New CheckBox()
        Me.Opcao2 = New CheckBox()
        Me.Opcao3 = New CheckBox()
        Me.Opcao4 = New CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New Font("Tahoma", 13.8!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Label1.Location = New Point(118, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(507, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Marque / desmarque as opções desejadas:"
        '
        'Botao13
        '
        Me.Botao13.BackColor = Color.Cyan
        Me.Botao13.Font = New Font("Tahoma", 16.2!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Botao13.Location = New Point(118, 347)
        Me.Botao13.Name = "Botao13"
        Me.Botao13.Size = New Size(173, 56)
        Me.Botao13.TabIndex = 5
        Me.Botao13.Text = "Continuar"
        Me.Botao13.UseVisualStyleBackColor = False
        '
        'Botao14
        '
        Me.Botao14.BackColor = Color.Yellow
        Me.Botao14.Font = New Font("Tahoma", 16.2!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Botao14.Location = New Point(381, 347)
        Me.Botao14.Name = "Botao14"
        Me.Botao14.Size = New Size(160, 56)
        Me.Botao14.TabIndex = 6
        Me.Botao14.Text = "Voltar"
        Me.Botao14.UseVisualStyleBackColor = False
        '
        'Opcao1
        '
        Me.Opcao1.AutoSize = True
        Me.Opcao1.Checked = True
        Me.Opcao1.CheckState = CheckState.Checked
        Me.Opcao1.Font = New Font("Tahoma", 14.25!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Opcao1.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Opcao1.Location = New Point(127, 93)
        Me.Opcao1.Margin = New Padding(3, 4, 3, 4)
        Me.Opcao1.Name = "Opcao1"
        Me.Opcao1.Size = New Size(437, 33)
        Me.Opcao1.TabIndex = 11
        Me.Opcao1.Text = "Mostrar todas as soluções básicas"
        Me.Opcao1.TextAlign = ContentAlignment.TopLeft
        Me.Opcao1.UseVisualStyleBackColor = True
        '
        'Opcao2
        '
        Me.Opcao2.AutoSize = True
        Me.Opcao2.Font = New Font("Tahoma", 14.25!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Opcao2.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Opcao2.Location = New Point(127, 152)
        Me.Opcao2.Margin = New Padding(3, 4, 3, 4)
        Me.Opcao2.Name = "Opcao2"
        Me.Opcao2.Size = New Size(320, 33)
        Me.Opcao2.TabIndex = 12
        Me.Opcao2.Text = "Análise de Sensibilidade"
        Me.Opcao2.UseVisualStyleBackColor = True
        '
        'Opcao3
        '
        Me.Opcao3.AutoSize = True
        Me.Opcao3.Checked = True
        Me.Opcao3.CheckState = CheckState.Checked
        Me.Opcao3.Font = New Font("Tahoma", 14.25!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Opcao3.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Opcao3.Location = New Point(127, 211)
        Me.Opcao3.Margin = New Padding(3, 4, 3, 4)
        Me.Opcao3.Name = "Opcao3"
        Me.Opcao3.Size = New Size(385, 33)
        Me.Opcao3.TabIndex = 13
        Me.Opcao3.Text = "Mostrar todos os coeficientes"
        Me.Opcao3.UseVisualStyleBackColor = True
        '
        'Opcao4
        '
        Me.Opcao4.AutoSize = True
        Me.Opcao4.Font = New Font("Tahoma", 14.25!, FontStyle.Bold, GraphicsUnit.Point)
        Me.Opcao4.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Opcao4.Location = New Point(127, 273)
        Me.Opcao4.Margin = New Padding(3, 4, 3, 4)
        Me.Opcao4.Name = "Opcao4"
        Me.Opcao4.Size = New Size(505, 33)
        Me.Opcao4.TabIndex = 14
        Me.Opcao4.Text = "Manter as variáveis artificiais na fase II"
        Me.Opcao4.UseVisualStyleBackColor = True
        '
        'Form4
        '
        Me.AutoScaleDimensions = New SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(800, 451)
        Me.Controls.Add(Me.Opcao4)
        Me.Controls.Add(Me.Opcao3)
        Me.Controls.Add(Me.Opcao2)
        Me.Controls.Add(Me.Opcao1)
        Me.Controls.Add(Me.Botao14)
        Me.Controls.Add(Me.Botao13)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form4"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Programação Linear"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Botao13 As Button
    Friend WithEvents Botao14 As Button
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents Opcao1 As CheckBox
    Friend WithEvents Opcao2 As CheckBox
    Friend WithEvents Opcao3 As CheckBox
    Friend WithEvents Opcao4 As CheckBox
End Class
