''' <summary>
''' Sets defaults for four options when the form loads, then records each option as 1 or 0 in
''' Form1.respcheck slots 1 to 4 before closing and calling Resolver. Botao14 instead closes and
''' returns to Form3 without recording anything.
''' </summary>
Public Class Form4
    Private Sub Form4_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Defaults are reapplied on every load: options 1 and 3 checked, 2 and 4 cleared.
        Opcao1.Checked = True
        Opcao2.Checked = False
        Opcao3.Checked = True
        Opcao4.Checked = False
    End Sub

    Private Sub Botao14_Click(sender As System.Object, e As System.EventArgs) Handles Botao14.Click
        Me.Close()
        Form3.Show()
    End Sub


    Private Sub Botao13_Click(sender As System.Object, e As System.EventArgs) Handles Botao13.Click
        ' Option N writes to respcheck(N), so slot 0 is never touched here.
        If Opcao1.Checked Then
            Form1.respcheck(1) = 1
        Else
            Form1.respcheck(1) = 0
        End If
        If Opcao2.Checked Then
            Form1.respcheck(2) = 1
        Else
            Form1.respcheck(2) = 0
        End If
        If Opcao3.Checked Then
            Form1.respcheck(3) = 1
        Else
            Form1.respcheck(3) = 0
        End If
        If Opcao4.Checked Then
            Form1.respcheck(4) = 1
        Else
            Form1.respcheck(4) = 0
        End If
        Me.Close()
        Resolver()
    End Sub
End Class
