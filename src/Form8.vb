''' <summary>
''' Reads the radio-button choices into Form1's shared fields, then closes and calls a solver:
''' ResolverAT when Modelo is 3, otherwise ResolverTR after storing a Metodo code.
''' </summary>
Public Class Form8
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With Modelo 3 the method choices are hidden and never read, so RadioButton1 to 3 don't
        ' matter in that path.
        If Form1.Modelo = 3 Then
            Label1.Visible = False
            Panel1.Visible = False
            Me.Text = Form1.NomeModelo
        End If
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
        Form3.Show()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' amult becomes 1 only when RadioButton4 is checked; any other state gives -1.
        If RadioButton4.Checked = True Then
            Form1.amult = 1
        Else
            Form1.amult = -1
        End If
        If Form1.Modelo = 3 Then
            Me.Close()
            ResolverAT()
        Else
            ' If none of RadioButton1 to 3 is checked, Metodo keeps whatever value Form1 already
            ' held.
            If RadioButton1.Checked = True Then
                Form1.Metodo = "CN"
            End If
            If RadioButton2.Checked = True Then
                Form1.Metodo = "CM"
            End If
            If RadioButton3.Checked = True Then
                Form1.Metodo = "VO"
            End If
            Me.Close()
            ResolverTR()
        End If
    End Sub
End Class
