''' <summary>
''' Solving transport and assignment models: Form8's choices, then ResolverTR or ResolverAT.
''' </summary>
Public Class TransportAndAssignmentTests
    ''' <summary>
    ''' The same model texts as in GridTests: a 2-by-3 transport and a 3-by-3 assignment.
    ''' </summary>
    Private Const Transport = "2@3#4@6@8@30#5@3@7@20#15@25@10@#"
    Private Const Assignment = "3@3#9@2@7#6@4@3#5@8@1##"

    ''' <summary>
    ''' Solves a model as Form3 and Form8 hand it on, with a method (Canto Noroeste, Custo Mínimo
    ''' or Vogel) for transport; gives the report.
    ''' </summary>
    Private Shared Function Solve(modelo As Short, model As String, maximize As Boolean, Optional method As Integer = 3) As String
        ' Each solve gets a fresh folder, so Entrada.html holds only this run's report.
        NewFolder()
        Forms.Form1.Modelo = modelo
        Forms.Form1.Dados = model
        Forms.Form8.Show()
        ' Both min and max buttons are set so neither keeps an earlier choice. A method button is
        ' set only for transport.
        Forms.Form8.RadioButton5.Checked = maximize
        Forms.Form8.RadioButton4.Checked = Not maximize
        Dim methods = {Forms.Form8.RadioButton1, Forms.Form8.RadioButton2, Forms.Form8.RadioButton3}
        If modelo = 2 Then methods(method - 1).Checked = True
        Dim solved = Report(Forms.Form8.Button1)
        ' The report is also written to Entrada.html with one line break after it.
        Assert.That(File.ReadAllText(Forms.Form1.Pasta + "Entrada.html"), [Is].EqualTo(solved + vbCrLf))
        Return solved
    End Function

    Private Shared Function Optimum(report As String) As String
        Return report.Substring(report.LastIndexOf("SOLUÇÃO  ÓTIMA"))
    End Function

    <Test>
    Public Sub TheTransportOptimumIsTheSameByEachMethod()
        For method = 1 To 3
            Dim report = Solve(2, Transport, False, method)
            StringAssert.Contains({"# CANTO NOROESTE #", "# CUSTO MÍNIMO #", "# Vogel #"}(method - 1), report)
            ' All three starting methods reach the same minimum, 230.
            StringAssert.Contains("FUNÇÃO OBJETIVO = 230<", Optimum(report))
        Next
    End Sub

    <Test>
    Public Sub MaximizingATransportFindsTheLargestValue()
        StringAssert.Contains("FUNÇÃO OBJETIVO = 300<", Optimum(Solve(2, Transport, True)))
    End Sub

    <Test>
    Public Sub ASurplusOfSupplyGoesToAnArtificialDestination()
        ' With the first supply raised from 30 to 40, supply is 60 against a demand of 50. One
        ' artificial destination takes the surplus and the minimum stays 230.
        Dim report = Solve(2, Transport.Replace("@30#", "@40#"), False)
        StringAssert.Contains("COM 1 DESTINO ARTIFICIAL", report)
        StringAssert.Contains("ARTIF", Optimum(report))
        StringAssert.Contains("FUNÇÃO OBJETIVO = 230<", Optimum(report))
    End Sub

    <Test>
    Public Sub TheAssignmentOptimumIsFoundForMinAndMax()
        ' Costs [[9,2,7],[6,4,3],[5,8,1]] give a minimum of 2 + 6 + 1 = 9 and a maximum of 7 + 6 +
        ' 8 = 21.
        StringAssert.Contains("Z =9 ", Solve(3, Assignment, False))
        StringAssert.Contains("Z =21 ", Solve(3, Assignment, True))
    End Sub

    <Test>
    Public Sub AnUnevenAssignmentGetsADummyColumnAndLeavesTheMCellOut()
        ' Three tasks on two machines, with M in the first task's first cell. A dummy column
        ' squares the problem, and Z = 8 comes from 3 + 5 with the first task on the dummy, so the
        ' M cell is not chosen.
        Dim report = Solve(3, "3@2#M@4#6@3#5@8##", False)
        StringAssert.Contains("COM  1 ARTIFICIAL", report)
        Dim optimal = report.Substring(report.LastIndexOf("Solução"))
        StringAssert.Contains("Z =8 ", optimal)
        StringAssert.DoesNotContain("M <Font", optimal)
        Assert.That(Text.RegularExpressions.Regex.Matches(optimal, "&nbsp##").Count, [Is].EqualTo(3))
    End Sub
End Class
