' Solves a transportation problem entered in Form1 and writes each step as an HTML report in
' Form1.auxnet, which ResolverTR saves as Entrada.html before showing Form5. Data goes through
' Zerar and Verificar, which parses costs, supplies and demands, and then to TransRot. TransRot
' adds a zero-cost artificial row or column when totals differ and builds a first basic solution
' by the northwest-corner, least-cost or Vogel rule chosen in Form1.Metodo. It then repeats the
' potentials method (R14400 and R19600 for potentials and the entering cell, R21600 for the closed
' loop, R28500 for the leaving cell and step, R30900 to move quantities) until no cell has a
' positive reduced cost. Maximisation works by multiplying costs by Form1.amult, and a cost of
' 9999 stands for M, which the TrataM routines print as M expressions. The routines pass their
' results through module-level variables, so they must run in the order TransRot uses.
Imports System.Text.RegularExpressions

Module Module2
    ''' <summary>
    ''' i and j are module-level loop counters that nearly every routine reuses, so neither keeps
    ''' its value across a call into another routine. M9 and N9 are the row and column counts read
    ''' from the input, before any artificial row or column is added. Otimo becomes 1 only for the
    ''' final optimal printout.
    ''' </summary>
    Dim i, j, kenum, M9, N9, JJ, Otimo, TotalRest As Integer
    ''' <summary>
    ''' XNUM holds each field while parsing. Setting DeslM to "S" makes the next TrataM call return
    ''' without converting. VM1 carries the artificial row or column note for the first table title.
    ''' </summary>
    Dim prompt, XNUM, DeslM, Ga1, Ga2, VM1, guarda As String
    Dim lPid, lHnd, lRet As Long
    Const SYNCHRONIZE = &H100000
    Const INFINITE = &HFFFF
    Const WAIT_OBJECT_0 = 0
    Const WAIT_TIMEOUT = 258
    Const WM_FONTCHANGE = &H1D
    Const HWND_BROADCAST = &HFFFF

    '  VARIAVEIS LP

    Dim conversor, abc, valor As Single
    Dim M, n, IFUNC, JFUNC, abd As Integer
    Dim temM As Integer
    Dim FO, VM, Linha1, Linha2, auxm1, brancos As String
    Dim buf, Metodo, GF As String
    ''' <summary>
    ''' SA holds supplies by row and D holds demands by column, both used from index 1. An
    ''' artificial row or column adds one more entry to either array.
    ''' </summary>
    Dim SA(13), D(13), TV As Single
    ''' <summary>
    ''' VFUNCB keeps the quantity text of each basic cell, written by R19600, so that it can be
    ''' shown later in place of the reduced costs.
    ''' </summary>
    Dim VFUNCB(20, 20) As String
    ''' <summary>
    ''' These are the table captions. COFUNC holds row labels and DFUNC the right-hand margin
    ''' (supplies, later row potentials). LFUNC holds column labels and NFUNC the bottom margin
    ''' (demands, later column potentials). Index M+1 or n+1 holds the corner caption.
    ''' </summary>
    Dim COFUNC(15), DFUNC(15), LFUNC(15), NFUNC(15) As String
    Dim aux1, aux2 As Single
    ''' <summary>
    ''' U and V first hold the remaining supply and demand while an initial solution is built.
    ''' R14400 then overwrites them with the row and column potentials.
    ''' </summary>
    Dim U(15), V(15) As Double
    Dim Z, G1 As Double
    Dim L1, KS, IL, IC, m1, GJ, GI, ig, jg, KKKU, KKKT, KKKV, ITER As Integer
    Dim M3, N3 As Integer
    Dim work As Single
    ''' <summary>
    ''' CFUNC holds the cost texts shown in the tables, with 9999 printed as M.
    ''' </summary>
    Dim CFUNC(15, 15) As String
    Dim NRETAS As Integer
    ''' <summary>
    ''' VFUNC holds the per-cell text of the table being printed: quantities, reduced costs or
    ''' BÁSICA. CFUNCWORK and BBB hold the loop markers built by RForm20.
    ''' </summary>
    Dim VFUNC(15, 15), CFUNCWORK(15, 15), BBB(15, 15) As String
    Dim S0, D0, AX As Single
    ''' <summary>
    ''' A, B and x list the basic cells at positions 1..m1 as row, column and shipped quantity. On
    ''' each pivot R30900 overwrites one of these positions in place.
    ''' </summary>
    Dim A(30), B(30), x(30), G0, X0 As Single
    Dim ICHAVE, ITOT, ITOTA, INDICE As Integer
    ''' <summary>
    ''' I9 and J9 are the row and column of the entering cell, and I9 = 0 means no cell improves the
    ''' objective. L2 (half the loop length) and L4 (the position of the leaving cell in A and B)
    ''' carry data from R28500 to R30900.
    ''' </summary>
    Dim L, L0, I9, J9, H0, T9, L2, L3, L4 As Integer
    Dim ILA, IFL As Integer
    ''' <summary>
    ''' H and t hold the two tree paths walked by R21600, with rows stored positive and columns
    ''' negative. R28500 then reuses H to hold the A/B positions of the loop cells.
    ''' </summary>
    Dim AC(30), H(30), t(30) As Single
    Dim ilaco As Integer
    ''' <summary>
    ''' C is the working cost matrix, with signs already multiplied by Form1.amult. GC is the copy
    ''' that CustoMinimo crosses off with 999999.
    ''' </summary>
    Dim C(14, 14), GC(14, 14) As Single
    Dim PR, SE, GD As Single
    Dim Vog(20, 20) As String
    ''' <summary>
    ''' E and F hold the rows and columns of the loop cells in order, starting with the entering
    ''' cell. RForm20 counts the cells by stopping at the first zero, so unused slots must be 0.
    ''' </summary>
    Dim E(19) As Single
    Dim X1, X2, Y1, Y2, w1, w2 As Integer
    Dim F(19) As Single
    ''' <summary>
    ''' goto1, goto2 and goto3 are jump flags that steer the chains of labels and GoTo. They are
    ''' shared, so the routines that use them as flags reset them first.
    ''' </summary>
    Dim goto1, goto2, goto3 As Integer
    ''' <summary>
    ''' RA(i) is the parent column of row i and PK(j) the parent row of column j in the tree of
    ''' basic cells. A value of -1 means the row or column has not been reached yet, and RA = 0
    ''' marks the root row.
    ''' </summary>
    Dim RA(15), PK(15) As Single

    Dim ListaFD(), ListaD(), ListaN(), ListaC(), Lista() As String
    Dim xxx As String

    Private Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal FileName As String) As Long
    Private Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal hmodule As Long, ByVal FileName As String, ByVal nSize As Long) As Long
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Long, ByVal bInheritHandle As Long, ByVal dwProcessId As Long) As Long
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Long, ByVal dwMilliseconds As Long) As Long
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long
    Dim P As New Process
    Dim ChaveVogel, aux11 As String

    ''' <summary>
    ''' Clears module state before a new problem, because routines pass results to each other
    ''' through module-level variables. Arrays are used from index 1, and only the index ranges
    ''' listed here are reset; TransRot clears a few arrays again itself.
    ''' </summary>
    Public Sub Zerar()

        kenum = 0
        M9 = 0
        N9 = 0
        JJ = 0
        Otimo = 0
        prompt = ""
        XNUM = ""
        DeslM = ""
        VM1 = ""
        For i = 1 To 19
            For j = 1 To 19
                VFUNCB(i, j) = ""
                Vog(i, j) = ""
            Next j
        Next i
        For i = 1 To 13
            For j = 1 To 13
                C(i, j) = 0
                GC(i, j) = 0
            Next j
        Next i
        conversor = 0
        abc = 0
        For i = 1 To 13
            SA(i) = 0
            D(i) = 0
        Next i
        For i = 1 To 19
            E(i) = 0
            F(i) = 0
        Next i

        S0 = 0
        D0 = 0
        AX = 0

        ' VARIAVEIS LP
        Z = 0
        G1 = 0
        M = 0
        n = 0
        IFUNC = 0
        JFUNC = 0
        abd = 0
        temM = 0
        TV = 0
        aux1 = 0
        aux2 = 0
        For i = 1 To 13
            COFUNC(i) = ""
            DFUNC(i) = ""
            LFUNC(i) = ""
            NFUNC(i) = ""
            U(i) = 0
            V(i) = 0
            RA(i) = 0
            PK(i) = 0
            H(i) = 0
        Next i
        VM = ""
        FO = ""
        Linha1 = ""
        Linha2 = ""
        brancos = ""
        GF = ""
        buf = ""
        For i = 1 To 13
            For j = 1 To 13
                CFUNC(i, j) = ""
                CFUNCWORK(i, j) = ""
                VFUNC(i, j) = ""
                BBB(i, j) = ""
            Next j
        Next i
        For i = 1 To 29
            A(i) = 0
            B(i) = 0
            x(i) = 0
            AC(i) = 0
            H(i) = 0
            t(i) = 0
        Next i
        L1 = 0
        KS = 0
        IL = 0
        IC = 0
        m1 = 0
        GJ = 0
        GI = 0
        ig = 0
        jg = 0
        KKKU = 0
        KKKT = 0
        KKKV = 0
        ITER = 0
        M3 = 0
        N3 = 0
        NRETAS = 0
        work = 0
        G0 = 0
        X0 = 0
        ICHAVE = 0
        ITOT = 0
        ITOTA = 0
        INDICE = 0
        L = 0
        L0 = 0
        I9 = 0
        J9 = 0
        H0 = 0
        T9 = 0
        L2 = 0
        L3 = 0
        L4 = 0
        ILA = 0
        IFL = 0
        ilaco = 0
        X1 = 0
        X2 = 0
        Y1 = 0
        Y2 = 0
        w1 = 0
        w2 = 0
        goto1 = 0
        goto2 = 0
        goto3 = 0

        PR = 0
        SE = 0
        GD = 0

        xxx = ""
        aux11 = ""
        ChaveVogel = ""

    End Sub
    ''' <summary>
    ''' Runs one complete solve: reset, parse, then solve while the report is built in Form1.auxnet,
    ''' then save the report and show Form5.
    ''' </summary>
    Public Sub ResolverTR()


        Form1.Chaverro = "N"
        ' Zerar must run before Verificar, because parsing fills only the cells named in the input
        ' and leaves all other entries as they were.
        Zerar()
        Verificar()
        If Form1.Chaverro = "S" Then
            AchouErroTR()
            Form3.Show()
        End If

        TransRot()


        ' Both writes open the file with OpenMode.Output, which truncates it. Entrada.html
        ' therefore ends up holding a single copy of the finished report.
        Ga1 = Form1.Pasta + "Entrada.html"
        FileOpen(1, Ga1, OpenMode.Output)
        PrintLine(1, Form1.auxnet)
        FileClose(1)
        'fim html
        FileOpen(1, Ga1, OpenMode.Output)
        PrintLine(1, Form1.auxnet)

        FileClose(1)
        Form5.Show()
    End Sub
    ''' <summary>
    ''' Parses Form1.Dados, where segments are separated by # and fields by @. The first segment is
    ''' rows@columns, then comes one segment per row with its costs followed by its supply, then a
    ''' segment of demands. For 2@3#4@6@8@30#5@7@3@40#20@25@25 this gives M9 = 2 and N9 = 3, row 1
    ''' with costs 4, 6, 8 and supply 30, row 2 with costs 5, 7, 3 and supply 40, and demands 20,
    ''' 25, 25.
    ''' </summary>
    Public Sub Verificar()

        xxx = Form1.Dados
        ' Commas become dots because Val reads only a dot as the decimal separator.
        xxx = xxx.Replace(",", ".")
        Lista = Regex.Split(xxx, "\#")
        xxx = Lista(0)
        ListaFD = Regex.Split(xxx, "\@")
        M9 = ListaFD(0)
        N9 = ListaFD(1)
        ListaD = Regex.Split(xxx, "\@")
        For i = 0 To M9 - 1
            xxx = Lista(i + 1)
            ListaD = Regex.Split(xxx, "\@")
            ' The field after the N9 costs is the row's supply.
            XNUM = ListaD(N9)
            X0 = Val(XNUM)
            SA(i + 1) = X0
            For j = 0 To N9 - 1
                XNUM = ListaD(j)
                ' A cost written as M becomes 9999, the large penalty used for forbidden cells.
                If XNUM = "M" Then XNUM = "9999"
                X0 = Val(XNUM)
                ' Ordinary costs are multiplied by Form1.amult, so with -1 a maximisation becomes
                ' the minimisation the rest of the module solves. A 9999 keeps its sign so that it
                ' stays a penalty.
                If X0 <> 9999 Then
                    C(i + 1, j + 1) = X0 * Form1.amult
                Else
                    C(i + 1, j + 1) = X0
                End If
            Next j
        Next i
        xxx = Lista(M9 + 1)
        ListaD = Regex.Split(xxx, "\@")
        For i = 0 To N9 - 1
            XNUM = ListaD(i)
            X0 = Val(XNUM)
            D(i + 1) = X0
        Next i
    End Sub
    ''' <summary>
    ''' Drives the solve: balances supply and demand, prints the original matrix, builds the initial
    ''' basic solution, then alternates the optimality test and a pivot until no cell improves the
    ''' objective.
    ''' </summary>
    Public Sub TransRot()
        DeslM = "N"

        goto1 = 0
        goto2 = 0
        goto3 = 0
        w1 = 0
        w2 = 0

        ' VFUNCB and E, F are cleared here because they carry values from one iteration to the
        ' next.
        For i = 1 To 14
            For j = 1 To 14
                VFUNCB(i, j) = ""
            Next j
        Next i

        Otimo = 0
        Form1.auxnet = ""

        For i = 1 To 14
            E(i) = 0
            F(i) = 0
        Next i

        ITER = 0


        ' S0 becomes total supply and D0 total demand.
        R7200()
        R6700()

        ' The flag chain picks one of three cases. Equal totals keep M9 rows and N9 columns. Less
        ' supply adds row M9+1 with supply D0-S0 and zero costs; for example, supplies 30 and 40
        ' against demands 20, 25 and 30 add a row with 5. More supply adds column N9+1 with demand
        ' S0-D0 and zero costs.
        If S0 = D0 Then goto1 = 1
        If goto1 = 1 Then GoTo L107


        If S0 <= D0 Then GoTo L115
        goto2 = 1
L115:
        If goto2 = 1 Then GoTo L120
        M = M9 + 1
        n = N9
        SA(M) = D0 - S0
        For j = 1 To n
            C(M, j) = 0
        Next j
        goto3 = 1
L120:
        goto2 = 0
L109:
        If goto1 = 1 Then GoTo L107
        If goto3 = 1 Then GoTo L107
        M = M9
        n = N9 + 1
        D(n) = S0 - D0
        For i = 1 To M
            C(i, n) = 0
        Next i
        goto2 = 1
L107:
        goto1 = 0
        If goto2 = 1 Then GoTo L126
        If goto3 = 1 Then GoTo L126
        M = M9
        TotalRest = M
        n = N9
L126:
        goto3 = 0
        ' IFUNC and JFUNC fix the size that TrataM walks, including any artificial row or column.
        IFUNC = M
        JFUNC = n
        For i = 1 To IFUNC
            FO = i
            ' Right with the full length returns the whole number text, so the labels read F1, F2
            ' and so on for rows and D1, D2 and so on for columns.
            COFUNC(i) = " F" + Right(FO, FO.Length)
            DFUNC(i) = Str(SA(i))
        Next i
        For j = 1 To JFUNC
            FO = j
            LFUNC(j) = " D" + Right(FO, FO.Length)
            NFUNC(j) = Str(D(j))
        Next j
        VM1 = " "
        ' M differing from M9, or n from N9, means an artificial row or column was added above.
        If M9 <> M Then
            COFUNC(M) = "ARTIF"
            DFUNC(M) = Str(SA(M))
            VM1 = " COM 1 FONTE ARTIFICIAL "
        End If
        If N9 <> n Then
            LFUNC(n) = "ARTIF"
            NFUNC(n) = Str(D(n))
            VM1 = " COM 1 DESTINO ARTIFICIAL "
        End If
        For i = 1 To M
            For j = 1 To n
                ' Multiplying by amult again undoes the sign change made in Verificar, so the
                ' first table shows the costs as typed.
                AX = C(i, j) * Form1.amult

                If Math.Abs(AX) = 9999 Then
                    AX = 9999
                    VM = "       (M = 9999)"
                End If
                goto1 = AX
                If AX - goto1 > 0 Then
                    CFUNC(i, j) = Math.Round(AX, 2)
                Else
                    CFUNC(i, j) = Math.Round(AX, 2)

                End If
                ' The rounded cost is stored as text, so 9999 matches the string "9999" and is
                ' shown as M, or as -M when maximising.
                If CFUNC(i, j) = "9999" And Form1.amult = 1 Then CFUNC(i, j) = "M"
                If CFUNC(i, j) = "9999" And Form1.amult = -1 Then CFUNC(i, j) = "-M"
            Next j
        Next i
        ' Index M+1 and index n+1 hold the corner captions of the supply column and the demand
        ' row.
        COFUNC(M + 1) = "  NEC."
        LFUNC(n + 1) = "  DISP"
        If Form1.amult = -1 Then FO = "MAXIMIZAR  " Else FO = "MINIMIZAR  "
        For i = 1 To M
            For j = 1 To n
                VFUNC(i, j) = ""
            Next j
        Next i
        Linha1 = "<B>  MATRIZ ORIGINAL : " + FO + VM1 + VM + "</B>"
        VM1 = ""
        VM = ""
        Linha2 = " "
        'início html
        Form1.auxm1 = "<!DOCTYPE HTML PUBLIC " + """" + "-//W3C//DTD HTML 4.0 Transitional//EN" + """" + ">"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<meta charset=" + """" + "UTF-8" + """" + ">"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<meta http-equiv=" + """" + "X-UA-Compatible" + """" + " content=" + """" + "IE=edge,chrome=1" + """" + " > "
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<HTML><HEAD><TITLE>Transportes</TITLE>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<style type = " + """" + "text/css" + """" + " >"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "Table {border: 1px solid black; page-break-inside: avoid !important;}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = ".normal {width:  10%;border: 1px solid black;border-right:0px;border-top:0px;text-align:center;font-weight:bold; color:#0811FC;border-right-color:#040404;border-bottom-color:#040404}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = ".normalp {width:  10%;border: 1px solid black;border-right:0px;border-top:0px;text-align:center; font-weight:bold; color:#060505;border-right-color:#040404;border-bottom-color:#040404}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = ".navigation {width:  10%;  border-left:1px solid black; font-size:small;font-weight:bold;color:#FC0404;border-right-color:#040404}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = ".navigationp {width:  10%;  border-right:0px; font-size:small;font-weight:bold;color:#060505;border-right-color:#040404}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = ".mais {width:  10%;  border-right:solid; font-size:small;text-align: center;font-weight:bold;color:#060505;background-color: lightgreen;border-right-color:#040404}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = ".menos {width:  10%;  border-right:solid; font-size:small;text-align: center;font-weight:bold;color:#060505;background-color: red;border-right-color:#040404}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</style>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</HEAD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<Body><br></br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        ' The current date and time, as text with its last three characters dropped, goes into the
        ' report heading.
        Form1.Data = Date.Now
        Form1.Data = Left(Form1.Data, Form1.Data.Length - 3)
        Form1.auxm1 = "<P><B>Pesquisa Operacional - Transportes  &nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" + Form1.Data + "<br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1 + "<br></br>"


        ' Imprime1 prints the original matrix using the captions built above.
        Imprime1()
        goto1 = 0
        goto2 = 0
        goto3 = 0
        ' CFUNC is rebuilt from C without undoing amult, so the later tables show the costs the
        ' algorithm actually works with.
        For i = 1 To M
            For j = 1 To n
                AX = C(i, j)

                If Math.Abs(AX) = 9999 Then
                    AX = 9999
                End If

                goto1 = AX
                If AX - goto1 > 0 Then
                    CFUNC(i, j) = Str(Math.Round(AX, 2))
                Else
                    CFUNC(i, j) = Str(Math.Round(AX, 2))

                End If
                If CFUNC(i, j) = "9999" Then CFUNC(i, j) = "M"
            Next j
        Next i
        ' A basic solution has M+n-1 cells; for 2 rows and 3 columns, m1 = 4.
        m1 = M + n - 1

        ' R7800 builds the initial basic solution in A, B and x and prints it.
        R7800()

        w1 = 1
        ' The loop test reads the shared w1. R21600 leaves w1 at 1 on every path through it, so
        ' the loop ends only when R14400 finds no entering cell and I9 = 0 clears w1.
        Do While w1 > 0

            ' R14400 computes the potentials and, through R19600, picks the entering cell I9, J9.
            R14400()
            goto1 = 0
            If I9 = 0 Then goto1 = 1
            If I9 = 0 Then w1 = 0


            If goto1 = 0 Then
                ' Each pivot runs in this order: R21600 traces the loop of the entering cell,
                ' R28500 finds the leaving cell and the step, imprimeWV prints the potentials and
                ' reduced costs, and R30900 moves the quantities and prints the new solution.
                R21600()
                R28500()

                imprimeWV()
                R30900()
            End If

        Loop
        ' After the last optimality test the potentials table is printed once more. R32100 then
        ' runs with Otimo = 1 to print the final quantities and close the HTML.
        Linha2 = "<B> ***** A ÚLTIMA SOLUÇÃO É ÓTIMA *****</B>"
        imprimeWV()
        Otimo = 1
        R32100()

    End Sub
    ''' <summary>
    ''' Sums the demands of the N9 original columns into D0.
    ''' </summary>
    Public Sub R6700()
        D0 = 0
        For j = 1 To N9
            D0 = D0 + D(j)
        Next j
    End Sub
    ''' <summary>
    ''' Sums the supplies of the M9 original rows into S0.
    ''' </summary>
    Public Sub R7200()
        S0 = 0
        For i = 1 To M9
            S0 = S0 + SA(i)
        Next i
    End Sub
    ''' <summary>
    ''' Copies the supplies into U and the demands into V as remaining amounts. It then runs the
    ''' initial rule selected by Form1.Metodo (CN northwest corner, CM least cost, VO Vogel), sets
    ''' the matching title and prints the result through R32100.
    ''' </summary>
    Public Sub R7800()
        For i = 1 To M
            U(i) = SA(i)
        Next i
        For j = 1 To n
            V(j) = D(j)
        Next j
        If Form1.Metodo = "CN" Then
            CantoNoroeste()
        End If

        If Form1.Metodo = "CM" Then
            CustoMinimo()
        End If

        If Form1.Metodo = "VO" Then
            Vogel()
        End If

        If Form1.Metodo = "CN" Then
            Linha1 = "<B>  ***** SOLUÇÃO BÁSICA INICIAL # CANTO NOROESTE # *****</B>"
        End If

        If Form1.Metodo = "CM" Then
            Linha1 = "<B>  ***** SOLUÇÃO BÁSICA INICIAL # CUSTO MÍNIMO # *****</B>"
        End If

        If Form1.Metodo = "VO" Then
            Linha1 = "<B>  ***** SOLUÇÃO BÁSICA INICIAL # Vogel # *****</B>"
        End If
        R32100()
    End Sub
    ''' <summary>
    ''' Traces the closed loop formed by the entering cell and the basic cells. It walks the tree
    ''' from row I9 up to the root into H, then from column J9 upward into t until it reaches a node
    ''' already on the first path, and joins the two paths into E and F. Visited nodes are marked by
    ''' negating their RA or PK pointer, and R14400 rebuilds both arrays before the next call. With
    ''' basic cells (1,1), (1,2), (2,2), (2,3), root row 1 and entering cell (2,1), H is 2, -2, 1, t
    ''' is -1, 1, and the loop is (2,1), (2,2), (1,2), (1,1).
    ''' </summary>
    Public Sub R21600()
        goto1 = 0
        goto2 = 0

        H(1) = I9
        L0 = I9
        L = 0
        w1 = 1
        Do While w1 > 0
            L = L + 1
            ' A negative entry is a column, so the row step is skipped and the column step climbs
            ' to that column's parent row.
            If H(L) < 0 Then goto1 = 1
            If goto1 = 0 Then
                ' RA = 0 marks the root row, where the first path ends.
                If RA(L0) = 0 Then GoTo L90
                H(L + 1) = -RA(L0)
                ' Negating the pointer records this row as lying on the first path; L0 then
                ' becomes the parent column.
                RA(L0) = -RA(L0)
                L0 = -RA(L0)
                goto2 = 1
            End If
            goto1 = 0
            If goto2 = 0 Then
                H(L + 1) = PK(L0)
                ' The same marking is applied to a column; L0 then becomes its parent row.
                PK(L0) = -PK(L0)
                L0 = -PK(L0)
            End If
            goto2 = 0
        Loop
