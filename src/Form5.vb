' Hosts a WebView2 that either opens a help PDF or renders the HTML string Form1.auxnet, then lets
' the user save that page as a PDF, go back to Form3, or quit. Load only starts initialization,
' and content is loaded once the completion handler runs. Form1.EhAjuda chooses between the two
' modes and is cleared after it is used.
Imports System.IO
Public Class Form5
    Private Diret As String

    Private Sub Form5_Load(sender As System.Object, e As EventArgs) Handles Me.Load
        ' Initialization is asynchronous, and CoreWebView2 is only usable inside the completion
        ' handler below.
        WebView21.EnsureCoreWebView2Async()
        Button2.Visible = True
        Me.Text = Form1.NomeModelo + " - SOLUÇÃO"
    End Sub

    Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
        If e.IsSuccess Then
            If Form1.EhAjuda = 1 Then
                ' The flag is reset so the next opening shows the HTML instead of help again.
                Form1.EhAjuda = 0
                Button2.Visible = False
                Form1.Pasta1 = Application.ExecutablePath
                ' Cuts the file name off the executable path and keeps the trailing separator, so
                ' C:\App\prog.exe becomes C:\App\.
                Form1.Pasta1 = Mid(Form1.Pasta1, 1, Len(Form1.Pasta1) - Len(Path.GetFileName(Form1.Pasta1)))
                If Form1.Modelo = 1 Then
                    Diret = Form1.Pasta1 + "AjudaPL.pdf"
                End If
                If Form1.Modelo = 2 Then
                    Diret = Form1.Pasta1 + "AjudaTr.pdf"
                End If
                If Form1.Modelo = 3 Then
                    Diret = Form1.Pasta1 + "AjudaAt.pdf"
                End If
                WebView21.Source = New Uri("file:///" + Diret)
                WebView21.CoreWebView2.Settings.HiddenPdfToolbarItems = Microsoft.Web.WebView2.Core.CoreWebView2PdfToolbarItems.Bookmarks
            Else
                ' The string is rendered directly as HTML, with no file involved.
                WebView21.CoreWebView2.NavigateToString(Form1.auxnet)
            End If
        End If
    End Sub

    ''' <summary>
    ''' End terminates the whole application, not just this form.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        End
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
        Form3.Show()
    End Sub

    Private Async Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Dim ps As Microsoft.Web.WebView2.Core.CoreWebView2PrintSettings = WebView21.CoreWebView2.Environment.CreatePrintSettings
        Dim Diretorio As String
        Diretorio = Form1.Pasta + Form1.guardanome + ".pdf"
        ' Any existing PDF with the same name is deleted before printing.
        If File.Exists(Diretorio) Then File.Delete(Diretorio)
        ' WebView2 takes the page size in inches: A4, 297 x 210 mm.
        ps.PageHeight = 297 / 25.4
        ps.PageWidth = 210 / 25.4
        ' All four margins are zero, so the page content fills the whole A4 sheet.
        ps.MarginTop = 0
        ps.MarginBottom = 0
        ps.MarginLeft = 0
        ps.MarginRight = 0
        ' PrintToPdfAsync returns a Boolean success flag, and both outcomes report the target
        ' path.
        If Await WebView21.CoreWebView2.PrintToPdfAsync(Diretorio, ps) Then
            MsgBox("Arquivo PDF salvo em " + Diretorio, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Form1.NomeModelo)
        Else
            MsgBox("Problema na gravação do arquivo PDF " + Diretorio, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Form1.NomeModelo)
        End If
    End Sub

End Class
