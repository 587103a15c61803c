''' <summary>
''' Checks that each of Form1's three buttons sets Modelo and NomeModelo to its model's number and
''' name, hides Form1 and opens Form3 titled with that name. Pasta is expected to end in \Modelos\.
''' </summary>
Public Class MainMenuTests

    <Test>
    Public Sub EachButtonOpensTheMenuOfItsModel()
        Dim choices = {(Forms.Form1.Botao1, 1, "Programação Linear"), (Forms.Form1.Botao2, 2, "Transportes"),
                       (Forms.Form1.Botao3, 3, "Atribuição")}
        For Each choice In choices
            Forms.Form1.Show()
            ' Models are kept beside the running program, here the test runner, whatever its name.
            Assert.That(Forms.Form1.Pasta, [Is].EqualTo(Path.GetDirectoryName(Application.ExecutablePath) + "\Modelos\"))
            choice.Item1.PerformClick()
            Assert.That(Forms.Form1.Modelo, [Is].EqualTo(choice.Item2))
            Assert.That(Forms.Form1.NomeModelo, [Is].EqualTo(choice.Item3))
            Assert.That(Forms.Form3.Visible And Not Forms.Form1.Visible)
            Assert.That(Forms.Form3.Text, [Is].EqualTo(choice.Item3))
            Forms.Form3.Close()
        Next
    End Sub
End Class