L90:
        w1 = 0
        goto1 = 0
        goto2 = 0
        ' H0 is the length of the first path, whose last entry is the root row.
        H0 = L
        t(1) = -J9
        L0 = J9
        L = 0
        w1 = 1
        w2 = 1
        Do While w2 > 0
L5:
            Do While w1 > 0
                L = L + 1
                If t(L) < 0 Then goto1 = 1 : w1 = 0
                If goto1 = 0 Then
                    ' RA <= 0 means the root, or a row already negated by the first walk. The
                    ' second walk has then reached the first path, so both loops stop.
                    If RA(L0) <= 0 Then goto2 = 1 : w1 = 0 : w2 = 0
                    If goto2 = 0 Then
                        t(L + 1) = -RA(L0)
                        RA(L0) = -RA(L0)
                        L0 = -RA(L0)
                    End If
                End If
            Loop
L6:
            w1 = 1
            goto1 = 0
            If goto2 = 0 Then
                ' A PK that is already negated means this column lies on the first path, which
                ' ends the second walk.
                If PK(L0) <= 0 Then GoTo L8
                t(L + 1) = PK(L0)
                PK(L0) = -PK(L0)
                L0 = -PK(L0)
            End If
        Loop
L8:
        goto2 = 0
        T9 = L
        ' t(T9) is the meeting node, signed the same way as the entries in H, so plain equality
        ' finds it in H.
        L0 = t(T9)
        For L = 1 To H0
            If H(L) = L0 Then GoTo L15
        Next L
