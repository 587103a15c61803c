<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Botao8 = New System.Windows.Forms.Button()
        Me.Botao9 = New System.Windows.Forms.Button()
        Me.Botao10 = New System.Windows.Forms.Button()
        Me.Botao11 = New System.Windows.Forms.Button()
        Me.Botao12 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Botao8
        '
        Me.Botao8.BackColor = System.Drawing.Color.Tomato
        Me.Botao8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Botao8.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao8.Location = New System.Drawing.Point(253, 22)
        Me.Botao8.Name = "Botao8"
        Me.Botao8.Size = New System.Drawing.Size(203, 76)
        Me.Botao8.TabIndex = 0
        Me.Botao8.Text = "Criar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Modelo"
        Me.Botao8.UseVisualStyleBackColor = False
        '
        'Botao9
        '
        Me.Botao9.BackColor = System.Drawing.Color.YellowGreen
        Me.Botao9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Botao9.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao9.Location = New System.Drawing.Point(253, 119)
        Me.Botao9.Name = "Botao9"
        Me.Botao9.Size = New System.Drawing.Size(203, 76)
        Me.Botao9.TabIndex = 1
        Me.Botao9.Text = "Resolver " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Modelo"
        Me.Botao9.UseVisualStyleBackColor = False
        '
        'Botao10
        '
        Me.Botao10.BackColor = System.Drawing.Color.Aquamarine
        Me.Botao10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Botao10.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao10.Location = New System.Drawing.Point(253, 217)
        Me.Botao10.Name = "Botao10"
        Me.Botao10.Size = New System.Drawing.Size(203, 76)
        Me.Botao10.TabIndex = 2
        Me.Botao10.Text = "Editar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Modelo"
        Me.Botao10.UseVisualStyleBackColor = False
        '
        'Botao11
        '
        Me.Botao11.BackColor = System.Drawing.Color.HotPink
        Me.Botao11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Botao11.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao11.Location = New System.Drawing.Point(253, 316)
        Me.Botao11.Name = "Botao11"
        Me.Botao11.Size = New System.Drawing.Size(203, 76)
        Me.Botao11.TabIndex = 3
        Me.Botao11.Text = "A J U D A"
        Me.Botao11.UseVisualStyleBackColor = False
        '
        'Botao12
        '
        Me.Botao12.BackColor = System.Drawing.Color.Yellow
        Me.Botao12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Botao12.Font = New System.Drawing.Font("Tahoma", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Botao12.Location = New System.Drawing.Point(253, 432)
        Me.Botao12.Name = "Botao12"
        Me.Botao12.Size = New System.Drawing.Size(203, 76)
        Me.Botao12.TabIndex = 4
        Me.Botao12.Text = "Voltar"
        Me.Botao12.UseVisualStyleBackColor = False
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 530)
        Me.Controls.Add(Me.Botao12)
        Me.Controls.Add(Me.Botao11)
        Me.Controls.Add(Me.Botao10)
        Me.Controls.Add(Me.Botao9)
        Me.Controls.Add(Me.Botao8)
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Botao8 As Button
    Friend WithEvents Botao9 As Button
    Friend WithEvents Botao10 As Button
    Friend WithEvents Botao11 As Button
    Friend WithEvents Botao12 As Button
End Class
