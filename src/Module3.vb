' Solves an assignment problem with the Hungarian method and records each step as an HTML report.
' ResolverAT drives it. Zerar clears the module-level state, Verificar parses Form1.Dados into
' matrix A, and Atrib pads A to a square, prints it, reduces the rows and enters rotina. rotina
' makes assignments on zeros and, guided by the Chave1/Chave2/Chave3, ida, inoth and ipulret
' flags, calls Volta1, rotina1 or Volta3, each of which calls rotina again. The stages nest
' recursively until R1500 sets Chaveotimo to "S", and every caller then stops. Imprime appends
' each table to Form1.auxnet, which ResolverAT finally writes to Entrada.html.
Imports System.Text.RegularExpressions

Module Module3
    Private Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal FileName As String) As Long
    Private Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal hModule As Long, ByVal FileName As String, ByVal nSize As Long) As Long
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Long, ByVal bInheritHandle As Long, ByVal dwProcessId As Long) As Long
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Long, ByVal dwMilliseconds As Long) As Long
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long

    Private Const SYNCHRONIZE = &H100000
    Private Const INFINITE = &HFFFF
    Private Const WAIT_OBJECT_0 = 0
    Private Const WAIT_TIMEOUT = 258
    Private Const WM_FONTCHANGE = &H1D
    Private Const HWND_BROADCAST = &HFFFF
    Dim lPid, lHnd, lRet As Long
    ''' <summary>
    ''' VFUNC holds the cell strings for the next Imprime call, and Tabela holds the rendered cell
    ''' text that Imprime builds and then clears.
    ''' </summary>
    Dim VFUNC(15, 15), Tabela(15, 15), prompt, Chaveotimo, guarda, Ga1, Ga2 As String
    ''' <summary>
    ''' irow(i) is the column assigned to row i (0 means unassigned), and icol(j) is nonzero once
    ''' column j is taken. IM flags big-M cells, and icheck/jcheck are the row and column marks from
    ''' rotina1. The counters i and j are module-level, so every routine shares them, including the
    ''' recursive calls.
    ''' </summary>
    Dim icol(15), irow(15), IM(15, 15), icheck(15), jcheck(15), IFUNC, JFUNC, i, j, k, M9, N9, n, kkf As Integer
    ''' <summary>
    ''' A keeps the parsed costs, with signs already multiplied by Form1.amult and big-M stored as
    ''' 9999. B is the working copy that the reductions change.
    ''' </summary>
    Dim A(15, 15), B(15, 15), dif, total, valor As Double
    ''' <summary>
    ''' soma is a Single and holds running minima. It starts at 10^30 so that any cost is smaller.
    ''' </summary>
    Dim soma, X0 As Single, FO, LINHA1, LINHA2, PL, VM, daf As String
    Dim Chave1, Chave2, Chave3 As String
    Dim NART, reta, Otimo, inic As Integer
    Dim naoatri, ipulret, m, nomade, nloop, nzeros, nozr, nrpt, nreff, nozc, irpt, w1, w2, ida, inoth, ncheck As Integer
    Dim P As New Process()
    Dim numero, XNUM, EX As String
    Dim NumCore, goto1, goto2, goto3, goto4, goto5 As Integer

    ''' <summary>
    ''' Resets only indices 1 to 14 of each array. It must run before a new solve, because the stage
    ''' flags (Chaveotimo, ida, inoth, ipulret, Chave1..3) must start empty or zero for rotina to
    ''' choose the right path.
    ''' </summary>
    Sub Zerar()
        For i = 1 To 14
            For j = 1 To 14
                VFUNC(i, j) = "" : Tabela(i, j) = "" : IM(i, j) = 0 : A(i, j) = 0 : B(i, j) = 0
            Next
        Next
        prompt = "" : Chaveotimo = "" : IFUNC = 0 : JFUNC = 0 : k = 0 : M9 = 0 : N9 = 0 : n = 0 : kkf = 0
        For i = 1 To 14
            icol(i) = 0 : irow(i) = 0 : icheck(i) = 0 : jcheck(i) = 0
        Next
        dif = 0 : total = 0 : soma = 0 : X0 = 0 : FO = "" : LINHA1 = "" : LINHA2 = "" : PL = "" : VM = "" : daf = ""
        Chave1 = "" : Chave2 = "" : Chave3 = "" : NART = 0 : reta = 0 : Otimo = 0 : inic = 0 : naoatri = 0 : ipulret = 0 : m = 0 : nomade = 0
        nloop = 0 : nzeros = 0 : nozr = 0 : nrpt = 0 : nreff = 0 : nozc = 0 : irpt = 0 : w1 = 0 : w2 = 0 : ida = 0 : inoth = 0 : ncheck = 0
        Form1.auxm1 = "" : numero = "" : XNUM = "" : xxx = "" : NumCore = 0 : goto1 = 0 : goto2 = 0 : goto3 = 0 : goto4 = 0 : goto5 = 0
        i = 0 : j = 0
    End Sub
    Dim xxx As String
    Dim ListaFD(), ListaC(), Lista() As String
    ''' <summary>
    ''' Parses, solves and renders the report, then writes it to Entrada.html in Form1.Pasta and
    ''' shows Form5.
    ''' </summary>
    Sub ResolverAT()
        Zerar()
        Form1.Chaverro = "N"
        Verificar()
        Atrib()
        Ga1 = Form1.Pasta + "Entrada.html"
        ' OpenMode.Output replaces any earlier contents of the file.
        FileOpen(1, Ga1, OpenMode.Output)
        PrintLine(1, Form1.auxnet)
        FileClose(1)
        FileOpen(1, Ga1, OpenMode.Output)
        PrintLine(1, Form1.auxnet)
        FileClose(1)
        Form5.Show()
    End Sub
    ''' <summary>
    ''' Reads Form1.Dados as a header "rows@cols", followed by one '#'-separated segment per row
    ''' with '@'-separated costs.
    ''' </summary>
    Sub Verificar()
        For i = 1 To 10
            For j = 1 To 10
                A(i, j) = 0 : Tabela(i, j) = ""
            Next
        Next
        xxx = Form1.Dados
        ' Decimal commas become dots so that Val parses them. This is why only '#' and '@' can act
        ' as separators.
        xxx = xxx.Replace(",", ".")
        Lista = Regex.Split(xxx, "\#")
        xxx = Lista(0)
        ListaFD = Regex.Split(xxx, "\@")
        M9 = CInt(ListaFD(0))
        N9 = CInt(ListaFD(1))
        xxx = Lista(1)
        m = 1
        xxx = Lista(m)
        ListaC = Regex.Split(xxx, "\@")
        ' Example: "2@3#4@2@M#1@5@3" gives M9=2 and N9=3, with row 1 = (4, 2, 9999) and row 2 =
        ' (1, 5, 3) before the amult factor is applied.
        For n = 0 To M9 - 1
            For i = 0 To N9 - 1
                XNUM = ListaC(i)
                If XNUM = "M" Then
                    XNUM = "9999"
                End If
                X0 = Val(XNUM)
                A(n + 1, i + 1) = X0
                A(n + 1, i + 1) = Math.Round(A(n + 1, i + 1), 2)
                ' Big-M stays +9999 whatever amult is, so it remains a penalty. When amult is -1
                ' the other costs are negated, and minimising the negated costs maximises the
                ' original ones.
                If A(n + 1, i + 1) <> 9999 Then
                    A(n + 1, i + 1) = A(n + 1, i + 1) * Form1.amult
                End If
            Next i
            m = m + 1
            ' Stops once M9 rows have been read, so Lista is never indexed past the last row
            ' segment.
            If m > M9 Then
                Exit Sub
            End If
            xxx = Lista(m)
            ListaC = Regex.Split(xxx, "\@")
        Next n
    End Sub
    ''' <summary>
    ''' Builds the report header, squares the matrix, prints the original, does the row reduction
    ''' and starts the assignment stages through rotina.
    ''' </summary>
    Sub Atrib()
        Form1.auxnet = ""
        Chave1 = "D" : Chave2 = "D" : Chave3 = "D" : goto1 = 0
        Form1.auxm1 = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<HTML><HEAD><TITLE>Atribuição</TITLE>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<meta charset=""UTF-8"">"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<Style>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "body {-webkit-print-color-adjust: exact;}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "Table, th, td {border: 1px solid black;border-collapse: collapse;page-break-inside: avoid !important;)"
        Form1.auxm1 = Form1.auxm1 + "layout: fixed;width: 600px;}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</style>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</HEAD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<Body><br></br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.Data = System.DateTime.Now
        Form1.Data = Left(Form1.Data, Form1.Data.Length - 3)
        Form1.auxm1 = "<P><B>Pesquisa Operacional - Atribuição  &nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" + Form1.Data + "<br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1 + "<br></br>"
        NART = 0 : reta = 0
        ' Pads to a square by enlarging the smaller dimension. For example, 2x3 gives NART=1 and
        ' M9=3. The added row keeps the zeros set by Zerar/Verificar and acts as an artificial
        ' row.
        If M9 > N9 Then
            NART = M9 - N9 : N9 = M9
        End If
        If N9 > M9 Then
            NART = N9 - M9 : M9 = N9
        End If
        For i = 1 To 9
            For j = 1 To 9
                IM(i, j) = 0
            Next
        Next
        For i = 1 To M9
            For j = 1 To M9
                ' Cells of magnitude 9999 are flagged in IM, so later prints show them as M
                ' instead of a number.
                If Math.Abs(A(i, j)) = 9999 Then
                    IM(i, j) = 1
                End If
                B(i, j) = A(i, j)
            Next
        Next
        If Form1.amult = -1 Then
            inic = -1 : FO = "MAXIMIZAR"
        Else
            inic = 1 : FO = "MINIMIZAR"
        End If
        LINHA1 = "   MATRIZ ORIGINAL   : " + FO
        naoatri = 0
        If NART > 0 Then
            LINHA1 = LINHA1 + " COM  " + CStr(NART)
            If NART = 1 Then
                PL = " ARTIFICIAL"
            Else
                PL = " ARTIFICIAIS"
            End If
            LINHA1 = LINHA1 + PL
        End If
        LINHA2 = ""
        IFUNC = M9 : JFUNC = N9
        ' Multiplying by amult again shows the costs with their original signs.
        For i = 1 To M9
            For j = 1 To N9
                VFUNC(i, j) = Str(A(i, j) * Form1.amult)
                If IM(i, j) = 1 And inic = -1 Then
                    VFUNC(i, j) = "-M"
                    VM = "      M = -9999"
                End If
                If IM(i, j) = 1 And inic = 1 Then
                    VFUNC(i, j) = " M"
                    VM = "      (M = 9999)"
                End If
            Next
        Next
        LINHA1 = LINHA1 + VM
        VM = ""
        ' naoatri is 0 here, so the original matrix is printed without assignment marks.
        Imprime()
        n = M9
        inic = 1
        ' Row reduction: the smallest entry of each row is subtracted from every entry of that
        ' row. For example, (4, 2, 9999) becomes (2, 0, 9997).
        For i = 1 To M9
            soma = 10 ^ 30
            For j = 1 To N9
                If B(i, j) < soma Then
                    soma = B(i, j)
                End If
            Next
            For j = 1 To N9
                If B(i, j) <> 10 ^ 20 Then
                    B(i, j) = B(i, j) - soma
                    B(i, j) = Math.Round(B(i, j), 2)
                End If
            Next
        Next
        LINHA1 = "</br>Subtraindo o menor custo de cada linha "
        ' From now on naoatri=1 makes Imprime mark assigned cells. Chave1 tells rotina that column
        ' reduction is still pending.
        naoatri = 1
        Chave1 = "S"
        rotina()
        If Chaveotimo = "S" Then
        End If
    End Sub
    ''' <summary>
    ''' Column reduction: the smallest entry of each column is subtracted from that column. For
    ''' example, column (3, 0, 5) is unchanged, while (2, 4, 6) becomes (0, 2, 4). Setting Chave2
    ''' then sends the next failed attempt to rotina1.
    ''' </summary>
    Sub Volta1()
        For j = 1 To N9
            soma = 10 ^ 30
            For i = 1 To M9
                If B(i, j) < soma Then
                    soma = B(i, j)
                End If
            Next
            For i = 1 To M9
                If B(i, j) <> 10 ^ 20 Then
                    B(i, j) = B(i, j) - soma
                    B(i, j) = Math.Round(B(i, j), 2)
                End If
            Next
        Next
        LINHA1 = "</br>Subtraindo o menor custo de cada coluna "
        naoatri = 1
        Chave2 = "S"
        rotina()
        If Chaveotimo = "S" Then
        End If
    End Sub
    ''' <summary>
    ''' Tries to build a complete assignment on the zeros of B. Each pass first assigns rows that
    ''' have exactly one free zero, then columns that have exactly one. Passes repeat while they
    ''' make progress.
    ''' </summary>
    Sub rotina()
        For i = 1 To n
            irow(i) = 0 : icol(i) = 0
        Next
        nomade = 0
        w1 = 0
        Do While w1 = 0
            nloop = 0 : nzeros = 0
            For i = 1 To n
                nozr = 0
                If irow(i) = 0 Then
                    For j = 1 To n
                        If icol(j) = 0 Then
                            If B(i, j) = 0 Then
                                nozr = nozr + 1 : nzeros = nzeros + 1 : nrpt = j : nreff = i
                            End If
                        End If
                    Next j
                    ' A row whose only zero lies in a free column is assigned to that column. nrpt
                    ' and nreff keep the last zero seen, for the tie-break below.
                    If nozr = 1 Then
                        irow(i) = nrpt : icol(nrpt) = i : nomade = nomade + 1 : nloop = nloop + 1
                    End If
                End If
            Next i
            For i = 1 To n
                nozc = 0
                If icol(i) = 0 Then
                    For j = 1 To n
                        If irow(j) = 0 Then
                            If B(j, i) = 0 Then
                                nozc = nozc + 1 : nzeros = nzeros + 1 : irpt = j
                            End If
                        End If
                    Next j
                    ' icol(i)=i only marks column i as taken. The row side gets the real link
                    ' through irow(irpt).
                    If nozc = 1 Then
                        icol(i) = i : irow(irpt) = i : nomade = nomade + 1 : nloop = nloop + 1
                    End If
                End If
            Next i
            ' n assignments means the assignment is complete. If rotina was entered after an
            ' adjustment (ida) or from Volta3 (inoth), the next stage or R1500 is reached through
            ' those paths first.
            If nomade = n Then
                If ida = 1 Then
                    ida = 0
                    FimRotina()
                    If Chaveotimo = "S" Then
                        Exit Do
                    End If
                End If
                If inoth = 1 Then
                    R1500()
                    If Chaveotimo = "S" Then
                        Exit Do
                    End If
                End If
                ' For M cells the display shows how far B has moved from 9999. For example, B=9996
                ' gives dif=3 and the cell shows " M-3".
                IFUNC = M9 : JFUNC = N9
                For i = 1 To M9
                    For j = 1 To N9
                        VFUNC(i, j) = Str(B(i, j))
                        If IM(i, j) = 1 Then
                            dif = 9999 - B(i, j)
                            dif = Math.Round(dif, 2)
                            daf = CStr(Math.Abs(dif))
                            daf = Right(daf, daf.Length)
                            VFUNC(i, j) = " M"
                            If dif > 0 Then
                                VFUNC(i, j) = " M-" + daf
                            End If
                            If dif < 0 Then
                                VFUNC(i, j) = " M+" + daf
                            End If
                        End If
                    Next
                Next
                Imprime()
                R1500()
                ' Because i and j are shared by all the nested calls, a caller must leave as soon
                ' as the optimum is reported rather than resume its loops.
                If Chaveotimo = "S" Then
                    Exit Do
                End If
            End If
            If nloop <> 0 Then
                goto1 = 1
            End If
            If (goto1 = 0) Then
                ' Some rows are still unassigned and no free zero remains, so the next stage runs:
                ' column reduction if Chave1 is set, otherwise covering through rotina1.
                If nzeros = 0 Then
                    If ida = 1 Then
                        ida = 0
                        FimRotina()
                        If Chaveotimo = "S" Then
                            Exit Do
                        End If
                    End If
                    If ipulret = 1 Then
                        FimRotina()
                        If Chaveotimo = "S" Then
                            Exit Do
                        End If
                    End If
                    IFUNC = M9 : JFUNC = N9
                    For i = 1 To M9
                        For j = 1 To N9
                            VFUNC(i, j) = Str(B(i, j))
                            If IM(i, j) = 1 Then
                                dif = 9999 - B(i, j)
                                dif = Math.Round(dif, 2)
                                daf = CStr(Math.Abs(dif))
                                daf = Right(daf, daf.Length)
                                VFUNC(i, j) = " M"
                                If dif > 0 Then
                                    VFUNC(i, j) = " M-" + daf
                                End If
                                If dif < 0 Then
                                    VFUNC(i, j) = " M+" + daf
                                End If
                            End If
                        Next
                    Next
                    Imprime()
                    If Chave1 = "S" Then
                        Chave1 = "D"
                        Volta1()
                        If Chaveotimo = "S" Then
                            Exit Do
                        End If
                    End If
                    If Chave2 = "S" Then
                        Chave2 = "D"
                        ipulret = 1
                        rotina1()
                        If Chaveotimo = "S" Then
                            Exit Do
                        End If
                    End If
                End If
                ' When zeros remain but no row or column has a unique one, the last zero found is
                ' assigned arbitrarily to break the tie, and the passes continue.
                irow(nreff) = nrpt
                nomade = nomade + 1
                icol(nrpt) = 1
            End If
            goto1 = 0
        Loop
    End Sub
    ''' <summary>
    ''' The order of these checks fixes the stage sequence: column reduction first, then covering,
    ''' then Volta3. rotina1 is the fallback.
    ''' </summary>
    Sub FimRotina()
        If Chave1 = "S" Then
            Chave1 = "D"
            Volta1()
            If Chaveotimo = "S" Then
                Exit Sub
            End If
        End If
        If Chave2 = "S" Then
            Chave2 = "D"
            ipulret = 1
            rotina1()
            If Chaveotimo = "S" Then
                Exit Sub
            End If
        End If
        If Chave3 = "S" Then
            Chave3 = "D"
            Volta3()
            If Chaveotimo = "S" Then
                Exit Sub
            End If
        End If
        rotina1()
    End Sub
    ''' <summary>
    ''' Marks rows and columns to find the minimum set of lines that covers every zero, then adjusts
    ''' B and retries the assignment.
    ''' </summary>
    Sub rotina1()
        Chave3 = "D"
        ' Every unassigned row starts out marked.
        For i = 1 To n
            icheck(i) = 0 : jcheck(i) = 0
            If irow(i) = 0 Then
                icheck(i) = i
            End If
        Next
        w2 = 0
        Do While w2 = 0
            ncheck = 0
            ' Marks each column that has a zero in a marked row. When no new column is found, the
            ' marking is finished.
            For i = 1 To n
                If icheck(i) <> 0 Then
                    For j = 1 To n
                        If jcheck(j) = 0 Then
                            If B(i, j) = 0 Then
                                jcheck(j) = j
                                ncheck = ncheck + 1
                            End If
                        End If
                    Next
                End If
            Next
            goto1 = 0
            If ncheck = 0 Then
                goto1 = 1
            End If
            If goto1 = 0 Then
                ' Marks the rows assigned to marked columns. jcheck(i)=0 also matches unassigned
                ' rows, which are already marked.
                For i = 1 To n
                    If jcheck(i) >= 0 Then
                        For j = 1 To n
                            If jcheck(i) = irow(j) Then
                                icheck(j) = j
                                ncheck = ncheck + 1
                            End If
                        Next
                    End If
                Next
                ' Any new marks lead to another pass. The loop ends after a pass that marks no new
                ' column.
                If ncheck <> 0 Then
                    w2 = 0
                Else
                    w2 = 1
                End If
            End If
            If goto1 = 1 Then
                w2 = 1
            End If
        Loop
        goto1 = 0
        ' reta=1 makes the next Imprime colour the covering lines: unmarked rows and marked
        ' columns.
        reta = 1
        LINHA1 = "</br>Colorindo (linhas e colunas) para cobrir todos os Zeros"
        IFUNC = M9 : JFUNC = N9
        For i = 1 To M9
            For j = 1 To N9
                VFUNC(i, j) = Str(B(i, j))
                If IM(i, j) = 1 Then
                    dif = 9999 - B(i, j)
                    dif = Math.Round(dif, 2)
                    daf = CStr(Math.Abs(dif))
                    daf = Right(daf, daf.Length)
                    VFUNC(i, j) = " M"
                    If dif > 0 Then
                        VFUNC(i, j) = " M-" + daf
                    End If
                    If dif < 0 Then
                        VFUNC(i, j) = " M+" + daf
                    End If
                End If
            Next
        Next
        Imprime()
        ' soma becomes the smallest uncovered entry, that is, an entry in a marked row and an
        ' unmarked column.
        soma = 10 ^ 30
        For i = 1 To n
            If icheck(i) <> 0 Then
                For j = 1 To n
                    If jcheck(j) = 0 Then
                        If B(i, j) < soma Then
                            soma = B(i, j)
                        End If
                    End If
                Next
            End If
        Next
        goto2 = 0
        ' With soma=2, an uncovered 5 becomes 3, a cell covered by both a row and a column goes
        ' from 4 to 6, and a cell covered once is unchanged.
        For i = 1 To n
            For j = 1 To n
                If icheck(i) >= 0 Then
                    If icheck(i) = 0 Then
                        goto2 = 1
                    End If
                    If (goto2 = 0) Then
                        If jcheck(j) = 0 Then
                            B(i, j) = B(i, j) - soma
                            B(i, j) = Math.Round(B(i, j), 2)
                        End If
                    Else
                        goto2 = 0
                        If jcheck(j) > 0 Then
                            B(i, j) = B(i, j) + soma
                            B(i, j) = Math.Round(B(i, j), 2)
                        End If
                    End If
                End If
            Next
        Next
        LINHA1 = "</br>Subtraindo o menor valor dos não coloridos de todos os não coloridos e"
        LINHA2 = "somando este menor valor as interseções de linhas com colunas"
        ' ida and Chave3 make rotina go through FimRotina to Volta3 once the new attempt ends.
        ida = 1
        Chave3 = "S"
        rotina()
        If Chaveotimo = "S" Then
        End If
    End Sub
    ''' <summary>
    ''' Prints the adjusted matrix with assignment marks and reruns rotina with inoth=1, so that a
    ''' complete assignment goes straight to R1500.
    ''' </summary>
    Sub Volta3()
        naoatri = 1
        IFUNC = M9 : JFUNC = N9
        For i = 1 To M9
            For j = 1 To N9
                VFUNC(i, j) = Str(B(i, j))
                If IM(i, j) = 1 Then
                    dif = 9999 - B(i, j)
                    dif = Math.Round(dif, 2)
                    daf = CStr(Math.Abs(dif))
                    daf = Right(daf, daf.Length)
                    VFUNC(i, j) = " M"
                    If dif > 0 Then
                        VFUNC(i, j) = " M-" + daf
                    End If
                    If dif < 0 Then
                        VFUNC(i, j) = " M+" + daf
                    End If
                End If
            Next
        Next
        Imprime()
        inoth = 1
        rotina()
        If Chaveotimo = "S" Then
        End If
    End Sub
    ''' <summary>
    ''' Reports the optimum. Chaveotimo="S" makes every nested caller stop.
    ''' </summary>
    Sub R1500()
        Chaveotimo = "S" : total = 0
        For i = 1 To n
            k = irow(i)
            ' Sums the original costs at the assigned cells. For example, irow=(2,3,1) gives
            ' A(1,2)+A(2,3)+A(3,1). Multiplying by amult restores the sign when maximising.
            total = total + A(i, k)
        Next
        total = total * Form1.amult
        total = Math.Round(total, 2)
        EX = CStr(total)
        EX = EX.Replace(".", ",")
        ' If LINHA1 starts with "SUB", Z goes on the second line. Otherwise LINHA1 is replaced by
        ' the heading and Z moves to LINHA2.
        If Left(LINHA1, 3) = "SUB" Then
            LINHA2 = "Solução Ótima ---->> Z =" + EX + " <<----"
        Else
            LINHA1 = "Solução Otima"
            LINHA2 = "---->> Z =" + EX + " <<----"
        End If
        naoatri = 1
        IFUNC = M9 : JFUNC = N9
        ' Shows the original matrix again. Here M cells have A=9999, so dif is 0 and the cell
        ' shows " M". naoatri=1 marks the chosen cells.
        For i = 1 To M9
            For j = 1 To N9
                VFUNC(i, j) = Str(A(i, j) * Form1.amult)
                If IM(i, j) = 1 Then
                    dif = 9999 - A(i, j)
                    dif = Math.Round(dif, 2)
                    daf = CStr(Math.Abs(dif))
                    daf = Right(daf, daf.Length)
                    VFUNC(i, j) = " M"
                    If dif > 0 Then
                        VFUNC(i, j) = " M-" + daf
                    End If
                    If dif < 0 Then
                        VFUNC(i, j) = " M+" + daf
                    End If
                End If
            Next
        Next
        Otimo = 1
        Imprime()
    End Sub
    ''' <summary>
    ''' Appends LINHA1, one square table built from VFUNC, and LINHA2 to Form1.auxnet, then clears
    ''' the lines for the next step.
    ''' </summary>
    Sub Imprime()
        Form1.auxm1 = "  " + LINHA1
        Form1.auxnet = Form1.auxnet + Form1.auxm1 + "<br></br>"
        LINHA1 = ""
        For i = 1 To IFUNC
            For j = 1 To JFUNC
                ' "-0" is shown as "0", and decimal dots become commas to match the report's
                ' number format.
                If VFUNC(i, j) = "-0" Then
                    VFUNC(i, j) = "0"
                End If
                VFUNC(i, j) = VFUNC(i, j).Replace(".", ",")

                Tabela(i, j) = VFUNC(i, j) + "   "
                VFUNC(i, j) = " "
            Next
        Next
        goto3 = 0 : goto4 = 0 : goto5 = 0
        ' Picks the table style. reta=1 highlights covering lines. Otherwise a nonzero naoatri
        ' appends a red "##" to each assigned cell.
        If reta = 1 Then
            goto3 = 1
        End If
        If goto3 = 0 Then
            If naoatri = 0 Then
                goto4 = 1
            End If
            If (goto4 = 0) Then
                For i = 1 To IFUNC
                    If irow(i) <> 0 Then
                        Tabela(i, irow(i)) = Trim(Tabela(i, irow(i)))
                        Tabela(i, irow(i)) = Tabela(i, irow(i)) + " <Font color=""#FF0040""><b>&nbsp##</b></font>"
                    End If
                Next
                goto5 = 1
            End If
            goto4 = 0
            If (goto5 = 0) Then
                naoatri = 0
            End If
            goto5 = 1
        End If
        goto3 = 0
        If (goto5 = 0) Then
            reta = 0 : NumCore = 0
            ' Marked columns (jcheck nonzero) and unmarked rows (icheck 0) are covering lines. The
            ' "###" prefix is added only once, so a cell covered by both lines is flagged once.
            ' NumCore counts the lines.
            For kkf = 1 To IFUNC
                If jcheck(kkf) <> 0 Then
                    NumCore = NumCore + 1
                    For j = 1 To IFUNC
                        If Left(Tabela(j, jcheck(kkf)), 3) <> "###" Then
                            Tabela(j, jcheck(kkf)) = "###" + Tabela(j, jcheck(kkf))
                        End If
                    Next
                End If
            Next
            For kkf = 1 To IFUNC
                If icheck(kkf) = 0 Then
                    NumCore = NumCore + 1
                    For j = 1 To IFUNC
                        If Left(Tabela(kkf, j), 3) <> "###" Then
                            Tabela(kkf, j) = "###" + Tabela(kkf, j)
                        End If
                    Next
                End If
            Next
            Form1.auxm1 = "No. máximo de (linhas + colunas) a serem coloridas: " + CStr(NumCore)
            Form1.auxnet = Form1.auxnet + Form1.auxm1 + "<br></br>"
        End If
        Form1.auxm1 = "<table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To IFUNC
            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            ' IFUNC bounds both loops, which relies on Atrib having made the matrix square.
            For j = 1 To IFUNC
                If Left(Tabela(i, j), 3) = "###" Then
                    ' Cells flagged "###" lose the prefix and get a yellow background.
                    Form1.auxm1 = "<td ALIGN=CENTER WIDTH=30  bgcolor=""#FFFF00""> <strong>" + Right(Tabela(i, j), Tabela(i, j).Length - 3) + " </strong> </td>"
                Else
                    Form1.auxm1 = "<td ALIGN=CENTER WIDTH=30> <strong>" + Tabela(i, j) + "</strong> </td>"
                End If
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                Tabela(i, j) = ""
            Next
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next
        Form1.auxm1 = "</table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        If LINHA2 <> "" Then
            Form1.auxm1 = "  " + LINHA2
            Form1.auxnet = Form1.auxnet + Form1.auxm1 + "<br></br>"
        End If
        LINHA1 = ""
        LINHA2 = ""
    End Sub
    ''' <summary>
    ''' Shows the text held in prompt in a modal message box titled as an assignment error.
    ''' </summary>
    Sub AchouErroAT()
        MsgBox(prompt, MsgBoxStyle.ApplicationModal, "ATRIBUIÇÃO - ERRO")
    End Sub

End Module