L15:
        ' Only the part of the first path up to the meeting node belongs to the loop.
        H0 = L
        ' The entering cell is loop cell 1. The cells that follow alternate between sharing a row
        ' and sharing a column with the cell before.
        E(1) = I9
        F(1) = J9
        L1 = 1
        H0 = H0 - 1
        goto1 = 0
        If H0 <= 0 Then goto1 = 1
        If goto1 = 0 Then
            For L = 1 To H0
                L1 = L1 + 1
                ' Each pair of neighbouring path entries is one row and one column, and so one
                ' basic cell; the sign tells which entry is the row.
                If H(L) > 0 Then
                    E(L1) = H(L)
                    F(L1) = -H(L + 1)
                Else
                    E(L1) = H(L + 1)
                    F(L1) = -H(L)
                End If
            Next L
        End If
        goto1 = 0
        T9 = T9 - 1
        If T9 <= 0 Then Exit Sub
        ' The second path is added in reverse, from the meeting node back down to column J9, so
        ' the loop closes at the entering cell.
        For L = 1 To T9
            L1 = L1 + 1
            j = T9 - L + 2
            If t(j) < 0 Then
                E(L1) = t(j - 1)
                F(L1) = -t(j)
            Else
                E(L1) = t(j)
                F(L1) = -t(j - 1)
            End If
        Next L
    End Sub
    ''' <summary>
    ''' Finds the leaving cell and the step size. It maps each loop cell to its position in A and B,
    ''' then takes the smallest quantity among the even loop cells, which are the ones that lose
    ''' quantity. In the loop (2,1), (2,2), (1,2), (1,1), with 15 at (2,2) and 20 at (1,1), X0 = 15
    ''' and (2,2) leaves.
    ''' </summary>
    Public Sub R28500()
        For L = 2 To L1
            For j = 1 To m1
                If E(L) = A(j) Then
                    If F(L) = B(j) Then GoTo L14
                End If
                GoTo L20
