''' <summary>
''' Creating and editing transport and assignment models: Form6, then Form7's grid.
''' </summary>
Public Class GridTests
    ''' <summary>
    ''' The text Form7 writes for the 2-by-3 transport grid filled from {"4 6 8 30", "5 3 7 20", "15
    ''' 25 10"}, as SavingAGridWritesItsText asserts.
    ''' </summary>
    Private Const Transport = "2@3#4@6@8@30#5@3@7@20#15@25@10@#"
    ''' <summary>
    ''' The text written for the 3-by-3 assignment grid {"9 2 7", "6 4 3", "5 8 1"}.
    ''' </summary>
    Private Const Assignment = "3@3#9@2@7#6@4@3#5@8@1##"

    ''' <summary>
    ''' Puts Form1 in the state a new model of this kind starts from: its number, its name and
    ''' ChaveE "N".
    ''' </summary>
    Private Shared Sub Choose(modelo As Short, nome As String)
        Forms.Form1.Modelo = modelo
        Forms.Form1.NomeModelo = nome
        Forms.Form1.ChaveE = "N"
    End Sub

    ''' <summary>
    ''' Column names followed by each row's label cell, so both headers are compared as one array.
    ''' </summary>
    Private Shared Function Labels(grid As DataGridView) As String()
        Return grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name).Concat(
               grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value))).ToArray()
    End Function

    <Test>
    Public Sub Form6AsksForBothCountsThenOpensTheirGrid()
        ' Button1 names the first count still unset: Fontes with none chosen, then Destinos, and
        ' Form7 stays closed. RadioButton2 and RadioButton13 then give two sources and three
        ' destinations, as F1, F2 and D1 to D3 show.
        Choose(2, "Transportes")
        Forms.Form6.Show()
        Assert.That(Answer(Sub() Forms.Form6.Button1.PerformClick()), [Is].EqualTo({"Informe o número de ""Fontes"" !!"}))
        Forms.Form6.RadioButton2.Checked = True
        Assert.That(Answer(Sub() Forms.Form6.Button1.PerformClick()), [Is].EqualTo({"Informe o número de ""Destinos"" !!"}))
        Assert.That(Application.OpenForms.OfType(Of PLinear.Form7)().Any(), [Is].False)
        Forms.Form6.RadioButton13.Checked = True
        Forms.Form6.Button1.PerformClick()
        ' A transport grid adds the margin column Disp. and the margin row Nec. The first cost
        ' cell is current but not in edit mode.
        Assert.That(Labels(Forms.Form7.Grid1), [Is].EqualTo({"F/D", "D1", "D2", "D3", "Disp.", "F1", "F2", "Nec."}))
        Assert.That(Forms.Form7.Grid1.CurrentCell, [Is].SameAs(Forms.Form7.Grid1.Item(1, 0)))
        Assert.That(Forms.Form7.Grid1.IsCurrentCellInEditMode, [Is].False)
        Forms.Form7.Close()

        ' For an assignment the first message names Tarefas. The same two buttons give T1 and T2
        ' against M1 to M3, with no margins.
        Choose(3, "Atribuição")
        Forms.Form6.Show()
        Assert.That(Answer(Sub() Forms.Form6.Button1.PerformClick()), [Is].EqualTo({"Informe o número de ""Tarefas"" !!"}))
        Forms.Form6.RadioButton2.Checked = True
        Forms.Form6.RadioButton13.Checked = True
        Forms.Form6.Button1.PerformClick()
        Assert.That(Labels(Forms.Form7.Grid1), [Is].EqualTo({"T/M", "M1", "M2", "M3", "T1", "T2"}))
        Assert.That(Forms.Form7.Grid1.CurrentCell, [Is].SameAs(Forms.Form7.Grid1.Item(1, 0)))
        Assert.That(Forms.Form7.Grid1.IsCurrentCellInEditMode, [Is].False)
        Forms.Form7.Close()
    End Sub

    ''' <summary>
    ''' Opens Form7 for a new model of the size of rows, as Form6 does, and fills it as a user types
    ''' it: a row a line, cells apart by spaces.
    ''' </summary>
    Private Shared Sub OpenGrid(modelo As Short, rows As String())
        ' A transport line carries its supply as its last cell and the last line holds the
        ' demands, so one is taken off each count. {"4 6 8 30", "5 3 7 20", "15 25 10"} gives
        ' NumFon 2 and NumDes 3.
        Choose(modelo, "")
        Dim margins = If(modelo = 2, 1, 0)
        Forms.Form1.NumFon = rows.Length - margins
        Forms.Form1.NumDes = rows(0).Split(" "c).Length - margins
        Forms.Form7.Show()
        For i = 0 To rows.Length - 1
            Dim cells = rows(i).Split(" "c)
            For j = 0 To cells.Length - 1
                ' Column 0 holds the row label, so the line's cell j goes to column j + 1.
                Forms.Form7.Grid1.Rows(i).Cells(j + 1).Value = cells(j)
            Next
        Next
    End Sub

    <Test>
    Public Sub SavingAGridWritesItsText()
        Dim folder = NewFolder()
        ' The second grid has a lower-case m in a cost cell and is saved with M in its place.
        Dim grids = {(2S, {"4 6 8 30", "5 3 7 20", "15 25 10"}, Transport, "t1.tr"),
                     (2S, {"m 6 8 30", "5 3 7 20", "15 25 10"}, Transport.Replace("#4@", "#M@"), "t2.tr"),
                     (3S, {"9 2 7", "6 4 3", "5 8 1"}, Assignment, "a1.at")}
        For Each grid In grids
            OpenGrid(grid.Item1, grid.Item2)
            Answer(Sub() Forms.Form7.Botao1.PerformClick(), folder + grid.Item4)
            ' Form1.Dados and the file hold the same text, and Form3 is shown again after the
            ' save.
            Assert.That(Forms.Form1.Dados, [Is].EqualTo(grid.Item3))
            Assert.That(File.ReadAllText(folder + grid.Item4), [Is].EqualTo(grid.Item3))
            Assert.That(Forms.Form3.Visible)
            Forms.Form3.Close()
        Next
    End Sub

    <Test>
    Public Sub AFaultyCellIsNamedAndNothingIsSaved()
        ' Each grid and its one message. 901 is over the cost limit of 900, and 100000 is over
        ' 99999 for supply and demand. "15  10" splits into an empty middle cell, which counts as
        ' blank.
        Dim faults = {(2S, {"4 6 8 30", "5 x 7 20", "15 25 10"}, "Valor não numérico na cela !!!"),
                      (2S, {"4 6 8 30", "5 3 -7- 20", "15 25 10"}, "Valor não numérico na cela !!!"),
                      (2S, {"4 6 901 30", "5 3 7 20", "15 25 10"}, "Custo maior que 900: 901"),
                      (2S, {"4 6 8 100000", "5 3 7 20", "15 25 10"}, "Disponibilidade maior que 99999: 100000"),
                      (2S, {"4 6 8 30", "5 3 7 20", "15 100000 10"}, "Necessidade maior que 99999: 100000"),
                      (2S, {"4 6 8 30", "5 3 7 20", "15  10"}, "Cela deixada em branco !!"),
                      (3S, {"9 2 7", "6 4 3", "5 8 901"}, "Custo maior que 900: 901")}
        For Each fault In faults
            ' Dados is cleared first, so the assertion below shows that a faulty grid leaves it
            ' empty rather than passing on an earlier test's value.
            Forms.Form1.Dados = ""
            OpenGrid(fault.Item1, fault.Item2)
            Assert.That(Answer(Sub() Forms.Form7.Botao1.PerformClick()), [Is].EqualTo({fault.Item3}))
            Assert.That(Forms.Form1.Dados, [Is].Empty)
            Assert.That(Forms.Form7.Visible)
            Forms.Form7.Close()
        Next
        ' A cell the user clears holds the grid's DataSourceNullValue, DBNull.
        For Each modelo In {2S, 3S}
            ' Two-by-two grids of each kind whose first cost cell in the second row is set to
            ' DBNull. It must be named blank just like an empty string.
            OpenGrid(modelo, If(modelo = 2, {"4 6 30", "5 3 20", "15 25"}, {"9 2", "6 4"}))
            Forms.Form7.Grid1.Rows(1).Cells(1).Value = DBNull.Value
            Assert.That(Answer(Sub() Forms.Form7.Botao1.PerformClick()), [Is].EqualTo({"Cela deixada em branco !!"}))
            Forms.Form7.Close()
        Next
    End Sub

    <Test>
    Public Sub EditarFillsTheGridFromTheFile()
        Dim folder = NewFolder()
        ' The file holds 6.5 and the grid is expected to show 6,5, so Editar turns the point into
        ' a comma.
        File.WriteAllText(folder + "t1.tr", Transport.Replace("@6@", "@6.5@"))
        File.WriteAllText(folder + "a1.at", Assignment)
        ' Each kind with its file and the first row it should show after the label. The transport
        ' row ends with its supply, 30.
        Dim models = {(2, "t1.tr", {"4", "6,5", "8", "30"}), (3, "a1.at", {"9", "2", "7"})}
        For Each model In models
            Choose(model.Item1, "")
            Forms.Form3.Show()
            Answer(Sub() Forms.Form3.Botao10.PerformClick(), folder + model.Item2)
            Dim firstRow = Forms.Form7.Grid1.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))
            Assert.That(firstRow, [Is].EqualTo({If(model.Item1 = 2, "F1", "T1")}.Concat(model.Item3)))
            Assert.That(Forms.Form7.Grid1.CurrentCell, [Is].SameAs(Forms.Form7.Grid1.Item(1, 0)))
            Assert.That(Forms.Form7.Grid1.IsCurrentCellInEditMode, [Is].False)
            Forms.Form7.Close()
        Next
        ' NumFon and NumDes keep the counts of the last file read, the 3-by-3 assignment.
        Assert.That(CStr(Forms.Form1.NumFon) + CStr(Forms.Form1.NumDes), [Is].EqualTo("33"))
    End Sub
End Class
