' Acts as the action menu for the model type chosen on Form1, with Form1's shared fields (Modelo,
' Pasta, arqres, Dados, guardanome, ChaveE) carrying state between forms. Form1.Modelo picks the
' branch in each handler: 1 works with .pl files, 2 with .tr and 3 with .at. Solving reads the
' chosen file, turns commas into dots and passes the text to Form4 or Form8 through Form1.Dados.
' Editing turns dots into commas and passes the text to Form2 or Form7. Each navigation closes
' this form before showing the next, and Load hides Form1, which the return button shows again.
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.Web.WebView2
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.ApplicationServices


Public Class Form3
    Const SYNCHRONIZE = &H100000
    Const INFINITE = &HFFFF
    Const WAIT_OBJECT_0 = 0
    Const WAIT_TIMEOUT = &H102
    Const WM_FONTCHANGE = &H1D
    Const HWND_BROADCAST = &HFFFF

    Private lPid As Long
    Private lHnd As Long
    Private lRet As Long
    Private AbreArq As New OpenFileDialog
    ''' <summary>
    ''' XXX holds the whole text of the chosen file between reading it and handing it to Form1 or
    ''' Form2.
    ''' </summary>
    Dim aux, XXX, Ga1, Ga2 As String

    Private Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal _
                FileName As String) As Long

    Private Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal _
                hmodule As Long, ByVal FileName As String, ByVal nSize As Long) As Long

    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Long, ByVal _
                bInheritHandle As Long, ByVal dwProcessId As Long) As Long

    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Long, ByVal _
                dwMilliseconds As Long) As Long

    Private Declare Function CloseHandle Lib "kernel32" (ByVal _
                hObject As Long) As Long

    ''' <summary>
    ''' ChaveE is reset to "N" every time this form loads, and only the edit handler sets it to "S",
    ''' so later forms see "S" only after an edit was started from here.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.Hide()
        Form1.ChaveE = "N"
        Me.Text = Form1.NomeModelo

    End Sub

    Private Sub Botao12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Botao12.Click
        Me.Close()
        Form1.Show()

    End Sub


    ''' <summary>
    ''' Modelo 2 and 3 both open Form6. Any other value matches no branch, so the click does nothing
    ''' and this form stays open.
    ''' </summary>
    Private Sub Botao8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Botao8.Click
        If Form1.Modelo = 1 Then ' E para ser um form editor de modelos
            Me.Close()
            Form2.Show()
        End If
        If Form1.Modelo = 2 Then
            Me.Close()
            Form6.Show()
        End If
        If Form1.Modelo = 3 Then
            Me.Close()
            Form6.Show()
        End If


    End Sub

    ''' <summary>
    ''' The three branches differ only in file filter, title and target form. Cancelling the dialog
    ''' returns with Form1.arqres, Dados and guardanome unchanged.
    ''' </summary>
    Private Sub Botao9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Botao9.Click

        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.InitialDirectory = Form1.Pasta
        If Form1.Modelo = 1 Then ' Programação Linear
            OpenFileDialog1.Filter = "Plinear files (*.pl)|*.pl"
            OpenFileDialog1.Title = "Prog. Linear - Escolha o Modelo a ser resolvido"

            ' The dialog's result is stored in this form's own DialogResult property and then
            ' compared against OK.
            DialogResult = OpenFileDialog1.ShowDialog
            If (DialogResult = DialogResult.OK) Then
                Form1.arqres = OpenFileDialog1.FileName
                ' Peganome reads Form1.arqres, so it must run after the path is stored on the line
                ' above.
                Call Peganome()
            Else
                OpenFileDialog1.Dispose()
                Exit Sub
            End If
            Form1.ChaveResolver = "S"
            XXX = File.ReadAllText(Form1.arqres)
            ' Every comma becomes a dot, so "2,5" is stored as "2.5". Commas that are not decimal
            ' marks are replaced as well.
            XXX = XXX.Replace(",", ".")
            Form1.Dados = XXX
            Form1.ChaveResolver = "N"
            Me.Close()
            Form4.Show()
            Exit Sub
        End If

        If Form1.Modelo = 2 Then
            OpenFileDialog1.Filter = "Transportes files (*.tr)|*.tr"
            OpenFileDialog1.Title = "Transportes - Escolha o Modelo a ser resolvido"

            DialogResult = OpenFileDialog1.ShowDialog
            If (DialogResult = DialogResult.OK) Then
                Form1.arqres = OpenFileDialog1.FileName
                Call Peganome()
            Else
                OpenFileDialog1.Dispose()
                Exit Sub
            End If
            Form1.ChaveResolver = "S"
            XXX = File.ReadAllText(Form1.arqres)
            XXX = XXX.Replace(",", ".")
            Form1.Dados = XXX
            Form1.ChaveResolver = "N"
            Me.Close()
            ' Transport models are solved in Form8, the same form that assignment models use
            ' below.
            Form8.Show()
            Exit Sub
        End If

        If Form1.Modelo = 3 Then
            OpenFileDialog1.Filter = "Atribuição files (*.at)|*.at"
            OpenFileDialog1.Title = "Atribuição - Escolha o Modelo a ser resolvido"

            DialogResult = OpenFileDialog1.ShowDialog
            If (DialogResult = DialogResult.OK) Then
                Form1.arqres = OpenFileDialog1.FileName
                Call Peganome()
            Else
                OpenFileDialog1.Dispose()
                Exit Sub
            End If
            Form1.ChaveResolver = "S"
            XXX = File.ReadAllText(Form1.arqres)
            XXX = XXX.Replace(",", ".")
            Form1.Dados = XXX
            Form1.ChaveResolver = "N"
            Me.Close()
            Form8.Show()
        End If

    End Sub

    ''' <summary>
    ''' EhAjuda is set to 1 before Form5 is shown.
    ''' </summary>
    Private Sub Botao11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Botao11.Click
        Form1.EhAjuda = 1
        Me.Close()
        Form5.Show()

    End Sub

    Private Sub Botao10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Botao10.Click
        Dim OpenFileDialog1 As New OpenFileDialog

        ' ChaveE becomes "S" before the dialog opens, so it stays "S" even if the user cancels.
        Form1.ChaveE = "S"
        If Form1.Modelo = 1 Then
            OpenFileDialog1.InitialDirectory = Form1.Pasta
            OpenFileDialog1.Filter = "Plinear files (*.pl)|*.pl"
            OpenFileDialog1.Title = "Prog. Linear - Escolha o Modelo a ser editado"

            DialogResult = OpenFileDialog1.ShowDialog
            If (DialogResult = DialogResult.OK) Then
                Form1.arqres = OpenFileDialog1.FileName
                XXX = File.ReadAllText(Form1.arqres)
                ' This reverses the solve path's conversion: every dot becomes a comma, so "2.5"
                ' shows as "2,5".
                XXX = XXX.Replace(".", ",")
                ' For linear programming the text goes straight into Form2's Entrada box, and
                ' Form2.Botao6 is hidden, instead of being passed through Form1.Dados.
                Form2.Entrada.Text = XXX
                Me.Close()
                Form2.Botao6.Visible = False
                Form2.Show()
                Exit Sub
            Else
                OpenFileDialog1.Dispose()
                Exit Sub
            End If
        End If

        If Form1.Modelo = 2 Then
            OpenFileDialog1.InitialDirectory = Form1.Pasta
            OpenFileDialog1.Filter = "Transportes files (*.tr)|*.tr"
            OpenFileDialog1.Title = "Transportes - Escolha o Modelo a ser editado"
            DialogResult = OpenFileDialog1.ShowDialog
            If (DialogResult = DialogResult.OK) Then
                Form1.arqres = OpenFileDialog1.FileName

                XXX = File.ReadAllText(Form1.arqres)
                XXX = XXX.Replace(".", ",")
                ' Transport and assignment models pass the converted text to Form7 through
                ' Form1.Dados.
                Form1.Dados = XXX
                Me.Close()
                Form7.Show()
                Exit Sub
            Else
                OpenFileDialog1.Dispose()
                Exit Sub
            End If
        End If
        If Form1.Modelo = 3 Then
            OpenFileDialog1.InitialDirectory = Form1.Pasta
            OpenFileDialog1.Filter = "Atribuição files (*.at)|*.at"
            OpenFileDialog1.Title = "Atribuição - Escolha o Modelo a ser editado"
            DialogResult = OpenFileDialog1.ShowDialog
            If (DialogResult = DialogResult.OK) Then
                Form1.arqres = OpenFileDialog1.FileName
                XXX = File.ReadAllText(Form1.arqres)
                XXX = XXX.Replace(".", ",")
                Form1.Dados = XXX
                Me.Close()
                Form7.Show()
                Exit Sub
            Else
                OpenFileDialog1.Dispose()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the current working directory as the message body under a fixed error title, with an
    ''' application-modal box.
    ''' </summary>
    Public Sub AchouErro1()

        Dim cb1 As String
        Dim cb2 As Object

        cb1 = CurDir()
        cb2 = "PROGRAMAÇÃO  LINEAR - ERRO"
        MsgBox(cb1, MsgBoxStyle.ApplicationModal, cb2)

    End Sub


    ''' <summary>
    ''' Sets Form1.guardanome to the file name of Form1.arqres without its last three characters,
    ''' e.g. "C:\mod\prob.pl" gives "prob".
    ''' </summary>
    Public Sub Peganome()
        Dim st, us As String

        st = ""
        ' Walks the path from its last character back to the nearest "\" or "/" and builds the file
        ' name in st. If the path has neither, guardanome is left unchanged.
        For i As Integer = Form1.arqres.Length To 1 Step -1
            us = Mid(Form1.arqres, i, 1)
            If us <> "\" And us <> "/" Then
                st = us + st

            Else
                ' Removes the final three characters, which for a ".pl", ".tr" or ".at" name is
                ' the extension, e.g. "prob.tr" (7 characters) becomes Mid(st, 1, 4) = "prob".
                st = Mid(st, 1, st.Length - 3)

                Form1.guardanome = st
                Exit For
            End If
        Next
    End Sub
End Class