L14:
                H(L) = j
                ' Setting j past m1 ends the inner search once the match is found.
                j = 1000
L20:
            Next j
        Next L
        ' X0 starts far above any quantity, so the first even cell replaces it.
        X0 = 10 ^ 20
        ' A loop has an even number of cells, so L2 is the number of losing cells.
        L2 = L1 / 2
        For L = 1 To L2
            L3 = L * 2
            If x(H(L3)) >= X0 Then GoTo L50
            X0 = x(H(L3))
            L4 = H(L3)
L50:
        Next L
        ' The leaving position is raised by X0 here because R30900 subtracts X0 from every even
        ' cell, including this one. It then ends up holding X0, the entering cell's quantity, once
        ' R30900 gives the position to the entering cell. With x = 15 it becomes 30 here and
        ' returns to 15 in R30900.
        x(L4) = x(L4) + X0
        ' ILA and IFL keep the leaving cell's row and column for the printed message.
        ILA = A(L4)
        IFL = B(L4)
    End Sub
    ''' <summary>
    ''' Computes row potentials U and column potentials V so that U(i) + V(j) = C(i, j) on every
    ''' basic cell. It starts from a root row with U = 0 and labels outwards through the basic
    ''' cells, and RA and PK record each node's parent in the resulting tree for R21600. With costs
    ''' 4, 6, 8 and 5, 7, 3, basic cells (1,1), (1,2), (2,2), (2,3) and root row 1, it gets V = 4
    ''' and 6, then U2 = 7 - 6 = 1 and V3 = 3 - 1 = 2.
    ''' </summary>
    Public Sub R14400()
        goto1 = 0
        goto2 = 0
        goto3 = 0
        w1 = 0
        w2 = 0
        For i = 1 To M
            RA(i) = -1
        Next i
        For j = 1 To n
            PK(j) = -1
        Next j
        M3 = 1
        N3 = 0
        ' The rows of the basic cells are copied and bubble-sorted so that equal rows sit
        ' together.
        For L = 1 To m1
            AC(L) = A(L)
        Next L
        w1 = 1
        Do While w1 > 0
            ICHAVE = 0
            For L = 1 To m1 - 1
                If AC(L) <= AC(L + 1) Then GoTo L29
                work = AC(L + 1)
                AC(L + 1) = AC(L)
                AC(L) = work
                ICHAVE = 1
L29:
            Next L
            If ICHAVE = 1 Then
                w1 = 1
            Else
                w1 = 0
            End If
        Loop
        w1 = 0
        ITOT = 1
        ITOTA = 0
        ' Scans the runs of equal row numbers and keeps a row from a long run in INDICE as the
        ' root. Potentials are only fixed up to a shift, so any root gives the same reduced costs.
        For L = 1 To m1 - 1
            If AC(L) <> AC(L + 1) Then GoTo L40
            ITOT = ITOT + 1
            GoTo L45
L40:
            If ITOT <= ITOTA Then GoTo L45
            INDICE = AC(L)
            ITOTA = ITOT
            ITOT = 1
L45:
        Next L
        If ITOT <= ITOTA Then GoTo L55
L50:
        INDICE = AC(L - 1)
L55:
        i = INDICE
        ' The root row gets potential 0 and parent 0, and each basic cell in it fixes V(j) = C(i,
        ' j) directly.
        U(i) = 0
        RA(i) = 0
        For L = 1 To m1
            If A(L) <> i Then GoTo L65
            j = B(L)
            PK(j) = i
            V(j) = C(i, j)
            V(j) = Math.Round(V(j), 2)
            N3 = N3 + 1
L65:
        Next L
        w2 = 1
        ' Alternates column passes and row passes. A column pass labels unreached rows of basic
        ' cells in labelled columns, with U = C - V. A row pass labels unreached columns of basic
        ' cells in labelled rows, with V = C - U. This continues until all M rows are labelled;
        ' there is no other exit, so the routine relies on the basic cells forming one connected
        ' tree.
        Do While w2 > 0
            For j = 1 To n
                If PK(j) < 0 Then GoTo L85
                For L = 1 To m1
                    If B(L) <> j Then GoTo L75
                    If RA(A(L)) >= 0 Then GoTo L75
                    i = A(L)
                    RA(i) = j
                    U(i) = C(i, j) - V(j)
                    U(i) = Math.Round(U(i), 2)
                    M3 = M3 + 1
L75:
                Next L
L85:
            Next j
            L0 = 1
            ' With goto1 = 1 the first inner round only checks the counts. A row pass runs if
            ' columns are still unlabelled, and L0 = 2 prevents a second row pass in the same
            ' round.
            goto1 = 1
            w1 = 1
            Do While w1 > 0
                If goto1 <> 0 Then GoTo L99
                For i = 1 To M
                    If RA(i) <= 0 Then GoTo L95
                    For L = 1 To m1
                        If A(L) <> i Then GoTo L90
                        ' PK > 0 means the column already has a parent row, so it is not
                        ' relabelled.
                        If PK(B(L)) > 0 Then GoTo L90
                        j = B(L)
                        PK(j) = i
                        V(j) = C(i, j) - U(i)
                        V(j) = Math.Round(V(j), 2)
                        N3 = N3 + 1
L90:
                    Next L
L95:
                Next i
                L0 = 2
L99:
                goto1 = 0
                If N3 <> n And L0 = 1 Then goto1 = 1 : w1 = 1 : GoTo L110
                w1 = 0
L110:
                If goto1 <> 0 Then GoTo L115
                If M3 <> M Then GoTo L115
L120:
                ' R19600 runs here, once the potentials are complete, and R14400 returns right
                ' after it.
                R19600()
                Exit Sub
L115:
                goto1 = 0
            Loop
        Loop
    End Sub
    ''' <summary>
    ''' Computes each cell's reduced cost U(i) + V(j) - C(i, j) and keeps the largest one above 1E-8
    ''' as the entering cell I9, J9; I9 stays 0 if there is none. It also prepares the potentials
    ''' table: reduced costs in VFUNC, BÁSICA on basic cells, quantities in VFUNCB, and potentials
    ''' in DFUNC and NFUNC. With U2 = 1, V1 = 4 and a cost C(2,1) of 2, the value is 3, so (2,1)
    ''' enters.
    ''' </summary>
    Public Sub R19600()
        G0 = 0
        I9 = 0
        For i = 1 To M
            For j = 1 To n
                G1 = Math.Round(U(i) + V(j) - C(i, j), 2)
                PR = G1
                ' Assigning to the Integer goto1 rounds G1. When that rounding lowered its size,
                ' Str of the one-decimal value is used; otherwise CStr is used.
                goto1 = PR
                If Math.Abs(PR) - Math.Abs(goto1) > 0 Then
                    aux11 = Str(Math.Round(G1, 1))
                Else
                    aux11 = CStr(G1)
                End If

                VFUNC(i, j) = aux11
                ' The 1E-8 threshold treats rounding noise as zero. On ties, the first cell found
                ' in row order is kept.
                If G1 <= 0.00000001 Then GoTo L150
                If G1 <= G0 Then GoTo L150
                G0 = G1
                I9 = i
                J9 = j
