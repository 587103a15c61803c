''' <summary>
''' Writing, checking, saving and editing a linear program in Form2, and the error path of a solve.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Form1's fields are set before Form2 is shown, so they are already in place when it loads.
    ''' The model text is put in afterwards, over anything the load left in Entrada.
    ''' </summary>
    Private Shared Sub OpenEditor(Optional model As String = "")
        Forms.Form1.Modelo = 1
        Forms.Form1.ChaveE = "N"
        Forms.Form2.Show()
        Forms.Form2.Entrada.Text = model
    End Sub

    <Test>
    Public Sub TheExampleIsShownClearedAndSaved()
        Dim folder = NewFolder()
        OpenEditor()
        ' Botao6 toggles. The first click puts in the editor's example without its last line
        ' break, the second clears it, and the third puts it back so that Botao5 has something to
        ' save.
        Forms.Form2.Botao6.PerformClick()
        Assert.That(Forms.Form2.Entrada.Text, [Is].EqualTo(LinearProgrammingTests.Example.TrimEnd()))
        Forms.Form2.Botao6.PerformClick()
        Assert.That(Forms.Form2.Entrada.Text, [Is].Empty)
        Forms.Form2.Botao6.PerformClick()
        ' The save dialog is given ex1.pl. An empty list means no check complained, so Chaverro
        ' stays "0", the file holds the example with its final line break, and Form3 is opened.
        Assert.That(Answer(Sub() Forms.Form2.Botao5.PerformClick(), folder + "ex1.pl"), [Is].Empty)
        Assert.That(Forms.Form1.Chaverro, [Is].EqualTo("0"))
        Assert.That(File.ReadAllText(folder + "ex1.pl"), [Is].EqualTo(LinearProgrammingTests.Example))
        Assert.That(Forms.Form3.Visible)
        Forms.Form3.Close()
    End Sub

    <Test>
    Public Sub EachFaultIsNamedAndNothingIsSaved()
        ' Eleven bounds, one more than the ten restrictions allowed, for the third case.
        Dim eleven = String.Join(vbCrLf, Enumerable.Range(1, 11).Select(Function(i) "x1 <= " & i))
        ' Each pair is a model and the single message Botao5 must show for it. A 3/0 coefficient
        ' is reported by where it stands, while a 3/0 right-hand side counts as an invalid sign or
        ' RHS, like < and ==.
        Dim faults = {("3x1 + 5x2" & vbCrLf & "x1 <= 4", "FALTA MIN OU MAX"),
                      ("Max " & String.Join(" + ", Enumerable.Range(1, 11).Select(Function(i) "x" & i)), "MAIS DE 10 VARIAVEIS"),
                      ("Max x1" & vbCrLf & eleven, "MAIS DE 10 RESTRICOES"),
                      ("Max lucrototal + x2", "NOME DE VARIAVEL > 8 LUCROTOTAL"),
                      ("Max x1 + x2" & vbCrLf & "x1 + x2 < 4", "ERRO NA RESTRICAO 1 : SINAL OU RHS INVÁLIDO"),
                      ("Max x1 + x2" & vbCrLf & "x1 + x2 <= 4" & vbCrLf & "x1 == 2", "ERRO NA RESTRICAO 2 : SINAL OU RHS INVÁLIDO"),
                      ("Max x1 + x2" & vbCrLf & "x1 + x2 <= -4", "ERRO NA RESTRICAO 1 : SINAL OU RHS INVÁLIDO"),
                      ("Max x1 + x2 + x1", "FUNCAO OBJETIVO COM VARIAVEL DUPLICATA  X1"),
                      ("Ma", "FALTA MIN OU MAX"),
                      ("Max x1 + x2" & vbCrLf & "x1 + x2 <= 3/0", "ERRO NA RESTRICAO 1 : SINAL OU RHS INVÁLIDO"),
                      ("Max x1 + x2" & vbCrLf & "3/0 x1 + x2 <= 3", "ERRO NA RESTRIÇÃO  1"),
                      ("Max 3/0 x1 + x2", "ERRO NA FUNÇÃO OBJETIVO"),
                      ("Max x1 + 3/0 x2", "ERRO NA FUNÇÃO OBJETIVO")}
        NewFolder()
        For Each fault In faults
            OpenEditor(fault.Item1)
            Assert.That(Answer(Sub() Forms.Form2.Botao5.PerformClick()), [Is].EqualTo({fault.Item2}), fault.Item1)
            ' After a fault the editor stays open and Chaverro is still "0", so nothing was saved.
            Assert.That(Forms.Form2.Visible And Forms.Form1.Chaverro = "0")
            Forms.Form2.Close()
        Next
    End Sub

    <Test>
    Public Sub EditarHandsTheFileToTheEditor()
        Dim folder = NewFolder()
        ' The file holds 4.5 but the editor is expected to show the example's 4,5, so Editar turns
        ' points back into commas.
        File.WriteAllText(folder + "ex1.pl", LinearProgrammingTests.Example.Replace("4,5", "4.5"))
        Forms.Form1.Modelo = 1
        Forms.Form3.Show()
        Answer(Sub() Forms.Form3.Botao10.PerformClick(), folder + "ex1.pl")
        ' Opened for editing, Form2 hides Botao6, the example button.
        Assert.That(Forms.Form2.Visible And Not Forms.Form2.Botao6.Visible)
        Assert.That(Forms.Form2.Entrada.Text, [Is].EqualTo(LinearProgrammingTests.Example))
        Forms.Form2.Close()
    End Sub

    <Test>
    Public Sub AModelWithAFaultOpensInTheEditorWhenSolved()
        Dim folder = NewFolder()
        File.WriteAllText(folder + "falta.pl", "3x1 + 5x2" & vbCrLf & "x1 <= 4" & vbCrLf)
        Forms.Form1.Modelo = 1
        Forms.Form3.Show()
        Answer(Sub() Forms.Form3.Botao9.PerformClick(), folder + "falta.pl")
        ' Solving through Form4 reports the same fault as the editor, closes Form4 and opens Form2
        ' on the file's text, final line break included.
        Assert.That(Answer(Sub() Forms.Form4.Botao13.PerformClick()), [Is].EqualTo({"FALTA MIN OU MAX"}))
        Assert.That(Forms.Form2.Visible And Not Forms.Form4.Visible)
        Assert.That(Forms.Form2.Entrada.Text, [Is].EqualTo("3x1 + 5x2" & vbCrLf & "x1 <= 4" & vbCrLf))
        Forms.Form2.Close()
    End Sub
End Class
