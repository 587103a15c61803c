''' <summary>
''' Start-up menu form that records which of three model kinds the user picks and passes control to
''' Form3. On load it resets the data string and the two "N" flags, then makes sure a Modelos folder
''' exists beside the executable. Each model button sets Modelo to 1, 2 or 3 with a display name,
''' then hides this form and shows Form3. The fields are Friend, so other forms in the project can
''' read them.
''' </summary>
Public Class Form1

    Friend Pasta As String
    Friend arqres As String
    Friend Nomeedicao As String
    Friend Pasta1 As String
    Friend guardanome As String
    Friend Modelo As Short
    Friend Dados As String
    Friend ChaveE As String
    Friend NomeModelo As String
    Friend auxnet As String
    Friend auxm1 As String
    Friend Data As String
    Friend Metodo As String
    Friend Chaverro As String
    Friend auxnome As String
    Friend ChaveResolver As String
    Friend NumFon As Short
    Friend NumDes As Short
    Friend amult As Short
    Friend EhAjuda As Short
    ''' <summary>
    ''' In Visual Basic this array has six elements, indexed 0 to 5.
    ''' </summary>
    Friend respcheck(5) As Integer

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dados = ""
        ChaveE = "N"
        ChaveResolver = "N"
        Label1.Text = "     PROGRAMAÇÃO LINEAR 2.0"
        Pasta = System.Windows.Forms.Application.ExecutablePath
        ' Drops the separator and the file name from the executable path, giving the program's
        ' folder whatever the file is called.
        Pasta = Mid(Pasta, 1, Len(Pasta) - Len(System.IO.Path.GetFileName(Pasta)) - 1)
        EhAjuda = 0
        ' For example "C:\Apps\PL.exe" becomes "C:\Apps" and then "C:\Apps\Modelos\", whose
        ' trailing separator lets file names be appended directly.
        Pasta += "\Modelos\"
        If Not System.IO.Directory.Exists(Pasta) Then
            My.Computer.FileSystem.CreateDirectory(Pasta)
        End If
    End Sub

    Private Sub Botao4_Click(sender As Object, e As EventArgs) Handles Botao4.Click
        End
    End Sub

    Private Sub Botao1_Click(sender As Object, e As EventArgs) Handles Botao1.Click
        Modelo = 1
        NomeModelo = "Programação Linear"
        ' Hiding rather than closing keeps this form and its field values alive while Form3 is
        ' shown.
        Me.Hide()
        Form3.Show()
    End Sub

    Private Sub Botao2_Click(sender As Object, e As EventArgs) Handles Botao2.Click
        Modelo = 2
        NomeModelo = "Transportes"
        Me.Hide()
        Form3.Show()
    End Sub

    Private Sub Botao3_Click(sender As Object, e As EventArgs) Handles Botao3.Click
        Modelo = 3
        NomeModelo = "Atribuição"
        Me.Hide()
        Form3.Show()
    End Sub
End Class