L150:
            Next j
        Next i
        ' L is still m1 + 1 from the last completed For L loop in R14400, so this marks all m1
        ' basic cells.
        For i = 1 To L - 1
            VFUNC(A(i), B(i)) = "BÁSICA"
            aux11 = Str(x(i))
            VFUNCB(A(i), B(i)) = aux11
        Next i
        ' From here the captions and margins show the Vi and Wj potentials instead of supply and
        ' demand; R32100 and R30900 put supply and demand back.
        LFUNC(n + 1) = " Vi"
        COFUNC(M + 1) = " Wj"
        For i = 1 To M
            aux11 = Str(U(i))
            DFUNC(i) = aux11
        Next
        For j = 1 To n
            aux11 = Str(V(j))
            NFUNC(j) = aux11
        Next j
        Linha2 = "<B>***VARIÁVEL ENTRANTE -->> " + COFUNC(I9) + "," + LFUNC(J9) + "</B>"

    End Sub
    ''' <summary>
    ''' Prints the current basic solution. It sets the title from ITER or Otimo, computes Z as the
    ''' sum of x times C over the basic cells, and fills VFUNC with the quantities before
    ''' Imprime_Basica renders the table. For quantities 5, 25, 15, 25 at costs 4, 6, 2, 3, Z = 20 +
    ''' 150 + 30 + 75 = 275.
    ''' </summary>
    Public Sub R32100()
        If ITER > 0 Then
            Linha1 = "<B>  ***** SOLUÇÃO BÁSICA - ITERAÇÃO " + CStr(ITER) + " *****</B>"
        End If
        If Otimo = 1 Then
            Linha1 = "<B>***  SOLUÇÃO  ÓTIMA   ***</B>"
            Linha2 = ""
        End If
        ' ITER is raised on each printout, so the next call's title shows the following iteration
        ' number.
        ITER = ITER + 1
        Z = 0
        For L = 1 To m1
            i = A(L)
            j = B(L)
            Z = Z + x(L) * (C(i, j))
            PR = x(L)
            goto1 = PR
            If Math.Abs(PR) - Math.Abs(goto1) > 0 Then
                aux11 = Str(Math.Round(x(L), 1))
            Else
                aux11 = CStr(x(L))
            End If
            If Otimo <> 1 Then VFUNC(i, j) = aux11
        Next L
        COFUNC(M + 1) = "NEC."
        LFUNC(n + 1) = "DISP"
        For L = 1 To M
            DFUNC(L) = SA(L)
        Next L
        For L = 1 To n
            NFUNC(L) = D(L)
        Next L
        ' Multiplying by amult gives a maximisation its objective back with the original sign; the
        ' decimal dot is then shown as a comma.
        Z = Math.Round(Z * Form1.amult, 2)
        FO = CStr(Val(Z))
        FO = FO.Replace(".", ",")
        Linha2 = "<B>FUNÇÃO OBJETIVO = " + FO + "</B>"
        If Otimo = 1 Then 'senão der negativo
            ' For the final table, the quantities that the last R19600 stored in VFUNCB replace
            ' the per-cell texts.
            For i = 1 To 14
                For j = 1 To 14
                    VFUNC(i, j) = VFUNCB(i, j)
                Next j
            Next i
        End If
        Imprime_Basica()
        ' The closing tags are added only after the optimal table, the last content the report
        ' receives.
        If Otimo = 1 Then
            Form1.auxm1 = "</Body>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</html>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        End If

    End Sub
    ''' <summary>
    ''' Turns the loop in E and F into per-cell markers for ImprimeMaisMenos. A cell whose successor
    ''' in the loop shares its row gets the plus sign, otherwise the minus sign, with the last cell
    ''' wrapping to the first; this alternates the signs. For the loop (2,1), (2,2), (1,2), (1,1),
    ''' cells (2,1) and (1,2) get plus and cells (2,2) and (1,1) get minus.
    ''' </summary>
    Public Sub RForm20()
        For i = 1 To 14
            For j = 1 To 14
                BBB(i, j) = "N"
                CFUNCWORK(i, j) = "&nbsp;"
            Next j
        Next i

        ' ilaco is set by R30900 and consumed here, so the markers are built once per pivot.
        If ilaco = 1 Then
            ilaco = 0
            NRETAS = 0
            For i = 1 To 19
                ' The loop length is counted up to the first zero row, which is why E and F are
                ' zeroed after use below.
                If E(i) = 0 Then Exit For
                NRETAS = NRETAS + 1
            Next i
            For i = 1 To NRETAS
                j = i + 1
                If i = NRETAS Then j = 1
                X1 = E(i)
                Y1 = F(i)
                X2 = E(j)
                Y2 = F(j)
                BBB(X1, Y1) = "S"
                BBB(X2, Y2) = "S"
                If X1 = X2 Then CFUNCWORK(X1, Y1) = "<strong>&#10010;</strong>"
                If X1 <> X2 Then CFUNCWORK(X1, Y1) = "<strong>&#9472;</strong>"

            Next i
            For i = 1 To 19
                E(i) = 0
                F(i) = 0
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Applies the pivot. The leaving position L4 takes the entering cell, then X0 is added to the
    ''' odd loop cells and subtracted from the even ones through their positions in H. Continuing
    ''' the example, (1,2) goes from 10 to 25, (1,1) from 20 to 5, and position L4 holds 15 for
    ''' (2,1). It then prints the loop table and the new solution.
    ''' </summary>
    Public Sub R30900()
        A(L4) = I9
        B(L4) = J9
        For L = 1 To L2
            i = L * 2
            j = i - 1
            ' Loop cell 1 is the entering cell and has no position in H, so for the first pair
            ' only its even partner is changed.
            If j = 1 Then
                x(H(i)) = x(H(i)) - X0
            Else
                x(H(j)) = x(H(j)) + X0
                x(H(i)) = x(H(i)) - X0
            End If
        Next L
        Linha2 = "<B>*** VARIÁVEL SAINTE -->> " + COFUNC(ILA) + "," + LFUNC(IFL) + "</B>"
        Linha1 = "<B>***** ESCOLHA DA VARIÁVEL SAINTE</B>"
        ' The loop table shows the quantities from before the pivot, kept in VFUNCB; VFUNCB is
        ' then emptied for the next R19600.
        For i = 1 To 14
            For j = 1 To 14
                VFUNC(i, j) = VFUNCB(i, j)
                VFUNCB(i, j) = ""
            Next j
        Next i
        COFUNC(M + 1) = "NEC."
        LFUNC(n + 1) = "DISP"
        For L = 1 To M
            DFUNC(L) = SA(L)
        Next L
        For L = 1 To n
            NFUNC(L) = D(L)
        Next L
        ' RForm20 reads ilaco and the E, F loop filled by R21600, and clears both afterwards.
        ilaco = 1
        RForm20()
        ImprimeMaisMenos()
        ' VFUNC is emptied so that R32100 shows only the new basic quantities.
        For i = 1 To 14
            For j = 1 To 14
                VFUNC(i, j) = ""
            Next j
        Next i
        R32100()
    End Sub
    ''' <summary>
    ''' Prints the leaving-variable table. Each source has a row of plus or minus markers from
    ''' CFUNCWORK, coloured by the mais and menos classes, and below it a row of the previous
    ''' quantities. Supplies and demands fill the margins, and the leaving-cell message in Linha2
    ''' comes last.
    ''' </summary>
    Public Sub ImprimeMaisMenos()
        Linha1 = "<B>***** ESCOLHA DA VARIÁVEL SAINTE"
        Form1.auxm1 = Linha1 + "</B><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        brancos = "   "
        Form1.auxm1 = "<table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + LFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To M
            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            For j = 1 To n
                If CFUNCWORK(i, j) = "<strong>&#10010;</strong>" Then
                    Form1.auxm1 = "<td Class=" + """" + "mais" + """" + ">" + CFUNCWORK(i, j) + "</td>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                ElseIf CFUNCWORK(i, j) = "<strong>&#9472;</strong>" Then
                    Form1.auxm1 = "<td Class=" + """" + "menos" + """" + ">" + CFUNCWORK(i, j) + "</td>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                Else
                    Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + CFUNCWORK(i, j) + "</td>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                End If
            Next j
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            ' DeslM = S makes TrataM return at once, so the quantities are printed as numbers and
            ' not rewritten as M expressions.
            DeslM = "S"
            TrataM()
            For j = 1 To n
                If VFUNC(i, j) = "" Then
                    FO = ""
                Else
                    ' Val reads only a dot as the decimal separator; the rounded value is shown
                    ' with a comma.
                    valor = Val(VFUNC(i, j))
                    valor = Math.Round(valor, 3)
                    FO = CStr(valor)
                    FO = FO.Replace(".", ",")
                End If
                Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + FO + "</td>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Next j
            valor = CSng(DFUNC(i))
            valor = Math.Round(valor, 2)
            FO = CStr(valor)
            FO = FO.Replace(".", ",")
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        FO = COFUNC(M + 1)
        FO = FO.Replace(".", ",")
        Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        For j = 1 To n
            valor = CSng(NFUNC(j))
            valor = Math.Round(valor, 3)
            FO = CStr(valor)
            FO = FO.Replace(".", ",")
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next j
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</table><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = Linha2 + "<br><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
    End Sub
    ''' <summary>
    ''' Builds the initial solution by Vogel's rule. For each open row and column, the penalty is
    ''' the gap between its two smallest costs among open lines. The line with the largest penalty
    ''' is served at its cheapest open cell, which gets the smaller of the remaining supply and
    ''' demand; U or V set to -1 marks an exhausted row or column. With costs 4, 6, 8 and 5, 7, 3,
    ''' the row penalties are 2 and 2 and the column penalties 1, 1, 5, so column 3 is served first,
    ''' at (2,3) with 25.
    ''' </summary>
    Public Sub Vogel()
        L1 = 0
        w1 = 1
        ChaveVogel = "N"
        goto1 = 0
        goto2 = 0
        Do While w1 > 0
            ' PR and SE track the smallest and second-smallest cost of the line, and 999999 means
            ' none found yet.
            PR = 999999
            SE = 999999
            GD = -999999
            For L = 1 To M
                If U(L) = -1 Then GoTo etiq
                For KS = 1 To n
                    If V(KS) = -1 Then GoTo etiq2
                    ' IL ends as the last open column seen, which R13600 uses when only one column
                    ' is still open.
                    IL = KS
                    ' A lower cost replaces SE, and a swap then moves it into PR if it is also
                    ' lower than PR.
                    If C(L, KS) >= SE Then GoTo etiq1
                    SE = C(L, KS)
