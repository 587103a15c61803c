''' <summary>
''' Drives the report window end to end. A model file is opened in Form3, solved from Form4 and
''' saved as a PDF with Form5's Button2, then read back through poppler's tools via Poppler. Each
''' model's help PDF is copied beside the runner for one pass of the loop and checked through the
''' text Form5's viewer shows.
''' </summary>
Public Class ReportWindowTests

    <Test>
    Public Sub SalvarPdfLeavesAPdfOfTheReport()
        Dim folder = NewFolder()
        File.WriteAllText(folder + "ex1.pl", LinearProgrammingTests.Example)
        Forms.Form1.Modelo = 1
        Forms.Form3.Show()
        Answer(Sub() Forms.Form3.Botao9.PerformClick(), folder + "ex1.pl")
        Answer(Sub() Forms.Form4.Botao13.PerformClick())
        ' awaited:=1 because the message only comes once printing ends, after the click has
        ' returned.
        Dim said = Answer(Sub() Forms.Form5.Button2.PerformClick(), awaited:=1)
        ' The PDF is named after the model file, with .pdf, and placed in Pasta.
        Assert.That(said, [Is].EqualTo({"Arquivo PDF salvo em " + folder + "ex1.pdf"}))
        Dim text = Poppler("pdftotext", folder + "ex1.pdf")
        StringAssert.Contains("MAX 3X1+5X2-4X3", text)
        StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", text)
        ' pdfinfo's page size line names A4 for the printed report.
        StringAssert.Contains("(A4)", Poppler("pdfinfo", folder + "ex1.pdf"))

        ' A folder that is gone since the model was opened takes no PDF.
        Forms.Form1.Pasta = folder + "apagada/"
        said = Answer(Sub() Forms.Form5.Button2.PerformClick(), awaited:=1)
        Forms.Form5.Close()
        Assert.That(said, [Is].EqualTo({"Problema na gravação do arquivo PDF " + folder + "apagada/ex1.pdf"}))
    End Sub

    <Test>
    Public Sub AjudaShowsTheHelpOfEachModel()
        Dim help = {("AjudaPL.pdf", "Ajuda: Programação Linear"), ("AjudaTr.pdf", "Ajuda: Transportes"),
                    ("AjudaAt.pdf", "Ajuda: Atribuição")}
        ' Form5 looks for the help beside the running program: here, the test runner.
        Dim programFolder = Path.GetDirectoryName(Application.ExecutablePath) + "/"
        For modelo = 1 To 3
            Dim built = Path.Combine(TestContext.CurrentContext.TestDirectory, help(modelo - 1).Item1)
            ' The copy overwrites any file left from an earlier run and is deleted in Finally, so
            ' a failing assertion does not leave it behind.
            File.Copy(built, programFolder + help(modelo - 1).Item1, True)
            Try
                Forms.Form1.Modelo = modelo
                Forms.Form3.Show()
                Answer(Sub() Forms.Form3.Botao11.PerformClick())
                ' The viewer's first child control holds the text it shows, here the help PDF's
                ' text.
                StringAssert.Contains(help(modelo - 1).Item2, Forms.Form5.WebView21.Controls(0).Text)
                Assert.That(Forms.Form5.Visible And Not Forms.Form5.Button2.Visible)
                Forms.Form5.Close()
            Finally
                File.Delete(programFolder + help(modelo - 1).Item1)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' What a poppler tool says of a PDF: pdftotext its text, pdfinfo its page size among the rest.
    ''' </summary>
    Private Shared Function Poppler(tool As String, pdf As String) As String
        ' pdftotext is given - so that it writes the text to standard output instead of a file.
        Dim info As New ProcessStartInfo(tool, """" + pdf + """" + If(tool = "pdftotext", " -", "")) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using program = Process.Start(info)
            Return program.StandardOutput.ReadToEnd()
        End Using
    End Function
End Class
