''' <summary>
''' Solving linear programs: Form4's options, then Module1.Resolver.
''' </summary>
Public Class LinearProgrammingTests
    ''' <summary>
    ''' The editor's own example.
    ''' </summary>
    Friend Const Example = "Max 3x1 + 5x2 - 4 x3" & vbCrLf & "2 x1 + 4,5 x2 <= 20" & vbCrLf &
                           "x1 + 5 x2 + 7/5 x3 = 30" & vbCrLf & "3x2 + 8 x3  >= 18" & vbCrLf

    ''' <summary>
    ''' Solves a model as Form3 hands it on (its commas turned into points) with Form4's options;
    ''' gives the report.
    ''' </summary>
    Private Shared Function Solve(model As String, Optional every As Boolean = True, Optional sensitivity As Boolean = False,
                                  Optional coefficients As Boolean = True, Optional artificials As Boolean = False) As String
        ' Commas become points as Form3 would hand them on, so 4,5 in the example reaches the
        ' solver as 4.5.
        Forms.Form1.Dados = model.Replace(",", ".")
        Forms.Form4.Show()
        ' The four check boxes are set after Show, so they override whatever state Form4 starts
        ' with.
        Forms.Form4.Opcao1.Checked = every
        Forms.Form4.Opcao2.Checked = sensitivity
        Forms.Form4.Opcao3.Checked = coefficients
        Forms.Form4.Opcao4.Checked = artificials
        Return Report(Forms.Form4.Botao13)
    End Function

    Private Shared Function LastSolution(report As String) As String
        ' From the last SOLUÇÃO  BÁSICA heading (two spaces) on is the final solution. Searching
        ' from the end skips the earlier steps.
        Return report.Substring(report.LastIndexOf("SOLUÇÃO  BÁSICA"))
    End Function

    <Test>
    Public Sub TheEditorsExampleSolvesToItsOptimum()
        Dim folder = NewFolder()
        ' The optimum has X2 = 40/9 and X3 = 50/9, so Z = 5·40/9 − 4·50/9 = 0. Values keep their
        ' fractions, and the report is also left in the folder as Entrada.html.
        Dim final = LastSolution(Solve(Example))
        StringAssert.Contains("X2&nbsp;=&nbsp; 40/9 ", final)
        StringAssert.Contains("X3&nbsp;=&nbsp; 50/9 ", final)
        StringAssert.Contains("Z&nbsp;=&nbsp; 0<", final)
        StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", final)
        StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", File.ReadAllText(folder + "Entrada.html"))
    End Sub

    <Test>
    Public Sub AMinimumIsFoundThroughBothPhases()
        NewFolder()
        ' Both rows are >=, so both phases are needed. x1 = 3, x2 = 1 meets both rows exactly, 4
        ' and 6, with Z = 2·3 + 3·1 = 9.
        Dim final = LastSolution(Solve("Min 2x1 + 3x2" & vbCrLf & "x1 + x2 >= 4" & vbCrLf & "x1 + 3x2 >= 6" & vbCrLf))
        StringAssert.Contains("X1&nbsp;=&nbsp;3<", final)
        StringAssert.Contains("X2&nbsp;=&nbsp;1<", final)
        StringAssert.Contains("Z&nbsp;=&nbsp; 9<", final)
        StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", final)
    End Sub

    <Test>
    Public Sub InfeasibleAndUnboundedModelsAreSaidToBeSo()
        NewFolder()
        ' x1 + x2 cannot be both at most 2 and at least 5. In the second model x2 grows without
        ' limit, since only x1 − x2 is bounded.
        Dim models = {("Max x1 + x2" & vbCrLf & "x1 + x2 <= 2" & vbCrLf & "x1 + x2 >= 5" & vbCrLf, "SEM SOLUÇÃO PRATICÁVEL"),
                      ("Max x1 + x2" & vbCrLf & "x1 - x2 <= 2" & vbCrLf, "SOLUÇÃO ILIMITADA")}
        For Each model In models
            Dim report = Solve(model.Item1)
            StringAssert.Contains(model.Item2, report)
            StringAssert.DoesNotContain("ÓTIMA", report)
        Next
    End Sub

    <Test>
    Public Sub AnArtificialLeftAtZeroAfterPhaseIStillLeadsToTheOptimum()
        NewFolder()
        ' The first is pivoted out through X2; the second stays, its row a sum of the other two.
        Dim models = {("Min x1 + x2" & vbCrLf & "x1 + x2 = 2" & vbCrLf & "x1 + 2x2 + x3 = 2" & vbCrLf & "x3 >= 0" & vbCrLf, "X1&nbsp;=&nbsp;2<", "Z&nbsp;=&nbsp; 2<"),
                      ("Max x1 + 2x2" & vbCrLf & "x1 + x2 = 2" & vbCrLf & "x1 - x2 = 0" & vbCrLf & "2x1 = 2" & vbCrLf, "X2&nbsp;=&nbsp;1<", "Z&nbsp;=&nbsp; 3<")}
        ' In the first model x1 = 2, x2 = x3 = 0 meets both equalities with Z = 2. In the second,
        ' 2x1 = 2 forces x1 = 1, then x2 = 1 and Z = 1 + 2 = 3.
        For Each model In models
            Dim final = LastSolution(Solve(model.Item1))
            StringAssert.Contains(model.Item2, final)
            StringAssert.Contains(model.Item3, final)
            StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", final)
        Next
        ' The artificial left basic counts among the basic columns: the optimum is the only one.
        StringAssert.DoesNotContain("MAIS SOLUÇÕES", LastSolution(Forms.Form1.auxnet))
    End Sub

    <Test>
    Public Sub Form4sOptionsChangeTheReport()
        NewFolder()
        Dim plain = Solve(Example)
        Dim lastOnly = Solve(Example, every:=False)
        ' With every step shown, the example's report has five solution sections. With only the
        ' last one shown there is a single section, and it still carries the objective row.
        Assert.That(Text.RegularExpressions.Regex.Matches(plain, "SOLUÇÃO  BÁSICA").Count, [Is].EqualTo(5))
        Assert.That(Text.RegularExpressions.Regex.Matches(lastOnly, "SOLUÇÃO  BÁSICA").Count, [Is].EqualTo(1))
        StringAssert.Contains("Z&nbsp;=&nbsp; 0<", LastSolution(lastOnly))
        StringAssert.Contains("F.OBJETIVO", LastSolution(lastOnly))

        ' Clearing Opcao3 keeps all five sections but drops the F.OBJETIVO rows.
        Dim valuesOnly = Solve(Example, coefficients:=False)
        Assert.That(Text.RegularExpressions.Regex.Matches(valuesOnly, "SOLUÇÃO  BÁSICA").Count, [Is].EqualTo(5))
        StringAssert.DoesNotContain("F.OBJETIVO", valuesOnly)
        StringAssert.Contains("F.OBJETIVO", plain)

        StringAssert.DoesNotContain("SENSIBILIDADE", plain)
        StringAssert.Contains("SENSIBILIDADE", Solve(Example, sensitivity:=True))

        ' Only the Phase II part is searched. A2 appears there only when Opcao4 keeps the
        ' artificial columns.
        Dim phaseTwo = plain.Substring(plain.IndexOf("DA FASE II"))
        StringAssert.DoesNotContain("<B>A2<", phaseTwo)
        Dim kept = Solve(Example, artificials:=True)
        StringAssert.Contains("<B>A2<", kept.Substring(kept.IndexOf("DA FASE II")))
    End Sub
End Class