etiq1:
                    If SE >= PR Then GoTo etiq2
                    TV = PR
                    PR = SE
                    SE = TV
etiq2:
                Next KS
                TV = SE - PR
                ' A line with a single open cell has no second cost, so its lone cost serves as
                ' the penalty.
                If SE = 999999 Then TV = PR
                ' Only a strictly larger penalty replaces the best, so on ties rows win over
                ' columns and lower indices win.
                If TV <= GD Then GoTo etiq3
                GD = TV
                GF = "L"
                i = L
etiq3:
                ' No second cost means only one column is left open, so all remaining supply goes
                ' to it and the rule ends.
                If SE = 999999 Then
                    R13600()
                    If ChaveVogel = "S" Then GoTo L127
                End If
                PR = 999999
                SE = 999999
etiq:
            Next L
            For KS = 1 To n
                If V(KS) = -1 Then GoTo eti
                For L = 1 To M
                    If U(L) = -1 Then GoTo eti1
                    ' IC ends as the last open row seen, which R35100 uses when only one row
                    ' remains.
                    IC = L
                    If C(L, KS) >= SE Then GoTo eti2
                    SE = C(L, KS)
eti2:
                    If SE >= PR Then GoTo eti1
                    TV = PR
                    PR = SE
                    SE = TV
eti1:
                Next L
                TV = SE - PR
                If SE = 999999 Then TV = PR
                If TV <= GD Then GoTo eti3
                GD = TV
                GF = "C"
                j = KS
eti3:
                If SE = 999999 Then
                    R35100()
                    If ChaveVogel = "S" Then GoTo L127
                End If
                PR = 999999
                SE = 999999
eti:
            Next KS
            ' If no open line was found at all, R13600 fills the remaining cells.
            If GD = -999999 Then R13600()

            goto1 = 0
            goto2 = 0
            ' GF tells whether the winning penalty belongs to a row (L) or a column (C), and the
            ' cheapest open cell is looked up along that line.
            If GF = "C" Then goto1 = 1
            If goto1 <> 0 Then GoTo L98
            PR = 999999
            For KS = 1 To n
                If V(KS) = -1 Then GoTo L96
                If C(i, KS) >= PR Then GoTo L96
                PR = C(i, KS)
                j = KS
L96:
            Next KS
            goto2 = 1
L98:
            If goto2 <> 0 Then GoTo L86
            PR = 999999
            For L = 1 To M
                If U(L) = -1 Then GoTo L90
                If C(L, j) >= PR Then GoTo L90
                PR = C(L, j)
                i = L
L90:
            Next L
L86:
            L1 = L1 + 1
            A(L1) = i
            B(L1) = j
            ' On a tie the demand is shipped and the column is closed, leaving the row open with
            ' zero supply. A zero basic cell can then still be placed, so m1 cells are reached.
            If U(i) < V(j) Then GoTo L105
            x(L1) = V(j)
            U(i) = U(i) - V(j)
            U(i) = Math.Round(U(i), 2)
            V(j) = -1
            GoTo L111
L105:
            x(L1) = U(i)
            V(j) = V(j) - U(i)
            V(j) = Math.Round(V(j), 2)
            U(i) = -1
L111:
        Loop
L127:
    End Sub
    ''' <summary>
    ''' Sends the remaining supply of every open row to column IL as new basic cells, repeating
    ''' until L1 reaches m1. It then sets ChaveVogel so that Vogel stops.
    ''' </summary>
    Public Sub R13600()
        Do While L1 <> m1
            For i = 1 To M
                If U(i) <> -1 Then
                    L1 = L1 + 1
                    A(L1) = i
                    B(L1) = IL
                    x(L1) = U(i)
                End If
            Next i
        Loop
        ChaveVogel = "S"
    End Sub
    ''' <summary>
    ''' Sends the remaining demand of every open column from row IC, then fills the rest through
    ''' R13600 unless Vogel has already finished.
    ''' </summary>
    Public Sub R35100()
        For j = 1 To n
            If V(j) <> -1 Then
                L1 = L1 + 1
                A(L1) = IC
                B(L1) = j
                x(L1) = V(j)
            End If
        Next j
        If ChaveVogel <> "S" Then R13600()
    End Sub
    ''' <summary>
    ''' Picks one cell and appends it to A, B and x. L2 becomes the last row whose U is not
    ''' negative, and L3 the last column whose V is not negative. If such a column exists, the
    ''' cheapest cell of that column not marked S in Vog is taken; otherwise, the cheapest cell of
    ''' row L2.
    ''' </summary>
    Public Sub R44000()
        SE = 999999
        L2 = 0
        L3 = 0
        For w1 = 1 To M
            If U(w1) < 0 Then GoTo kadu202
            L2 = w1
kadu202:
        Next w1
        If L2 = 0 Then GoTo kadu219
        For w2 = 1 To n
            If V(w2) < 0 Then GoTo kadu215
            L3 = w2
kadu215:
        Next w2
kadu219:
        If L3 <> 0 Then GoTo kadu520
        For w2 = 1 To n
            If Vog(L2, w2) = "S" Then GoTo kadu302
            If C(L2, w2) >= SE Then GoTo kadu302
            SE = C(L2, w2)
            L3 = w2
kadu302:
        Next w2
        GoTo kadu340
kadu520:
        For w2 = 1 To M
            If Vog(w2, L3) = "S" Then GoTo kadu410
            If C(w2, L3) >= SE Then GoTo kadu410
            SE = C(w2, L3)
            L2 = w2
kadu410:
        Next w2
kadu340:
        L1 = L1 + 1
        A(L1) = L2
        B(L1) = L3
        If U(L2) < V(L3) Then GoTo kadu430
        x(L1) = U(L2)
        GoTo kadu710
kadu430:
        x(L1) = V(L3)
kadu710:
        ' A -1, the exhausted marker, is stored as quantity 0.
        If x(L1) = -1 Then x(L1) = 0
    End Sub
    ''' <summary>
    ''' Builds the initial solution from the top-left corner. Each step ships the smaller of the
    ''' current row's supply and the current column's demand, then moves down when the row runs out
    ''' or right when the column does. Here 999999 marks an exhausted row or column, and the routine
    ''' stops after m1 cells. With supplies 30, 40 and demands 20, 25, 25, it places 20 at (1,1), 10
    ''' at (1,2), 15 at (2,2) and 25 at (2,3).
    ''' </summary>
    Public Sub CantoNoroeste()
        KS = 0
        L1 = 1
        i = 1
        For j = 1 To n
            PR = 999999
            ' A closed column is passed over.
            If V(j) = 999999 Then GoTo RR28
            PR = 999999
            If U(i) >= PR Then GoTo RR20
            PR = U(i)
RR20:
            If V(j) >= PR Then GoTo RR25
            PR = V(j)
RR25:
            A(L1) = i
            B(L1) = j
            x(L1) = PR
            KS = KS + 1
            ' Once m1 cells are placed, the routine returns before updating U and V.
            If KS = m1 Then GoTo RR69
            L1 = L1 + 1
            V(j) = V(j) - PR
            U(i) = U(i) - PR
            U(i) = Math.Round(U(i), 2)
            aux1 = -1
            aux2 = -1
            GJ = j
            GI = i
            ' When the row runs out, the next row is taken and j is stepped back so that Next
            ' returns to the same column. If that column emptied at the same moment, it still
            ' shows 0 and receives a zero quantity, which keeps the cell count at m1.
            If U(i) = 0 Then U(i) = 999999 : aux1 = 999999 : i = i + 1 : j = j - 1
            If V(j) = 0 And j > 0 Then V(j) = 999999 : aux2 = 999999
            If aux1 = aux2 And aux1 = 999999 Then U(GI) = 999999 : V(GJ) = 0
RR28:
        Next j
RR69:

    End Sub
    ''' <summary>
    ''' Builds the initial solution by least cost. It repeatedly takes the cheapest open cell of GC,
    ''' ships min(U, V) there and crosses off the exhausted row or column with 999999. When exactly
    ''' as many open cells remain as basic cells are missing, all of them are taken at once. With
    ''' costs 4, 6, 8 and 5, 7, 3, supplies 30, 40 and demands 20, 25, 25, it places 25 at (2,3) and
    ''' 20 at (1,1), then takes the two open cells, (1,2) with 10 and (2,2) with 15.
    ''' </summary>
    Public Sub CustoMinimo()
        goto1 = 0
        goto2 = 0
        goto3 = 0
        w1 = 0
        w2 = 0

        For i = 1 To M
            For j = 1 To n
                GC(i, j) = C(i, j)
            Next j
        Next i
        L1 = 0
        w1 = 1
        Do While w1 > 0

            PR = 10 ^ 20

            For i = 1 To M
                For j = 1 To n
                    ' Among equally cheap cells, the one with the larger U + V, meaning the larger
                    ' possible shipment, wins.
                    If GC(i, j) = PR Then GoTo L30
                    If GC(i, j) >= PR Then GoTo L35
                    PR = GC(i, j)
                    ig = i
                    jg = j
                    GoTo L35
