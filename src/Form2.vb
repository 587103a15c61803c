' Lets the user type a linear programming model into Entrada, with Botao6 toggling a sample model
' in and out. Botao5 appends a final line break, turns dots into commas and copies the text to
' Form1.Dados. It then runs Module1.Zerar, Module1.Verificar and Learquivo, and stops if
' Form1.Chaverro is 1; otherwise it writes Form1.Dados to the chosen .pl file and returns to
' Form3.
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Web.WebView2.Core
Public Class Form2
    ''' <summary>
    ''' Botao6 toggle state: 0 means the box holds no example, 1 means the example is shown.
    ''' </summary>
    Dim Chave As Int16
    Dim resp As String
    Dim m As Integer
    Dim aux As String
    Dim XXX As String
    Dim aux22 As String
    Dim SalvaArq As New SaveFileDialog
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Form1.Hide()
        ' Only when ChaveE is "N" is the box cleared and Botao6 shown.
        If Form1.ChaveE = "N" Then
            Entrada.Text = ""
            Call New ToolTip With {.ShowAlways = True}.SetToolTip(Entrada, "Click aqui e digite o modelo")
            Chave = 0
            Botao6.Visible = True
        End If
    End Sub
    Private Sub Botao7_Click(sender As Object, e As EventArgs) Handles Botao7.Click
        Me.Close()
        Entrada.Text = ""
        Form3.Show()
    End Sub

    Private Sub Entrada_TextChanged(sender As Object, e As EventArgs) Handles Entrada.TextChanged


    End Sub


    Private Sub Botao6_Click(sender As Object, e As EventArgs) Handles Botao6.Click
        ' Exemplo    

        If Chave = 0 Then
            ' The sample uses a comma as decimal separator, the same form saving produces.
            Entrada.Text = "Max 3x1 + 5x2 - 4 x3" & vbCrLf & "2 x1 + 4,5 x2 <= 20" & vbCrLf &
            "x1 + 5 x2 + 7/5 x3 = 30" & vbCrLf & "3x2 + 8 x3  >= 18"
            Botao6.Text = "Apagar Exemplo"
            Refresh()
            Chave = 1
        Else
            If Chave = 1 Then
                Entrada.Text = ""
                Botao6.Text = "Mostrar Exemplo"
                Chave = 0
            End If
        End If
    End Sub

    Private Sub Botao5_Click(sender As Object, e As EventArgs) Handles Botao5.Click
        Dim SalvaArq As New SaveFileDialog
        SalvaArq.InitialDirectory = Form1.Pasta
        SalvaArq.Filter = "Plinear files (*.pl)|*.pl"
        SalvaArq.Title = "Prog. Linear - Digite o nome do Modelo a ser salvo"
        SalvaArq.OverwritePrompt = True

        If Not Entrada.Text = "" Then
            ' If the last character is not a line feed, a CRLF is added, so "... >= 18" ends with
            ' a line break.
            aux = Mid(Entrada.Text, Entrada.Text.Length, 1)
            If Asc(aux) <> 10 Then
                Entrada.Text = Entrada.Text + vbCrLf
            End If
            ' Every dot is replaced, so "4.5" becomes "4,5".
            Entrada.Text = Entrada.Text.Replace(".", ",")
            Form1.Dados = Entrada.Text
            Module1.Zerar()
            Module1.Verificar()
            Learquivo()
            ' The flag is reset to 0 before returning, without saving or closing.
            If Form1.Chaverro = 1 Then
                Form1.Chaverro = 0
                Exit Sub
            End If

            DialogResult = SalvaArq.ShowDialog()

            If DialogResult = DialogResult.OK Then
                aux = SalvaArq.FileName
                ' A write failure jumps to trat, showing a message and leaving the form open.
                On Error GoTo trat
                IO.File.WriteAllText(aux, Form1.Dados)
                Me.Close()
escolhe:
                Me.Close()
                Form3.Show()

            Else
escolhe2:
                Me.Close()
                Form3.Show()
            End If
            Exit Sub
trat:
            MsgBox("Poblema na gravação do Modelo ", vbApplicationModal, Form1.NomeModelo)
        End If

    End Sub


End Class
