''' <summary>
''' Collects two counts, each from 2 to 10, for the model chosen in Form1 and passes them on. Load
''' relabels the prompts for Modelo 2 or 3. Button1 writes the first count to Form1.NumFon and the
''' second to Form1.NumDes, then closes this form and shows Form7. Until a count is read it holds
''' 99, which means no radio button in that group was checked. Msg is set just before each
''' MensagemTR call, and Button2 returns to Form3 without writing any count.
''' </summary>
Public Class Form6
    Dim Msg As String
    ''' <summary>
    ''' Only Modelo 2 and 3 change the window title and labels; any other value keeps the designer's
    ''' text.
    ''' </summary>
    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Form1.Modelo = 2 Then
            Me.Text = Form1.NomeModelo
            Label1.Text = "Informe o número de ""Fontes"":"
            Label2.Text = "Informe o número de ""Destinos"": "
        End If
        If Form1.Modelo = 3 Then
            Me.Text = Form1.NomeModelo
            Label1.Text = "Informe o número de ""Tarefas"":"
            Label2.Text = "Informe o número de ""Máquinas"": "
        End If
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Goes back to Form3 and leaves every count in Form1 as it was.
        Me.Close()
        Form3.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' 99 marks nothing chosen; if RadioButton5 is checked, the chain stops there and NumFon
        ' becomes 5.
        Form1.NumFon = 99
        If RadioButton2.Checked = True Then
            Form1.NumFon = 2
        ElseIf RadioButton3.Checked = True Then
            Form1.NumFon = 3
        ElseIf RadioButton4.Checked = True Then
            Form1.NumFon = 4
        ElseIf RadioButton5.Checked = True Then
            Form1.NumFon = 5
        ElseIf RadioButton6.Checked = True Then
            Form1.NumFon = 6
        ElseIf RadioButton7.Checked = True Then
            Form1.NumFon = 7
        ElseIf RadioButton8.Checked = True Then
            Form1.NumFon = 8
        ElseIf RadioButton9.Checked = True Then
            Form1.NumFon = 9
        ElseIf RadioButton10.Checked = True Then
            Form1.NumFon = 10
        End If
        ' Exit Sub keeps this form open so the user can pick a count and press again.
        If Form1.NumFon = 99 And Form1.Modelo = 2 Then
            Msg = "Informe o número de ""Fontes"" !!"
            MensagemTR()
            Exit Sub
        End If
        If Form1.NumFon = 99 And Form1.Modelo = 3 Then
            Msg = "Informe o número de ""Tarefas"" !!"
            MensagemTR()
            Exit Sub
        End If
        Form1.NumDes = 99
        If RadioButton12.Checked = True Then
            Form1.NumDes = 2
        ElseIf RadioButton13.Checked = True Then
            Form1.NumDes = 3
        ElseIf RadioButton14.Checked = True Then
            Form1.NumDes = 4
        ElseIf RadioButton15.Checked = True Then
            Form1.NumDes = 5
        ElseIf RadioButton16.Checked = True Then
            Form1.NumDes = 6
        ElseIf RadioButton17.Checked = True Then
            Form1.NumDes = 7
        ElseIf RadioButton18.Checked = True Then
            Form1.NumDes = 8
        ElseIf RadioButton19.Checked = True Then
            Form1.NumDes = 9
        ElseIf RadioButton20.Checked = True Then
            Form1.NumDes = 10
        Else
            If Form1.NumDes = 99 And Form1.Modelo = 2 Then
                Msg = "Informe o número de ""Destinos"" !!"
                MensagemTR()
                Exit Sub
            End If
            If Form1.NumDes = 99 And Form1.Modelo = 3 Then
                Msg = "Informe o número de ""Máquinas"" !!"
                MensagemTR()
                Exit Sub
            End If
        End If
        ' Reached with both counts set, for example NumFon 3 and NumDes 4, before Form7 opens.
        Me.Close()
        Form7.Show()

    End Sub
    ''' <summary>
    ''' Shows the Msg field, so callers set Msg first; the box title is the model name for Modelo 2
    ''' or 3.
    ''' </summary>
    Public Sub MensagemTR()
        Dim ModName As Object
        If Form1.Modelo = 2 Then
            ModName = "Transportes"
        End If
        If Form1.Modelo = 3 Then
            ModName = "Atribuição"
        End If
        MsgBox(Msg, MsgBoxStyle.ApplicationModal, ModName)
    End Sub
End Class
