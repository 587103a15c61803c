' Edits the cost table of a transportation model (Form1.Modelo 2) or an assignment model (Modelo
' 3) in Grid1, then turns it into a text record that is kept in Form1.Dados and saved to a file.
' On load the grid is laid out from Form1.NumFon and Form1.NumDes. It starts empty, or, when
' Form1.ChaveE is "S", it is filled by parsing Form1.Dados in the same record format that Botao1
' writes. The record is "F@D#" followed by one "#"-terminated line per grid row, with cells joined
' by "@", and a final "#". Botao1 checks cells through Enumero and MensagemTR1, which share the
' ChaveNum flag and the Msg1 text, and it stops at the first bad cell.
Imports System.Text.RegularExpressions

Public Class Form7
    Dim SalvaArq As New SaveFileDialog
    Dim TextoG As String
    ''' <summary>
    ''' Builds or holds the model record; Montagem and MontagemA also reuse it for column names, so
    ''' its contents only mean something within one method call.
    ''' </summary>
    Dim XXX As String
    Dim linha As String
    Dim Msg1 As String
    ''' <summary>
    ''' Error flag: Botao1 sets it to "N" before each Enumero call, and MensagemTR1 sets it to "S"
    ''' whenever it shows a message.
    ''' </summary>
    Dim ChaveNum As String
    Dim aux As String
    ''' <summary>
    ''' Loop counters shared by all the form's methods; Int16 caps them at 32767, and MontaTransE
    ''' also uses i and j to carry the counts read from the record.
    ''' </summary>
    Dim i, j, k As Int16
    Dim ListaFD() As String
    Dim ListaD() As String
    Dim ListaN() As String
    Dim ListaC() As String
    Dim Lista() As String
    Dim resp As Single
    ''' <summary>
    ''' Enumero rejects any character outside this set, including a space.
    ''' </summary>
    Dim charactersAllowed As String = "1234567890.,+-"

    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Form1.Modelo = 2 Then Me.Text = "Transportes"
        If Form1.Modelo = 3 Then
            Me.Text = "Atribuição"
            TextoG = "Click em qualquer cela e entre com o custo. Para entrar com" + vbCrLf
            TextoG += "os custos das outras celas, click em cada uma delas " + vbCrLf
            TextoG += "ou use As 4 setas do teclado para chegar em cada uma."
            Label1.Text = TextoG
            Label2.Text = "Impossibilidade de Atribuição: coloque m ou M"
            ' ChaveE "S" means an existing model is edited, so the grid is filled from Form1.Dados
            ' instead of being blanked.
            If Form1.ChaveE = "S" Then
                TextoG = "Click em qualquer cela para entrar no modo de edição." + vbCrLf
                TextoG += "Use as 4 setas do teclado para ir para outra " + vbCrLf
                TextoG += "cela da planilha e alterar seu valor."
                Label1.Text = TextoG
                MontaTransEAT()
                GoTo Saida1
            End If
            MontagemA()
            GoTo Saida
        End If
        TextoG = "Click em qualquer cela e entre com o custo. Para entrar com" + vbCrLf
        TextoG += "os custos das outras celas, click em cada uma delas " + vbCrLf
        TextoG += "ou use As 4 setas do teclado para chegar em cada uma."
        Label1.Text = TextoG
        Label2.Text = "Impossibilidade de Transporte: coloque m ou M"
        If Form1.ChaveE = "S" Then
            TextoG = "Click em qualquer cela para entrar no modo de edição." + vbCrLf
            TextoG += "Use as 4 setas do teclado para ir para outra " + vbCrLf
            TextoG += "cela da planilha e alterar seu valor."
            Label1.Text = TextoG
            MontaTransE()
            GoTo Saida1
        End If
        Montagem()
        ' Every data cell, including the Disp. column and the Nec. row, starts as a single space;
        ' the corner where Nec. meets Disp. is not data and is locked with "###".
        For i = 0 To Form1.NumFon
            For j = 1 To Form1.NumDes + 1
                Grid1.Rows(i).Cells(j).Value = " "
                If i = Form1.NumFon And j = Form1.NumDes + 1 Then
                    Grid1.Rows(i).Cells(j).Value = "###"
                    Grid1.Rows(i).Cells(j).ReadOnly = True
                End If
            Next j
        Next i
        GoTo Saida1
Saida:
        ' Assignment grids have no supply column or demand row, so only the NumFon by NumDes cost
        ' cells are blanked.
        For i = 0 To Form1.NumFon - 1
            For j = 1 To Form1.NumDes
                Grid1.Rows(i).Cells(j).Value = " "
            Next j
        Next i
Saida1:
        ' Column 0 holds the read-only row labels, so the first editable cell is made the current
        ' one, with no edit left open on a label, nor on that cell: a click on it then starts a new
        ' edit with its text selected, and what is typed replaces the text.
        Grid1.CancelEdit()
        Grid1.CurrentCell = Grid1.Item(1, 0)
        Grid1.EndEdit()
    End Sub

    Private Sub Botao1_Click(sender As Object, e As EventArgs) Handles Botao1.Click
        Dim saveFileDialog1 As New SaveFileDialog() With
                                            {
                                            .ValidateNames = True,
                                            .CheckPathExists = True
                                            }
        ' Str gives positive numbers a leading space, which the Replace strips, so 3 sources and 4
        ' destinations give the header "3@4#".
        XXX = Str(Form1.NumFon) + "@" + Str(Form1.NumDes) + "#"
        XXX = XXX.Replace(" ", "")
        If Form1.Modelo = 3 Then GoTo Imprimea
        For i = 0 To Form1.NumFon
            For j = 1 To Form1.NumDes + 1
                ' The corner cell ends the walk before the trimming below, so the Nec. line keeps
                ' its trailing "@": with 1 source and 2 destinations the record ends "n1@n2@##",
                ' and MontaTransE reads only the first NumDes fields of that line.
                If i = Form1.NumFon And j = Form1.NumDes + 1 Then GoTo Saida2
                TextoG = Convert.ToString(Grid1.Rows(i).Cells(j).Value)
                ' Transport records store decimal commas ("1.5" becomes "1,5"); the assignment
                ' path converts the other way.
                TextoG = TextoG.Replace(".", ",")
                TextoG = TextoG.Replace("m", "M")
                ' A lone m or M marks an impossible route; it skips every check and is stored as
                ' "M", in any cell of this grid.
                If TextoG = "M" And TextoG.Length = 1 Then GoTo Continua
                ' Enumero reports a bad value through MensagemTR1, which flips this flag to "S".
                ChaveNum = "N"
                Call Enumero(TextoG)
                If ChaveNum = "S" Then Exit Sub
                ' A cell still holding the single space from load already fails in Enumero, since
                ' a space is not allowed, so this message is reached by an empty value.
                If TextoG = " " Or TextoG = "" Then
                    Msg1 = "Cela deixada em branco !!"
                    Call MensagemTR1()
                    Exit Sub
                End If
                ' The Disp. column allows 7 characters and a value up to 99999; Val stops at the
                ' comma, so "99999,9" counts as 99999 and passes.
                If TextoG.Length > 7 And j = Form1.NumDes + 1 Then
                    Msg1 = "Disponibilidade com mais de 7 posições: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
                If Val(TextoG) > 99999 And j = Form1.NumDes + 1 Then
                    Msg1 = "Disponibilidade maior que 99999: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
                ' Cost cells are those above Nec. and left of Disp.: at most 5 characters and a
                ' Val of at most 900, so "950,5" fails because Val gives 950.
                If TextoG.Length > 5 And i <> Form1.NumFon And j <> Form1.NumDes + 1 Then
                    Msg1 = "Custo com mais de 5 posições: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
                If Val(TextoG) > 900 And i <> Form1.NumFon And j <> Form1.NumDes + 1 Then
                    Msg1 = "Custo maior que 900: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
                ' The Nec. row uses the same limits as Disp.; the cost checks above skip it
                ' because i equals NumFon.
                If TextoG.Length > 7 And i = Form1.NumFon Then
                    Msg1 = "Necessidade com mais de 7 posições: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
                If Val(TextoG) > 99999 And i = Form1.NumFon Then
                    Msg1 = "Necessidade maior que 99999: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
Continua:
                XXX = XXX + TextoG + "@"
            Next j
            ' Drops the "@" left after the row's last cell before closing the line with "#".
            XXX = Mid(XXX, 1, XXX.Length - 1)
            XXX = XXX + "#"
        Next i
Saida2:
        XXX = XXX + "#"
        XXX = XXX.Replace(" ", "")
        ' Form1.Dados is replaced before the dialog opens, so it holds the new record even if
        ' saving is cancelled.
        Form1.Dados = XXX
        saveFileDialog1.InitialDirectory = Form1.Pasta
        saveFileDialog1.Filter = "Transportes files (*.tr)|*.tr"
        saveFileDialog1.Title = "Transportes - Digite o nome do Modelo a ser salvo"
        saveFileDialog1.OverwritePrompt = True
        DialogResult = saveFileDialog1.ShowDialog()
        If DialogResult = Windows.Forms.DialogResult.OK Then
            aux = saveFileDialog1.FileName
            ' From here on any error jumps to Continua1, which shows a message and leaves the form
            ' open.
            On Error GoTo Continua1
            ' False makes the write overwrite an existing file instead of appending to it.
            My.Computer.FileSystem.WriteAllText(aux, Form1.Dados, False)
            Me.Close()
            Me.Close()
            Form3.Show()
            Exit Sub
        Else
            Me.Close()
            Form3.Show()
        End If
        Exit Sub
Continua1:
        MsgBox("Poblema na gravação do Modelo ", vbApplicationModal, Form1.NomeModelo)
        Exit Sub
Imprimea:
        ' Assignment records hold only cost lines; commas become points here, so Val reads "2,5"
        ' as 2.5 before the 900 limit is tested.
        For i = 0 To Form1.NumFon - 1
            For j = 1 To Form1.NumDes
                TextoG = Convert.ToString(Grid1.Rows(i).Cells(j).Value)
                TextoG = TextoG.Replace(",", ".")
                TextoG = TextoG.Replace("m", "M")
                If TextoG = "M" And TextoG.Length = 1 Then GoTo Continua2
                ChaveNum = "N"
                Call Enumero(TextoG)
                If ChaveNum = "S" Then Exit Sub
                If TextoG = " " Or TextoG = "" Then
                    Msg1 = "Cela deixada em branco !!"
                    Call MensagemTR1()
                    Exit Sub
                End If
                If TextoG.Length > 5 Then
                    Msg1 = "Custo com mais de 5 posições: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
                If Val(TextoG) > 900 Then
                    Msg1 = "Custo maior que 900: " + TextoG
                    Call MensagemTR1()
                    Exit Sub
                End If
Continua2:
                XXX = XXX + TextoG + "@"
            Next
            XXX = Mid(XXX, 1, XXX.Length - 1)
            XXX = XXX + "#"
        Next
Saida3:
        ' Reached by falling out of the loop; the last line's "#" plus this one end the record
        ' with "##".
        XXX = XXX + "#"
        XXX = XXX.Replace(" ", "")
        Form1.Dados = XXX
        saveFileDialog1.InitialDirectory = Form1.Pasta
        saveFileDialog1.Filter = "Atribuição files (*.at)|*.at"
        saveFileDialog1.Title = "Atribuição - Digite o nome do Modelo a ser salvo"
        saveFileDialog1.OverwritePrompt = True
        DialogResult = saveFileDialog1.ShowDialog()
        If DialogResult = Windows.Forms.DialogResult.OK Then
            aux = saveFileDialog1.FileName
            On Error GoTo Continua3
            My.Computer.FileSystem.WriteAllText(aux, Form1.Dados, False)
            Me.Close()
            Me.Close()
            Form3.Show()
        Else
            Me.Close()
            Form3.Show()
        End If
        Exit Sub
Continua3:
        MsgBox("Poblema na gravação do Modelo ", vbApplicationModal, Form1.NomeModelo)
    End Sub

    Private Sub MontaTransE()
        XXX = Form1.Dados
        ' Lista(0) is the "F@D" header, Lista(1) to Lista(NumFon) are the source lines, and
        ' Lista(NumFon + 1) is the Nec. line.
        Lista = Regex.Split(XXX, "\#")
        XXX = Lista(0)
        ListaFD = Regex.Split(XXX, "\@")
        ' The header fields pass through the Int16 counters into Form1 before Montagem runs,
        ' because Montagem sizes the grid from Form1.NumFon and Form1.NumDes.
        i = ListaFD(0)
        Form1.NumFon = i
        j = ListaFD(1)
        Form1.NumDes = j
        Montagem()
        For i = 0 To Form1.NumFon - 1
            XXX = Lista(i + 1)
            ListaFD = Regex.Split(XXX, "\@")
            ' Each source line gives NumDes costs followed by its supply, which go to columns 1 to
            ' NumDes + 1.
            For j = 1 To Form1.NumDes + 1
                Grid1.Rows(i).Cells(j).Value = ListaFD(j - 1)
            Next
        Next
        i = Form1.NumFon
        XXX = Lista(Form1.NumFon + 1)
        ListaFD = Regex.Split(XXX, "\@")
        ' The Nec. line fills only the destination columns; the corner keeps the "###" that
        ' Montagem set.
        For j = 1 To Form1.NumDes
            Grid1.Rows(i).Cells(j).Value = ListaFD(j - 1)
        Next
    End Sub

    ''' <summary>
    ''' Parses the record the same way as MontaTransE, but an assignment record has no supply field
    ''' and no Nec. line.
    ''' </summary>
    Private Sub MontaTransEAT()
        XXX = Form1.Dados
        Lista = Regex.Split(XXX, "\#")
        XXX = Lista(0)
        ListaFD = Regex.Split(XXX, "\@")
        i = ListaFD(0)
        Form1.NumFon = i
        j = ListaFD(1)
        Form1.NumDes = j
        MontagemA()
        For i = 0 To Form1.NumFon - 1
            XXX = Lista(i + 1)
            ListaFD = Regex.Split(XXX, "\@")
            For j = 1 To Form1.NumDes
                Grid1.Rows(i).Cells(j).Value = ListaFD(j - 1)
            Next
        Next
    End Sub

    Private Sub Montagem()
        ' Column 0 holds the row labels, columns 1 to NumDes hold the destinations and column
        ' NumDes + 1 holds the supply ("Disp.").
        Grid1.ColumnCount = Form1.NumDes + 2
        Grid1.Columns(0).Name = "F/D"
        For i = 1 To Form1.NumDes
            XXX = Str(i)
            ' Str puts a leading space before positive numbers, and Mid from position 2 removes
            ' it, so 12 gives "D12".
            XXX = "D" + Mid(XXX, 2, XXX.Length - 1)
            Grid1.Columns(i).Name = XXX
        Next
        Grid1.Columns(Form1.NumDes + 1).Name = "Disp."
        For i = 0 To Form1.NumFon - 1
            linha = Str(i + 1)
            linha = "F" + Mid(linha, 2, linha.Length - 1)
            ' Rows.Add with one value fills only the label cell; rows 0 to NumFon - 1 are sources,
            ' and row NumFon is the demand row.
            Grid1.Rows.Add(linha)
        Next
        linha = "Nec."
        Grid1.Rows.Add(linha)
        ' Sorting is off so that clicking a header cannot reorder rows, which must stay in the
        ' order that Botao1 writes them.
        For i = 0 To Form1.NumDes + 1
            Grid1.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Grid1.Columns(0).ReadOnly = True
        Grid1.Rows.Item(Form1.NumFon).Cells.Item(Form1.NumDes + 1).Value = "###"
        For i = 0 To Form1.NumFon
            Grid1.Rows.Item(i).Cells.Item(0).Style.ForeColor = Color.Red
        Next i
        Grid1.Columns(0).DefaultCellStyle.BackColor = Color.Lavender
        Grid1.Columns(0).Width = 60
        For i = 1 To Form1.NumDes
            Grid1.Columns(i).Width = 70
        Next i
        Grid1.Columns(Form1.NumDes + 1).Width = 80
    End Sub

    Private Sub MontagemA()
        ' One column fewer than Montagem and no Nec. row: the T rows by M columns hold only costs.
        Grid1.ColumnCount = Form1.NumDes + 1
        Grid1.Columns(0).Name = "T/M"
        For i = 1 To Form1.NumDes
            XXX = Str(i)
            XXX = "M" + Mid(XXX, 2, XXX.Length - 1)
            Grid1.Columns(i).Name = XXX
        Next
        For i = 0 To Form1.NumFon - 1
            linha = Str(i + 1)
            linha = "T" + Mid(linha, 2, linha.Length - 1)
            Grid1.Rows.Add(linha)
        Next
        For i = 0 To Form1.NumDes
            Grid1.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Grid1.Columns(0).ReadOnly = True
        For i = 0 To Form1.NumFon - 1
            Grid1.Rows.Item(i).Cells.Item(0).Style.ForeColor = Color.Red
        Next i
        Grid1.Columns(0).DefaultCellStyle.BackColor = Color.Lavender
        Grid1.Columns(0).Width = 60
        For i = 1 To Form1.NumDes
            Grid1.Columns(i).Width = 70
        Next i
    End Sub
    ''' <summary>
    ''' Leaves without saving, so Form1.Dados keeps its previous record.
    ''' </summary>
    Private Sub Botao2_Click(sender As Object, e As EventArgs) Handles Botao2.Click
        Me.Close()
        Form3.Show()
    End Sub
    Sub MensagemTR1()
        ' Msgaux stays Nothing when Form1.Modelo is neither 2 nor 3, so no caption is set here in
        ' that case.
        Dim Msgaux
        If Form1.Modelo = 2 Then
            Msgaux = "Transportes"
        End If
        If Form1.Modelo = 3 Then
            Msgaux = "Atribuição"
        End If
        MsgBox(Msg1, vbApplicationModal, Msgaux)
        ' Any message shown here counts as a failure, and Botao1 exits when it sees this flag
        ' after Enumero returns.
        ChaveNum = "S"
    End Sub
    ''' <summary>
    ''' Accepts only digits, ".", ",", "+" and "-", rejects a lone "-", and allows at most one
    ''' decimal separator ("." or ","), one "-" and one "+". An empty string passes; callers check
    ''' for blanks afterwards.
    ''' </summary>
    Public Sub Enumero(s)
        Dim NN As Int16
        Dim ch As Int16
        Dim conta As Int16
        Dim car As String
        NN = s.Length
        For ch = 1 To NN
            car = Mid(s, ch, 1)
            If Not charactersAllowed.Contains(car) Then
                Msg1 = "Valor não numérico na cela !!!"
                Call MensagemTR1()
                Exit Sub
            End If
        Next
        ' A lone "+", "." or "," passes these checks, and Val later reads it as 0.
        If Mid(s, 1, 1) = "-" And s.Length = 1 Then
            Msg1 = "Valor não numérico na cela !!!"
            Call MensagemTR1()
            Exit Sub
        End If
        conta = 0
        ' The point and the comma share one count, so "1.5,2" fails while "1,5" passes.
        For ch = 1 To s.Length
            If Mid(s, ch, 1) = "." Or Mid(s, ch, 1) = "," Then
                conta += 1
            End If
        Next
        If conta > 1 Then
            Msg1 = "Valor não numérico na cela !!!"
            Call MensagemTR1()
            Exit Sub
        End If
        conta = 0
        ' Only how many signs appear is checked, not where, so "5-" and "-+3" pass.
        For ch = 1 To s.Length
            If Mid(s, ch, 1) = "-" Then
                conta += 1
            End If
        Next
        If conta > 1 Then
            Msg1 = "Valor não numérico na cela !!!"
            Call MensagemTR1()
            Exit Sub
        End If
        conta = 0
        For ch = 1 To s.Length
            If Mid(s, ch, 1) = "+" Then
                conta += 1
            End If
        Next
        If conta > 1 Then
            Msg1 = "Valor não numérico na cela !!!"
            Call MensagemTR1()
            Exit Sub
        End If
    End Sub
End Class