L30:
                    If U(i) + V(j) <= U(ig) + V(jg) Then GoTo L35
                    PR = GC(i, j)
                    ig = i
                    jg = j
L35:
                Next j
            Next i

            L1 = L1 + 1
            A(L1) = ig
            B(L1) = jg
            GC(ig, jg) = 999999
            ' When demand is smaller than supply, the demand is shipped and the column is closed.
            If V(jg) >= U(ig) Then GoTo L50

            x(L1) = V(jg)
            U(ig) = U(ig) - V(jg)
            U(ig) = Math.Round(U(ig), 2)
            V(jg) = 999999
            For i = 1 To M
                GC(i, jg) = 999999
            Next i
            goto1 = 1
L50:
            If goto1 <> 0 Then GoTo L120
            ' When supply is smaller than demand, the supply is shipped and the row is closed.
            If V(jg) <= U(ig) Then GoTo L100
            x(L1) = U(ig)
            V(jg) = V(jg) - U(ig)
            V(jg) = Math.Round(V(jg), 2)
            U(ig) = 999999

            For i = 1 To n
                GC(ig, i) = 999999
            Next i
            goto2 = 1
L100:
            If goto2 <> 0 Then GoTo L120
            ' Equal amounts close only the row and leave the column open with 0, so a zero basic
            ' cell can still be placed in it.
            x(L1) = U(ig)
            U(ig) = 999999
            For i = 1 To n
                GC(ig, i) = 999999
            Next i
            V(jg) = 0
L120:
            goto1 = 0
            goto2 = 0

            ' KKKT counts the open cells. If it equals the number of basic cells still missing,
            ' every open cell becomes basic.
            KKKT = 0
            For KKKU = 1 To M
                For KKKV = 1 To n
                    If GC(KKKU, KKKV) = 999999 Then GoTo L300
                    KKKT = KKKT + 1
L300:
                Next KKKV
            Next KKKU
            If m1 - L1 <> KKKT Then GoTo L340

            For KKKU = 1 To M
                For KKKV = 1 To n
                    If GC(KKKU, KKKV) = 999999 Then GoTo L336
                    L1 = L1 + 1
                    A(L1) = KKKU
                    B(L1) = KKKV
                    If U(KKKU) >= V(KKKV) Then GoTo L360
                    x(L1) = U(KKKU)
                    V(KKKV) = V(KKKV) - x(L1)
                    V(KKKV) = Math.Round(V(KKKV), 2)
                    GoTo L336
L360:
                    If U(KKKU) <= V(KKKV) Then GoTo L384
                    x(L1) = V(KKKV)
                    U(KKKU) = U(KKKU) - x(L1)
                    GoTo L336
L384:
                    If U(KKKU) <> V(KKKV) Then GoTo L336
                    x(L1) = V(KKKV)
                    U(KKKU) = U(KKKU) - x(L1)
                    U(KKKU) = Math.Round(U(KKKU), 2)
                    V(KKKV) = V(KKKV) - x(L1)
                    V(KKKV) = Math.Round(V(KKKV), 2)
L336:
                Next KKKV
            Next KKKU
L340:
            w1 = 0
            ' The loop continues until m1 basic cells exist.
            If L1 < m1 Then w1 = 1
        Loop

    End Sub
    ''' <summary>
    ''' Appends the original matrix to the report. Each source gets a row of cost texts from CFUNC
    ''' and a row with its caption, blank cells and its supply, followed by the demand row.
    ''' </summary>
    Public Sub Imprime1()
        Form1.auxm1 = Linha1 + "<br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        brancos = "   "
        Form1.auxm1 = "<table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + LFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To M
            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            For j = 1 To n
                Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + CFUNC(i, j) + "</td>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Next j
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            For j = 1 To n
                Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + brancos + "</td>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Next j

            ' DFUNC holds Str text with a dot, which Val reads; the value is then shown with a
            ' comma.
            valor = Val(DFUNC(i))
            valor = Math.Round(valor, 2)
            FO = CStr(valor)
            FO = FO.Replace(".", ",")
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i

        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(M + 1) + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For j = 1 To n
            valor = Val(NFUNC(j))
            valor = Math.Round(valor, 2)
            FO = CStr(valor)
            FO = FO.Replace(".", ",")
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next j

        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</table><br><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

    End Sub
    ''' <summary>
    ''' Appends the current basic solution table: column captions, then one row per source with the
    ''' VFUNC text per cell and the margin amount from DFUNC, then the bottom row from NFUNC, then
    ''' Linha2.
    ''' </summary>
    Public Sub Imprime_Basica()
        Form1.auxm1 = Linha1 + "<br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        brancos = "   "
        Form1.auxm1 = "<table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + LFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' DeslM = S makes TrataM return without converting, so the quantities keep their numeric
        ' form.
        DeslM = "S"
        TrataM()

        For i = 1 To M

            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            For j = 1 To n

                ' An empty VFUNC text is a non-basic cell and prints blank.
                If VFUNC(i, j) = "" Then
                    FO = ""
                Else
                    valor = Val(VFUNC(i, j))
                    valor = Math.Round(valor, 2)
                    FO = Str(valor)
                    FO = FO.Replace(".", ",")
                End If
                Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + FO + "</td>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Next j
            valor = CSng(DFUNC(i))
            valor = Math.Round(valor, 2)
            FO = Str(valor)
            FO = FO.Replace(".", ",")
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(M + 1) + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For j = 1 To n
            valor = CSng(NFUNC(j))
            valor = Math.Round(valor, 2)
            FO = Str(valor)
            FO = FO.Replace(".", ",")
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + FO + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next j

        Form1.auxm1 = "</tr><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = Linha2 + "<br><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

    End Sub
    ''' <summary>
    ''' Appends the potentials table: costs from CFUNC, reduced costs or BÁSICA from VFUNC, row
    ''' potentials from DFUNC and column potentials from NFUNC. Before that, TrataM, TrataM1 and
    ''' TrataM2 rewrite values near multiples of 9999 as M expressions.
    ''' </summary>
    Public Sub imprimeWV()

        Linha1 = "<B>***** VALORES DOS V'is / W'js - COEFICIENTES DAS VAR. NÃO BÁSICAS</B>"
        Form1.auxm1 = Linha1 + "<br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        brancos = "   "
        Form1.auxm1 = "<table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + brancos + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For i = 1 To n + 1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + LFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i
        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' DeslM is N here because the TrataM call in the previous table printer reset it, so the
        ' conversion runs.
        TrataM()
        TrataM1()
        TrataM2()

        For i = 1 To M
            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            For j = 1 To n

                valor = Val(CFUNC(i, j))
                valor = Math.Round(valor, 2)
                FO = CStr(valor)
                FO = FO.Replace(".", ",")
                Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + FO + "</td>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Next j
            Form1.auxm1 = "<td Class=" + """" + "navigation" + """" + ">" + brancos + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1


            Form1.auxm1 = "<tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(i) + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            For j = 1 To n
                FO = VFUNC(i, j)
                FO = FO.Replace(".", ",")
                ' Only the first nine characters are kept for the cell, which also shortens long M
                ' expressions.
                FO = Mid(FO, 1, 9)
                Form1.auxm1 = "<td Class=" + """" + "normal" + """" + ">" + FO + "</td>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Next j

            temM = 0
            ' A margin that already reads as an M expression is printed as text, because Val would
            ' stop at its first letter.
            For j = 1 To DFUNC(i).Length
                If Mid(DFUNC(i), j, 1) = "M" Then temM = 1
            Next j
            If temM = 1 Then
                buf = DFUNC(i)
                temM = 0
            Else
                conversor = Val(DFUNC(i))
                buf = Math.Round(conversor, 2)
                buf = buf.Replace(".", ",")
            End If
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + buf + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next i

        Form1.auxm1 = "<tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + COFUNC(M + 1) + "</td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        For j = 1 To n
            temM = 0
            For i = 1 To NFUNC(j).Length
                If Mid(NFUNC(j), i, 1) = "M" Then temM = 1
            Next i
            If temM = 1 Then
                buf = NFUNC(j)
                temM = 0
            Else
                conversor = Val(NFUNC(j)) ' 12/9/21 estava d(j), mudei q como d=dfunc...
                buf = Math.Round(conversor, 2)
                buf = buf.Replace(".", ",")
            End If
            Form1.auxm1 = "<td Class=" + """" + "normalp" + """" + ">" + buf + "</td>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        Next j

        Form1.auxm1 = "</tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</table><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = Linha2 + "<br><br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
    End Sub
    ''' <summary>
    ''' Rewrites VFUNC values that lie near a multiple of 9999 as expressions in M, with 9999
    ''' standing for M. For example, 9996 becomes M-3, 10004 becomes M+5, 20000 becomes 2M+2 and
    ''' -9996 becomes -M+3. Values of size 900 or less, including texts that Val reads as 0 such as
    ''' BÁSICA, are left unchanged.
    ''' </summary>
    Public Sub TrataM()

        ' A pending DeslM = S cancels only this call and is reset, so the next call converts
        ' again.
        If DeslM = "S" Then
            DeslM = "N"
            Exit Sub
        End If

        For i As Integer = 1 To IFUNC

            For JJ = 1 To JFUNC

                abc = Val(VFUNC(i, JJ))
                If abc = 9999 Then
                    VFUNC(i, JJ) = "M"
                    GoTo yy
                End If
                If abc = -9999 Then
                    VFUNC(i, JJ) = "-M"
                    GoTo yy
                End If
                If abc > 900 And abc < 9999 Then
                    abc = 9999 - abc
                    abc = Math.Round(abc, 2)
                    aux11 = abc
                    VFUNC(i, JJ) = "M" + "-" + aux11
                    GoTo yy
                End If
                If abc > 9999 And abc < 19998 Then
                    abc = abc - 9999
                    abc = Math.Round(abc, 2)
                    aux11 = abc
                    VFUNC(i, JJ) = "M" + "+" + aux11
                    GoTo yy
                End If
                If abc > 19998 Then
                    ' Assigning to the Integer abd rounds the quotient, giving the number of M
                    ' units, and abc becomes the remainder after removing them; for 20000, abd = 2
                    ' and abc = 2.
                    abd = abc / 9999
                    abc = abc - (abd * 9999)
                    abc = Math.Round(abc, 2)
                    aux11 = abc
                    If abd = 1 Then
                        VFUNC(i, JJ) = "M" + "+" + aux11
                    Else
                        VFUNC(i, JJ) = abd & "M" + "+" + aux11
                    End If
                    GoTo yy
                End If

                abc = Math.Abs(Val(VFUNC(i, JJ)))
                If abc < 9999 And abc > 900 Then
                    abc = 9999 - abc
                    abc = Math.Round(abc, 2)
                    aux11 = abc
                    VFUNC(i, JJ) = "-M" + "+" + aux11
                    GoTo yy
                End If
                If abc > 9999 And abc < 19998 Then
                    abc = abc - 9999
                    abc = Math.Round(abc, 2)
                    aux11 = abc
                    VFUNC(i, JJ) = "-M" + "-" + aux11
                    GoTo yy
                End If
                If abc > 1998 Then
                    abd = abc / 9999
                    abc = abc - (abd * 9999)
                    abc = Math.Round(abc, 2)
                    aux11 = abc
                    If abd = 1 Then
                        VFUNC(i, JJ) = "-M" + "-" + aux11
                    Else
                        VFUNC(i, JJ) = "-" & abd & "M" + "-" + aux11
                    End If
                    GoTo yy
                End If
