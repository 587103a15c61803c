Public Class LinearProgrammingTests
    ''' <summary>
    ''' The editor's own example.
    ''' </summary>
    Friend Const Example = "Max 3x1 + 5x2 - 4 x3" & vbCrLf & "2 x1 + 4,5 x2 <= 20" & vbCrLf &
                           "x1 + 5 x2 + 7/5 x3 = 30" & vbCrLf & "3x2 + 8 x3  >= 18" & vbCrLf

    ''' <summary>
    ''' Sets up a solve as Form3 and Form4 do: the model's text with its commas turned into points,
    ''' then the options as Form4 stores them.
    ''' </summary>
    Private Shared Function Solve(model As String, ParamArray options As Integer()) As String
        Forms.Form1.Dados = model.Replace(",", ".")
        For i = 1 To 4
            Forms.Form1.respcheck(i) = options(i - 1)
        Next
        Answer(Sub() PLinear.Module1.Resolver())
        Forms.Form5.Close()
        Return Forms.Form1.auxnet
    End Function

    <Test>
    Public Sub TheEditorsExampleSolvesToItsOptimum()
        Dim folder = NewFolder()
        Dim report = Solve(Example, 1, 0, 1, 0)
        Dim final = report.Substring(report.LastIndexOf("SOLUÇÃO  BÁSICA"))
        StringAssert.Contains("X2&nbsp;=&nbsp; 40/9 ", final)
        StringAssert.Contains("X3&nbsp;=&nbsp; 50/9 ", final)
        StringAssert.Contains("Z&nbsp;=&nbsp; 0<", final)
        StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", final)
        StringAssert.Contains("ESTA SOLUÇÃO É ÓTIMA", File.ReadAllText(folder + "Entrada.html"))
    End Sub
End Class
