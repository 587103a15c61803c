' Stand-in for Microsoft's WebView2 (the Edge renderer of Form5), which cannot run under Mono. It holds
' only the members that PLinear calls. A page given to it is shown as readable text in a read-only box
' that fills the control; a PDF given as its Source is shown as its text, taken by Debian's pdftotext
' (poppler-utils); printing to PDF is handed to Debian's chromium, headless.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms

Namespace Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly Box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .BackColor = SystemColors.Window}
        Private SourceUri As Uri

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)

        Public Sub New()
            Controls.Add(Box)
        End Sub

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property DefaultBackgroundColor As Color
        Public Property ZoomFactor As Double
        Public Property CoreWebView2 As Core.CoreWebView2

        ''' <summary>
        ''' A file URI of a PDF: its text is shown.
        ''' </summary>
        Public Property Source As Uri
            Get
                Return SourceUri
            End Get
            Set(value As Uri)
                SourceUri = value
                ShowText(Run("pdftotext", "-layout " + Quote(value.LocalPath) + " -"))
            End Set
        End Property

        ''' <summary>
        ''' Like the real control, it finishes after the caller's Load handler has returned: the
        ''' event is posted to the message loop.
        ''' </summary>
        Public Function EnsureCoreWebView2Async() As Task
            Dim done As New TaskCompletionSource(Of Boolean)
            SynchronizationContext.Current.Post(
                Sub(state)
                    If CoreWebView2 Is Nothing Then CoreWebView2 = New Core.CoreWebView2(Me)
                    RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs())
                    done.SetResult(True)
                End Sub, Nothing)
            Return done.Task
        End Function

        Friend Sub ShowText(text As String)
            Box.Text = text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Sub

        Friend Shared Function Quote(path As String) As String
            Return """" + path.Replace("\", "/") + """"
        End Function

        ''' <summary>
        ''' Runs a program to its end and gives what it wrote.
        ''' </summary>
        Friend Shared Function Run(program As String, arguments As String) As String
            Dim info As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False,
                .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using p = Process.Start(info)
                p.StandardError.ReadToEndAsync()
                Dim text = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return text
            End Using
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Microsoft.Web.WebView2.Core

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs

        Public ReadOnly Property IsSuccess As Boolean = True
    End Class

    Public Class CoreWebView2
        Private ReadOnly View As WinForms.WebView2
        Private Page As String = ""

        Friend Sub New(view As WinForms.WebView2)
            Me.View = view
        End Sub

        Public ReadOnly Property Settings As New CoreWebView2Settings
        Public ReadOnly Property Environment As New CoreWebView2Environment

        Public Sub NavigateToString(htmlContent As String)
            Page = htmlContent
            View.ShowText(PageText(htmlContent))
        End Sub

        ''' <summary>
        ''' Prints the page it holds to ResultFilePath through chromium, headless, with the page
        ''' size and margins of printSettings as the page's @page rule; true when the file is there.
        ''' </summary>
        Public Function PrintToPdfAsync(ResultFilePath As String, printSettings As CoreWebView2PrintSettings) As Task(Of Boolean)
            Dim html = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".html")
            Dim profile = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            Dim inches = Function(value As Double) value.ToString(Globalization.CultureInfo.InvariantCulture) + "in "
            File.WriteAllText(html, Page + "<style>@page { size: " + inches(printSettings.PageWidth) + inches(printSettings.PageHeight) +
                "; margin: " + inches(printSettings.MarginTop) + inches(printSettings.MarginRight) +
                inches(printSettings.MarginBottom) + inches(printSettings.MarginLeft) + "}</style>")
            Return Task.Run(
                Function()
                    WinForms.WebView2.Run("chromium", "--headless --no-sandbox --disable-gpu --no-first-run" +
                        " --disable-background-networking --disable-component-update --disable-sync" +
                        " --no-pdf-header-footer --user-data-dir=" + WinForms.WebView2.Quote(profile) +
                        " --print-to-pdf=" + WinForms.WebView2.Quote(ResultFilePath) + " " + WinForms.WebView2.Quote(html))
                    File.Delete(html)
                    If Directory.Exists(profile) Then Directory.Delete(profile, True)
                    Return File.Exists(ResultFilePath.Replace("\", "/"))
                End Function)
        End Function

        ''' <summary>
        ''' The text of an HTML page: the head left out, a line for each row, paragraph and break,
        ''' the cells of a row side by side, entities decoded.
        ''' </summary>
        Private Shared Function PageText(html As String) As String
            Const Anycase = RegexOptions.Singleline Or RegexOptions.IgnoreCase
            Const Tag = "</?[a-zA-Z!][^>]*>"
            Dim text = Regex.Replace(html, "<head.*?</head>", "", Anycase)
            text = Regex.Replace(text, "\s+", " ")
            text = Regex.Replace(text, "<t[dh]\b[^>]*>(.*?)</t[dh]>",
                                 Function(cell) Regex.Replace(cell.Groups(1).Value, Tag, "") + vbTab, Anycase)
            text = Regex.Replace(text, "<(br|hr|tr|p|/p|/table|/h\d)\b[^>]*>", vbLf, Anycase)
            text = WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(text, Tag, ""), "&nbsp;?", " "))
            text = Regex.Replace(text, "[ \t]+\n", vbLf)
            Return Regex.Replace(text, "\n{3,}", vbLf + vbLf).Trim()
        End Function
    End Class

    Public Class CoreWebView2Settings
        Public Property HiddenPdfToolbarItems As CoreWebView2PdfToolbarItems
    End Class

    <Flags>
    Public Enum CoreWebView2PdfToolbarItems
        Bookmarks = 4
    End Enum

    Public Class CoreWebView2Environment
        Public Function CreatePrintSettings() As CoreWebView2PrintSettings
            Return New CoreWebView2PrintSettings
        End Function
    End Class

    ''' <summary>
    ''' Sizes in inches, as the real control takes them.
    ''' </summary>
    Public Class CoreWebView2PrintSettings
        Public Property PageHeight As Double
        Public Property PageWidth As Double
        Public Property MarginTop As Double
        Public Property MarginBottom As Double
        Public Property MarginLeft As Double
        Public Property MarginRight As Double
    End Class
End Namespace