yy:
            Next JJ
        Next i
    End Sub
    ''' <summary>
    ''' Applies the same M rewriting to the row margin texts in DFUNC for rows 1..M.
    ''' </summary>
    Public Sub TrataM1()
        For i As Integer = 1 To M

            abc = Val(DFUNC(i))

            If abc = 9999 Then
                DFUNC(i) = "M"
                GoTo yyy1
            End If
            If abc = -9999 Then
                DFUNC(i) = "-M"
                GoTo yyy1
            End If
            If abc > 900 And abc < 9999 Then
                abc = 9999 - abc
                abc = Math.Round(abc, 2)
                aux11 = abc
                DFUNC(i) = "M" + "-" + aux11
                GoTo yyy1
            End If
            If abc > 9999 And abc < 19998 Then
                abc = abc - 9999
                abc = Math.Round(abc, 2)
                aux11 = abc
                DFUNC(i) = "M" + "+" + aux11
                GoTo yyy1
            End If
            If abc > 19998 Then
                abd = abc / 9999
                abc = abc - (abd * 9999)
                abc = Math.Round(abc, 2)
                aux11 = abc
                If abd = 1 Then
                    DFUNC(i) = "M" + "+" + Mid(aux11, 2, aux11.Length - 1)
                Else
                    DFUNC(i) = abd & "M" + "+" + aux11
                End If
                GoTo yyy1
            End If
            abc = Math.Abs(Val(DFUNC(i)))
            If abc < 9999 And abc > 900 Then
                abc = 9999 - abc
                abc = Math.Round(abc, 2)
                aux11 = abc
                DFUNC(i) = "-M" + "+" + aux11
                GoTo yyy1
            End If
            If abc > 9999 And abc < 19998 Then
                abc = abc - 9999
                abc = Math.Round(abc, 2)
                aux11 = abc
                DFUNC(i) = "-M" + "-" + aux11
                GoTo yyy1
            End If
            If abc > 19998 Then
                abd = abc / 9999
                abc = abc - (abd * 9999)
                abc = Math.Round(abc, 2)
                aux11 = abc
                If abd = 1 Then
                    DFUNC(i) = "-M" + "-" + aux11
                Else
                    DFUNC(i) = "-" & abd & "M" + "-" + aux11
                End If
                GoTo yyy1
            End If
yyy1:
        Next i

    End Sub
    ''' <summary>
    ''' Applies the same M rewriting to the column margin texts in NFUNC for columns 1..N9.
    ''' </summary>
    Public Sub TrataM2()
        For j As Integer = 1 To N9

            abc = Val(NFUNC(j))
            If abc = 9999 Then
                NFUNC(j) = "M"
                GoTo yyy
            End If
            If abc = -9999 Then
                NFUNC(j) = "-M"
                GoTo yyy
            End If

            If abc > 900 And abc < 9999 Then
                abc = 9999 - abc
                abc = Math.Round(abc, 2)
                aux11 = abc
                NFUNC(j) = "M" + "-" + aux11
                GoTo yyy
            End If
            If abc > 9999 And abc < 19998 Then
                abc = abc - 9999
                abc = Math.Round(abc, 2)
                aux11 = abc
                NFUNC(j) = "M" + "+" + aux11
                GoTo yyy
            End If
            If abc > 1998 Then
                abd = abc / 9999
                abc = abc - (abd * 9999)
                abc = Math.Round(abc, 2)
                aux11 = abc
                If abd = 1 Then
                    NFUNC(j) = "M" + "+" + aux11
                Else
                    NFUNC(j) = abd & "M" + "+" + aux11
                End If
                GoTo yyy
            End If

            abc = Math.Abs(Val(NFUNC(j)))
            If abc < 9999 And abc > 900 Then
                abc = 9999 - abc
                abc = Math.Round(abc, 2)
                aux11 = abc
                NFUNC(j) = "-M" + "+" + aux11
                GoTo yyy
            End If

            If abc > 9999 And abc < 19998 Then
                abc = abc - 9999
                abc = Math.Round(abc, 2)
                aux11 = abc
                NFUNC(j) = "-M" + "-" + aux11
                GoTo yyy
            End If
            If abc > 1998 Then
                abd = abc / 9999
                abc = abc - (abd * 9999)
                abc = Math.Round(abc, 2)
                aux11 = abc
                If abd = 1 Then
                    NFUNC(j) = "-M" + "-" + aux11
                Else
                    NFUNC(j) = "-" & abd & "M" + "-" + aux11
                End If

            End If
yyy:
        Next j
    End Sub
    ''' <summary>
    ''' Shows the text held in prompt as an application-modal error box.
    ''' </summary>
    Sub AchouErroTR()
        MsgBox(prompt, MsgBoxStyle.ApplicationModal, "TRANSPORTES - ERRO")
    End Sub
End Module
