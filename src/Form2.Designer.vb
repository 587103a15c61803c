<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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

	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.Botao5 = New System.Windows.Forms.Button()
        Me.Botao6 = New System.Windows.Forms.Button()
        Me.Botao7 = New System.Windows.Forms.Button()
        Me.Entrada = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Botao5
        '
        Me.Botao5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Botao5.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao5.ForeColor = System.Drawing.Color.Black
        Me.Botao5.Location = New System.Drawing.Point(61, 25)
        Me.Botao5.Name = "Botao5"
        Me.Botao5.Size = New System.Drawing.Size(162, 79)
        Me.Botao5.TabIndex = 0
        Me.Botao5.Text = "Salvar o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Modelo"
        Me.Botao5.UseVisualStyleBackColor = False
        '
        'Botao6
        '
        Me.Botao6.BackColor = System.Drawing.Color.GreenYellow
        Me.Botao6.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao6.Location = New System.Drawing.Point(283, 25)
        Me.Botao6.Name = "Botao6"
        Me.Botao6.Size = New System.Drawing.Size(195, 79)
        Me.Botao6.TabIndex = 1
        Me.Botao6.Text = "Mostrar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Exemplo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Botao6.UseVisualStyleBackColor = False
        '
        'Botao7
        '
        Me.Botao7.BackColor = System.Drawing.Color.Yellow
        Me.Botao7.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao7.Location = New System.Drawing.Point(545, 22)
        Me.Botao7.Name = "Botao7"
        Me.Botao7.Size = New System.Drawing.Size(157, 79)
        Me.Botao7.TabIndex = 2
        Me.Botao7.Text = "Voltar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Botao7.UseVisualStyleBackColor = False
        '
        'Entrada
        '
        Me.Entrada.AcceptsReturn = True
        Me.Entrada.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Entrada.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Entrada.ForeColor = System.Drawing.Color.Blue
        Me.Entrada.Location = New System.Drawing.Point(12, 121)
        Me.Entrada.Multiline = True
        Me.Entrada.Name = "Entrada"
        Me.Entrada.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Entrada.ShortcutsEnabled = False
        Me.Entrada.Size = New System.Drawing.Size(728, 328)
        Me.Entrada.TabIndex = 3
        Me.Entrada.WordWrap = False
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(817, 497)
        Me.Controls.Add(Me.Entrada)
        Me.Controls.Add(Me.Botao7)
        Me.Controls.Add(Me.Botao6)
        Me.Controls.Add(Me.Botao5)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Programação Linear - Entrada de dados"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Botao5 As Button
    Friend WithEvents Botao6 As Button
    Friend WithEvents Botao7 As Button
    Friend WithEvents Entrada As TextBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
