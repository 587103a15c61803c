' Solves a linear program typed as plain text with a two-phase simplex method that keeps every
' tableau entry as a numerator/denominator pair, and builds an HTML report of the run in
' Form1.auxnet. Resolver sets the order: Zerar clears the module-wide state, Verificar cuts
' Form1.Dados into lines, Learquivo parses the objective and constraints into the tableau arrays,
' Simplex iterates to an optimal, infeasible or unbounded result, and Sensibilidade adds cost and
' right-hand-side ranges after an optimum. No routine takes parameters; all of them share the
' module fields, so the call order matters, and Reduz, for one, reads and writes only s and t. A
' parsing error shows a message through AchouErro and sets Form1.Chaverro to 1, which Resolver
' checks before solving.
Imports System.Text.RegularExpressions
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Web.WebView2.Core
Imports System.IO

Module Module1
    Private Const SYNCHRONIZE As Integer = 1048576
    Private Const INFINITE As Integer = 65535
    Private Const WAIT_OBJECT_0 As Integer = 0
    Private Const WAIT_TIMEOUT As Integer = 258
    Private Const WM_FONTCHANGE As Integer = 29
    Private Const HWND_BROADCAST As Integer = 65535

    Private Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal FileName As String) As Long
    Private Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal hmodule As Long, ByVal FileName As String, ByVal nSize As Long) As Long
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Long, ByVal bInheritHandle As Long, ByVal dwProcessId As Long) As Long
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Long, ByVal dwMilliseconds As Long) As Long
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long

    Dim lPid As Long
    Dim lHnd As Long
    Dim lRet As Long
    Dim EX As String
    Dim u As String
    Dim txt As String
    Dim u1 As String
    Dim GA As String
    Dim FS As String
    Dim BU As String
    ''' <summary>
    ''' 0 for a MAX objective, 1 for MIN; Simplex and Sensibilidade turn every sign test and the
    ''' direction of each search on it.
    ''' </summary>
    Dim K4 As Integer
    Dim NR As Integer
    ''' <summary>
    ''' Reused as a flag: in constraint parsing it becomes 1 at the relation character, and while
    ''' reading a right-hand side it records that a decimal point was seen.
    ''' </summary>
    Dim ICHAVEF As Integer
    Dim ICHAVMM As Integer
    ''' <summary>
    ''' 1 when option 4 is checked: artificial columns are then never chosen to enter, and they stay
    ''' in the printed tableau after phase I.
    ''' </summary>
    Dim ICHAR As Integer
    ''' <summary>
    ''' Per constraint row, the id of its basic column: the column index for a model variable, 7000
    ''' plus the row for a slack or surplus, 9000 plus the row for an artificial.
    ''' </summary>
    Dim N6(41) As Integer
    ''' <summary>
    ''' Per tableau column, its id in the same scheme as N6; a row's basic column is found by
    ''' matching its N6 against N7.
    ''' </summary>
    Dim N7(41) As Integer
    ''' <summary>
    ''' Relation of each constraint: 1 for &lt;=, -1 for &gt;=, 0 for =.
    ''' </summary>
    Dim IT(41) As Integer
    ''' <summary>
    ''' Number of constraints, copied from M at the end of Learquivo; the ratio test and both
    ''' ranging loops bound their rows by it.
    ''' </summary>
    Dim TotalRest As Integer
    ''' <summary>
    ''' Tableau body as fractions: ANUM holds numerators and ADEN, with the same indices,
    ''' denominators. Rows are constraints and columns follow the N7 numbering; after Reduz a
    ''' denominator is a positive whole number.
    ''' </summary>
    Dim ANUM(41, 41) As Double
    ''' <summary>
    ''' Cost of each row's basic column in the current phase, with CIDEN as denominator; refreshed
    ''' when a phase starts and after each pivot.
    ''' </summary>
    Dim CINUM(41) As Double
    Dim CJNUM(41) As Double
    ''' <summary>
    ''' Objective coefficients as parsed, with c2den as denominator; entries past NR stay 0 over 1,
    ''' so slack, surplus and artificial columns cost nothing in phase II.
    ''' </summary>
    Dim C2NUM(41) As Double
    ''' <summary>
    ''' Current right-hand side of each row, with BDEN; after pivots it holds the values of the
    ''' basic variables.
    ''' </summary>
    Dim BNUM(41) As Double
    Dim ZNUM(41) As Double
    ''' <summary>
    ''' Original right-hand sides after reduction, with S1DEN, kept apart because pivots overwrite
    ''' BNUM; the right-hand-side ranging starts from them.
    ''' </summary>
    Dim S1NUM(41) As Double
    ''' <summary>
    ''' C minus Z for each column, with ZCDEN; Simplex picks the entering column from it and
    ''' Sensibilidade reads it for the cost ranges.
    ''' </summary>
    Dim ZCNUM(41) As Double
    Dim ZCDEN(41) As Double
    Dim c2den(41) As Double
    Dim NUMOri(41) As Double
    Dim DENOri(41) As Double
    ''' <summary>
    ''' Variable names in order of first appearance; a model variable's index here equals its column
    ''' number and its id in N6 and N7.
    ''' </summary>
    Dim NV(41) As String
    ''' <summary>
    ''' Column of each row's starting basic variable: its slack for a &lt;= row, its artificial for
    ''' &gt;= and = rows. Sensibilidade ranges a right-hand side through that column.
    ''' </summary>
    Dim IIS(41) As Integer
    Dim ADEN(41, 41) As Double
    Dim BDEN(41) As Double
    Dim S1DEN(41) As Double
    Dim CJDEN(41) As Double
    Dim CIDEN(41) As Double
    Dim ZDEN(41) As Double
    Dim valor As Double
    Dim ZMNUM As Double
    Dim XM As Double
    Dim UC As Double
    Dim OBNUM As Double
    Dim XXNUM As Double
    Dim Conta As Double
    Dim ITOFO As Integer
    Dim ITOAR As Integer
    ''' <summary>
    ''' N4 counts &gt;= rows, N3 &lt;= rows and N2 rows that need an artificial column (&gt;= and
    ''' =); Simplex sets them while building the columns.
    ''' </summary>
    Dim N4 As Integer
    Dim N3 As Integer
    Dim N2 As Integer
    Dim NG As Integer
    Dim NQ As Integer
    Dim JJ As Integer
    Dim LU As Integer
    Dim IP As Integer
    Dim IR As Integer
    Dim JM As Integer
    Dim K7 As Integer
    Dim IM As Integer
    Dim IA As Integer
    Dim IND As Integer
    Dim IND1 As Integer
    ''' <summary>
    ''' 0 when every iteration is printed, 1 when only the final result is; taken from
    ''' Form1.respcheck(1).
    ''' </summary>
    Dim K1 As Integer
    Dim i As Integer
    Dim j As Integer
    Dim SF As Integer
    Dim k5 As Integer
    Dim FO As String
    Dim G As String
    Dim tr As String
    Dim TF As String
    Dim k2 As String
    Dim M As Integer
    Dim icponto As Integer
    Dim ibarra As Integer
    ''' <summary>
    ''' Model lines from index 1, followed by a ### line that stops Learquivo.
    ''' </summary>
    Dim Arquivo(41) As String
    Dim KCHAV As Integer
    Dim ik As Integer
    Dim k As Integer
    Dim k6 As Integer
    Dim II As Integer
    Dim N As Integer
    Dim KG As Integer
    Dim LS As Integer
    Dim ICHAVEN As Integer
    Dim Gvalor As Double
    Dim WNUM As Double
    Dim WDEN As Double
    Dim OBDEN As Double
    Dim ZMDEN As Double
    Dim XXDEN As Double
    Dim Co As Double
    Dim TKNUM As Double
    Dim TKDEN As Double
    Dim ULNUM As Double
    Dim ULDEN As Double
    Dim NGA As Integer
    Dim IB As Integer
    Dim IL As Integer
    Dim M8 As Integer
    Dim JU As Integer
    Dim M9 As Integer
    Dim JL As Integer
    Dim JH As Integer
    Dim kc As Integer
    Dim NW As Integer
    Dim MT As Integer
    Dim NK As Integer
    Dim MX As Integer
    Dim MZ As Integer
    ''' <summary>
    ''' Outcome of Simplex: 1 for an optimum, -9 for no feasible or an unbounded solution;
    ''' Sensibilidade sets it to -9 when done.
    ''' </summary>
    Dim ichaveret As Integer
    Dim LL As Integer
    Dim LW As Integer
    Dim Pa As Integer
    Dim X As String
    Dim NUM As String
    Dim DEN As String
    Dim TB As String
    Dim aster As String
    Dim FU As String
    Dim FE As String
    Dim XINUM As Double
    Dim XIDEN As Double
    Dim XANUM As Double
    Dim XADEN As Double
    Dim TLNUM As Double
    Dim TLDEN As Double
    Dim HINUM As Double
    Dim HIDEN As Double
    Dim uu As Double
    Dim Goto5 As Integer
    Dim Goto6 As Integer
    Dim Goto7 As Integer
    Dim ierro As Integer
    Dim lerro As Integer
    Dim Goto22 As Integer
    Dim Goto33 As Integer
    Dim Goto44 As Integer
    Dim Goto55 As Integer
    Dim Goto66 As Integer
    Dim Goto77 As Integer
    Dim IARQ As Integer
    Dim Chave4900 As Integer
    Dim Chave5500 As Integer
    Dim Chave5900 As Integer
    Dim brancos As Integer
    Dim Stins As String
    Dim Pedaco As String
    Dim prompt As String
    Dim XXX As String
    Dim BA As String
    Dim Title As String
    Dim IZ As String
    Dim OJ As String
    Dim istins As Integer
    Dim arg1 As Integer
    Dim arg2 As Integer

    ''' <summary>
    ''' In/out pair of Reduz: a numerator and denominator go in, and the simplest nearby fraction
    ''' comes back in the same two fields.
    ''' </summary>
    Dim s As Decimal
    Dim t As Decimal

    ''' <summary>
    ''' Lines of Form1.Dados after the cleaning in Verificar.
    ''' </summary>
    Dim lst() As String


    Dim webview21 As Object


    ''' <summary>
    ''' Runs one whole solve, from the options in Form1.respcheck and the model text in Form1.Dados
    ''' to the report file. Zerar must come first because Simplex keeps adding to counters such as
    ''' N, N2, N3 and N4; Learquivo must precede Simplex because it starts the HTML string that
    ''' Simplex appends to.
    ''' </summary>
    Sub Resolver()
        Dim formato As New System.Globalization.NumberFormatInfo
        formato.NumberDecimalSeparator = "."
        ' Option 1 checked gives K1 = 0, which prints every iteration; option 2 asks for the
        ' sensitivity tables, option 3 for the full tableau and option 4 sets ICHAR.
        If Form1.respcheck(1) = 1 Then
            K1 = 0
        Else
            K1 = 1
        End If
        If Form1.respcheck(2) = 1 Then
            k2 = "S"
        Else
            k2 = "N"
        End If

        If Form1.respcheck(3) = 1 Then
            u1 = "S"
        Else
            u1 = "N"
        End If
        If Form1.respcheck(4) = 1 Then

            ICHAR = 1
        Else
            ICHAR = 0
        End If

        Form1.Chaverro = 0
        Zerar()
        Verificar()
        Learquivo()
        ' A parse error leaves Chaverro at 1: the model file Form1.guardanome with .pl in
        ' Form1.Pasta is read back into Form2.Entrada and Form2 is shown again, with no solving
        ' and no report.
        If Form1.Chaverro = 1 Then
            Form1.Chaverro = 0
            XXX = File.ReadAllText(Form1.Pasta + Form1.guardanome + ".pl")
            Form2.Entrada.Text = XXX
            Form1.ChaveE = "S"
            Form3.Close()
            Form4.Close()
            Form2.Show()

            Exit Sub
        End If
        Simplex()

        M = 1
        ' Ranges are computed only after Simplex reported an optimum (ichaveret = 1), since they
        ' read the final tableau.
        If ichaveret = 1 And k2 = "S" And Form1.Chaverro = 0 Then
            Sensibilidade()
        End If
        ' The report gathered in Form1.auxnet by the routines above is written as Entrada.html in
        ' Form1.Pasta, replacing any earlier file, before Form5 is shown.
        FileOpen(1, Form1.Pasta + "Entrada.html", OpenMode.Output)
        PrintLine(1, Form1.auxnet)
        FileClose(1)


        Form5.Show()

        Exit Sub

    End Sub
    ''' <summary>
    ''' Clears the shared state between runs; arrays are reset at indices 1 to 40. Without it a
    ''' second solve would start from the counters, names and tableau left by the first.
    ''' </summary>
    Sub Zerar()
        Dim linha As Short

        EX = ""
        u = ""
        txt = ""
        GA = ""
        FS = ""
        BU = ""


        K4 = 0
        NR = 0
        ICHAVEF = 0
        ICHAVMM = 0
        TotalRest = 0
        For linha = 1 To 40
            N6(linha) = 0
            N7(linha) = 0
            IT(linha) = 0
            IIS(linha) = 0
            CINUM(linha) = 0
            CJNUM(linha) = 0
            C2NUM(linha) = 0
            BNUM(linha) = 0
            ZNUM(linha) = 0
            S1NUM(linha) = 0
            ZCNUM(linha) = 0
            ZCDEN(linha) = 0
            c2den(linha) = 0
            NUMOri(linha) = 0
            DENOri(linha) = 0
            NV(linha) = ""
            BDEN(linha) = 0
            S1DEN(linha) = 0
            CJDEN(linha) = 0
            CIDEN(linha) = 0
            ZDEN(linha) = 0
            Arquivo(linha) = ""
        Next
        For linha = 1 To 40
            For coluna As Short = 1 To 40
                ANUM(linha, coluna) = 0
                ADEN(linha, coluna) = 0
            Next
        Next

        valor = 0
        ZMNUM = 0
        XM = 0
        UC = 0
        OBNUM = 0
        XXNUM = 0
        Conta = 0
        ITOFO = 0
        ITOAR = 0
        N4 = 0
        N3 = 0
        N2 = 0
        NG = 0
        NQ = 0
        JJ = 0
        LU = 0
        IP = 0
        IR = 0
        JM = 0
        K7 = 0
        IM = 0
        IA = 0
        IND = 0
        IND1 = 0
        SF = 0
        k5 = 0
        FO = ""
        G = ""
        tr = ""
        TF = ""
        M = 0
        icponto = 0
        ibarra = 0
        KCHAV = 0
        ik = 0
        k = 0
        k6 = 0
        II = 0
        N = 0
        KG = 0
        LS = 0
        ICHAVEN = 0
        Gvalor = 0
        WNUM = 0
        WDEN = 0
        OBDEN = 0
        ZMDEN = 0
        XXDEN = 0
        Co = 0
        TKNUM = 0
        TKDEN = 0
        ULNUM = 0
        ULDEN = 0
        NGA = 0
        IB = 0
        IL = 0
        M8 = 0
        JU = 0
        M9 = 0
        JL = 0
        JH = 0
        k = 0
        NW = 0
        MT = 0
        NK = 0
        MX = 0
        MZ = 0
        ichaveret = 0
        LL = 0
        LW = 0
        Pa = 0
        X = ""
        NUM = ""
        DEN = ""
        TB = ""
        aster = ""
        FU = ""
        FE = ""
        XINUM = 0
        XIDEN = 0
        XANUM = 0
        XADEN = 0
        TLNUM = 0
        TLDEN = 0
        HINUM = 0
        HIDEN = 0
        uu = 0
        Goto5 = 0
        Goto6 = 0
        Goto7 = 0
        ierro = 0
        lerro = 0
        Goto22 = 0
        Goto33 = 0
        Goto44 = 0
        Goto55 = 0
        Goto66 = 0
        Goto77 = 0
        IARQ = 0
        Chave4900 = 0
        Chave5500 = 0
        Chave5900 = 0
        brancos = 0
        Stins = ""
        Pedaco = ""
        prompt = ""
        XXX = ""
        BA = ""
        Title = ""
        IZ = ""
        OJ = ""
        istins = 0
        arg1 = 0
        arg2 = 0

        s = 0
        t = 0

        i = 0
        j = 0

    End Sub
    ''' <summary>
    ''' Cuts Form1.Dados into cleaned lines and copies them into Arquivo from index 1, then appends
    ''' the end marker.
    ''' </summary>
    Sub Verificar()
        txt = Form1.Dados
        IARQ = 0
        ' Splitting on both CR and LF turns a CRLF into an empty piece, which RemoveEmptyEntries
        ' drops along with blank lines; a line of spaces survives the split and becomes an empty
        ' string after trimming, which the constraint reader skips.
        lst = txt.Split(New Char() {ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
        For i = 0 To lst.Length - 1

            lst(i) = (Trim(lst(i)))
            j = 1
            ' Runs of whitespace shrink to one space and commas become dots, so a decimal comma
            ' such as 2,5 reaches Val as 2.5.
            lst(i) = System.Text.RegularExpressions.Regex.Replace(lst(i), "\s{2,}", " ").Trim()
            lst(i) = lst(i).Replace(",", ".")
        Next

        For i = 0 To Math.Min(lst.Length - 1, 39)
            IARQ = IARQ + 1
            Arquivo(IARQ) = lst(i)
        Next
        ' ### marks the end of the model for Learquivo. Arquivo goes up to index 41, so at most 40
        ' lines are kept together with the marker; more than 10 constraints is refused anyway.
        IARQ = IARQ + 1
        Arquivo(IARQ) = "###"
    End Sub
    Sub Learquivo()
        Dim Datalaudo As Date = DateAndTime.Now
        ' The report restarts here, so each run replaces the previous HTML; the date and time of
        ' the run go into its title line.
        Form1.auxnet = ""
        Form1.auxm1 = "<!DOCTYPE HTML Public ""-//W3C//DTD HTML 4.0 Transitional//EN"">"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<meta charset=""UTF-8"">"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<HTML><HEAD><TITLE>Programação Linear</TITLE>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<Style>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<style type = ""text/css"" >"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "body {-webkit-print-color-adjust: exact;}"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "Table {border: 0 ;page-break-inside:auto; page-break-inside: avoid !important;)"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "tr    { page-break-inside:avoid; page-break-after:auto }"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = " thead { display:table-header-group }"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "tfoot { display:table-footer-group }"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</style>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "</HEAD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<Body><br></br>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<P><B>&nbsp;&nbsp;&nbsp;&nbsp;Pesquisa Operacional - Programação Linear"
        Form1.auxm1 = Form1.auxm1 + "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;"
        Form1.auxm1 = Form1.auxm1 + Datalaudo
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<hr  size=""7"" noshade width=""100%"" color = ""blue"" />"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        lerro = 0
        NR = 0
        M = 0
        ierro = 0
        ITOFO = 0
        ITOAR = 0
        IARQ = 0
        Form1.Chaverro = 0
        For i = 1 To 40
            ZCDEN(i) = 1
        Next i
        IARQ = IARQ + 1
        FO = Arquivo(IARQ)
        FO = UCase(FO)
        lerro = lerro + 1
        ' Spaces go after upper-casing, so max 3 x1 + 2 x2 reads as MAX3X1+2X2; the report line
        ' built next puts one space back after the first three characters.
        FO = FO.Replace(" ", "")
        FO = UCase(FO)


        Dim objetivo As String = Left(FO, 3) + " "
        objetivo += Mid(FO, 4)

        Form1.auxm1 = "<Table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr><td><strong> &nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" + objetivo + "</td></tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr><td><strong>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;sujeito a </strong></td></td>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' The first three characters choose the direction (K4 = 0 for MAX, 1 for MIN) and the rest
        ' is the objective expression; any other start is refused.
        If FO <> "" Then
            u = UCase(Left(FO, 3))
            FO = Mid(FO, 4)

            If u = "MAX" Then
                K4 = 0
                GoTo la
            End If
            If u = "MIN" Then
                K4 = 1
                GoTo la
            End If
        End If
        prompt = "FALTA MIN OU MAX"

        AchouErro()
        Form1.Chaverro = 1
        Exit Sub
la:
        ' Costs start as 0 over 1 for every column, so a variable met only in a constraint, and
        ' each slack, surplus or artificial column, has zero cost in phase II.
        For i = 1 To 40

            C2NUM(i) = 0
            c2den(i) = 1
        Next i
        NR = 0
        G = ""
        EX = ""
        ICHAVEF = 0
        icponto = 0
        ibarra = 0


        ' Character scanner: EX gathers the current token, G is the character and GA the one
        ' before it, valor keeps the last coefficient and Gvalor the part before a slash. A letter
        ' ends a coefficient and starts a name; a sign ends the name and stores the term. For
        ' 3X1+2X2: 3 enters EX, X sets valor = 3 and starts EX = X, 1 extends it, + stores
        ' C2NUM(1) = 3 with NV(1) = X1 and starts EX = +, then 2X2 gives valor = 2 and the name
        ' X2, stored after the loop.
        For i = 1 To Len(FO)
            GA = G
            G = Mid(FO, i, 1)
            ' A slash ends a numerator and needs a number before it. icponto is raised too, so the
            ' denominator can hold neither a point nor a second slash, and a decimal before the
            ' slash is refused. For -1/2Y, Gvalor = -1 here and valor = 2 when Y arrives, stored
            ' as C2NUM = -1 over c2den = 2.
            If G = "/" Then

                If EX = "" Or EX = "-" Or EX = "+" Then
                    prompt = "ERRO NA FUNÇÃO OBJETIVO"

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                If icponto = 1 Or ibarra = 1 Then
                    prompt = "ERRO NA FUNÇÃO OBJETIVO"

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                ibarra = 1
                icponto = 1
                If EX = "" Or EX = "+" Then
                    Gvalor = 1
                    EX = ""

                ElseIf EX = "-" Then
                    Gvalor = -1
                    EX = ""

                Else

                    Gvalor = Val(EX)
                    EX = ""

                End If



            ElseIf G = "." Then
                ' One decimal point per number; the flag is cleared when a term is stored.
                If icponto = 1 Then
                    prompt = "ERRO NA FUNÇÃO OBJETIVO"

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                icponto = 1

                EX = EX + G
            ElseIf (Asc(G)) > 64 And (Asc(G)) < 91 Then

                ' A letter right after a slash means a missing denominator. Otherwise EX is either
                ' a coefficient made only of digits, points and signs (KCHAV = 0), turned into
                ' valor and cleared, or an unfinished name (KCHAV = 1) that the letter extends, so
                ' AB or X1Y are single names. A bare sign or an empty EX gives a coefficient of 1
                ' or -1.
                If GA = "/" Then

                    prompt = "ERRO NA  FUNÇÃO OBJETIVO"

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub


                End If
                If EX = "" Or EX = "+" Then
                    valor = 1
                    EX = ""

                ElseIf EX = "-" Then
                    valor = -1
                    EX = ""
                Else

                    KCHAV = 0
                    For ik = 1 To Len(EX)
                        BA = Mid(EX, ik, 1)
                        If BA <> "+" And BA <> "-" Then
                            j = Asc(BA)
                            If BA <> "." AndAlso (j < 48 Or j > 57) Then
                                KCHAV = 1
                            End If
                        End If


                    Next ik

                    If GA = "+" Or GA = "-" Or KCHAV = 0 Then
                        valor = (Val(EX))
                        EX = ""

                    End If

                End If

                EX = EX + G

            ElseIf G = "+" Or G = "-" Then

                ' A sign closes the pending term, unless nothing is pending, in which case it
                ' becomes the sign of the next coefficient. A pending token that starts with a
                ' sign, as in X1--X2 or +3+X2, has no name and is refused.
                If EX = "" Then

                    EX = G
                Else

                    If (Asc(Mid(EX, 1, 1))) < 48 Or (Asc(Mid(EX, 1, 1))) > 90 Then

                        prompt = "ERRO NA FUNCAO OBJETIVO"

                        AchouErro()
                        Form1.Chaverro = 1

                        Exit Sub
                    End If


                    ' Inside the loop any character from 0 to Z in ASCII passes, a wider set than
                    ' the check on the final term after the loop, which accepts only letters and
                    ' digits.
                    For k = 1 To Len(EX)

                        If (Asc(Mid(EX, k, 1))) < 91 And (Asc(Mid(EX, k, 1))) > 47 Then

                        ElseIf (Asc(Mid(EX, k, 1))) < 58 And (Asc(Mid(EX, k, 1))) > 47 Then

                        Else

                            prompt = "CARACTER INVÁLIDO NA VARIÁVEL " + EX

                            AchouErro()
                            Form1.Chaverro = 1
                            Exit Sub
                        End If
                    Next k

                    ' Each name may appear only once in the objective.
                    For j = 1 To NR
                        If NV(j) = EX Then

                            prompt = "FUNCAO OBJETIVO COM VARIAVEL DUPLICATA  " + EX

                            AchouErro()
                            Form1.Chaverro = 1
                            Exit Sub

                        End If
                    Next

                    ' At most 10 variables and names of at most 8 characters; the same limits hold
                    ' for names first met in constraints.
                    NR = NR + 1
                    If NR > 10 Then

                        prompt = "MAIS DE 10 VARIAVEIS"

                        AchouErro()
                        Form1.Chaverro = 1
                        Exit Sub
                    End If
                    If Len(EX) > 8 Then

                        prompt = "NOME DE VARIAVEL > 8 " + EX

                        AchouErro()
                        Form1.Chaverro = 1
                        Exit Sub
                    End If
                    ' A plain coefficient is stored over the 1 already in c2den; with a slash the
                    ' part before it becomes the numerator and valor the denominator.
                    C2NUM(NR) = valor
                    If ibarra = 1 Then
                        C2NUM(NR) = Gvalor
                        c2den(NR) = valor
                    End If
                    NV(NR) = EX

                    If ICHAVEF = 1 Then
                        GoTo la1
                    End If


                    EX = G
                    icponto = 0
                    ibarra = 0

                End If

            Else

                EX = EX + G

            End If

        Next i


        ' The last term has no sign after it, so it is stored here with the same checks as inside
        ' the loop.
        ICHAVEF = 1

        For k = 1 To Len(EX)

            If (Asc(Mid(EX, k, 1))) < 91 And (Asc(Mid(EX, k, 1))) > 64 Then

            ElseIf (Asc(Mid(EX, k, 1))) < 58 And (Asc(Mid(EX, k, 1))) > 47 Then

            Else

                prompt = "CARACTER INVÁLIDO NA VARIÁVEL " + EX

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub
            End If
        Next k

        For j = 1 To NR
            If NV(j) = EX Then

                prompt = "FUNCAO OBJETIVO COM VARIAVEL DUPLICATA  " + EX

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub

            End If
        Next

        NR = NR + 1
        If NR > 10 Then

            prompt = "MAIS DE 10 VARIAVEIS"

            AchouErro()
            Form1.Chaverro = 1
            Exit Sub
        End If
        If Len(EX) > 8 Then

            prompt = "NOME DE VARIAVEL > 8 " + EX

            AchouErro()
            Form1.Chaverro = 1
            Exit Sub
        End If
        C2NUM(NR) = valor
        If ibarra = 1 Then
            C2NUM(NR) = Gvalor
            c2den(NR) = valor
        End If
        NV(NR) = EX

        If ICHAVEF <> 1 Then

            EX = G
            icponto = 0
            ibarra = 0

        End If
la1:
        ' Reduces fractional objective coefficients; whole numbers already have denominator 1. A
        ' denominator of 0 is refused.
        For k = 1 To NR
            If c2den(k) <> 1 Then
                If c2den(k) = 0 Then
                    prompt = "ERRO NA FUNÇÃO OBJETIVO"

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                ' Reduz works on the shared s and t, so each fraction is copied in and read back;
                ' 6/4, for example, comes back as 3/2.
                s = C2NUM(k)
                t = c2den(k)
                Reduz()
                C2NUM(k) = s
                c2den(k) = t
            End If
        Next
        ' The coefficient area is cleared to 0 over 1 for 30 rows and 30 columns, the largest
        ' tableau the column check at la7 lets through.
        For i = 1 To 30
            For j = 1 To 30
                ANUM(i, j) = 0
                ADEN(i, j) = 1
            Next
        Next

        M = 0
la2:

        G = ""
        ICHAVEF = 0
        icponto = 0
        ibarra = 0

        ICHAVMM = 0
        ' Starts the next constraint: M counts it and at most 10 are accepted. ICHAVMM lets a sign
        ' in the first position begin the first coefficient.
        M = M + 1
        If M > 10 Then

            prompt = "MAIS DE 10 RESTRICOES"

            AchouErro()
            Form1.Chaverro = 1
            Exit Sub
        End If

la3:

        ' Lines are read until a non-empty one; ### means the previous constraint was the last, so
        ' the count raised at la2 is taken back. A model with no constraint line leaves M = 0.
        IARQ = IARQ + 1
        FO = Arquivo(IARQ)
        FO = UCase(FO)
        If (FO) = "###" Then
            M = M - 1
            GoTo la7
        End If
        lerro = lerro + 1
        FO = FO.Replace(" ", "")
        FO = FO.Replace(",", ".")

        EX = ""
        If FO = "" Then GoTo la3


        ' The constraint is echoed into the report as read, spaces removed.
        Form1.auxm1 = "<tr><td><B>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" + FO + "</B></td></tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        For i = 1 To Len(FO)
            GA = G
            G = Mid(FO, i, 1)

            ' A leading sign is kept as the start of EX without closing any term, so -X1+X2<=4
            ' reads its first coefficient as -1.
            If ICHAVMM = 0 Then
                ICHAVMM = 1
                If G = "+" Or G = "-" Then


                    EX = G
                    Continue For


                End If
            End If

            ' Slash handling matches the objective, but Continue For skips the term-closing code
            ' below, which only signs and relation characters reach.
            If G = "/" Then
                If EX = "" Or EX = "-" Or EX = "+" Then

                    prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If

                If icponto = 1 Or ibarra = 1 Then

                    prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                ibarra = 1
                icponto = 1

                If EX = "" Or EX = "+" Then
                    Gvalor = 1
                    EX = ""

                ElseIf EX = "-" Then
                    Gvalor = -1
                    EX = ""
                Else
                    Gvalor = Val(EX)
                    EX = ""

                End If

                Continue For

            ElseIf G = "." Then
                If icponto = 1 Then

                    prompt = "ERRO NA RESTRICAO " + Str(M)

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                icponto = 1

                EX = EX + G
                Continue For

            ElseIf G = "<" Or G = ">" Or G = "=" Then
                ' A <, > or = ends the left-hand side: the pending term is closed below and the
                ' loop then exits, leaving i on that character.
                ICHAVEF = 1
            ElseIf (Asc(G)) > 64 And (Asc(G)) < 91 Then
                ' Same coefficient-or-name rule as in the objective.
                If GA = "/" Then
                    prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub


                End If
                If EX = "" Or EX = "+" Then
                    valor = 1
                    EX = ""

                ElseIf EX = "-" Then
                    valor = -1
                    EX = ""
                Else
                    KCHAV = 0
                    For ik = 1 To Len(EX)
                        BA = Mid(EX, ik, 1)
                        If BA <> "+" And BA <> "-" Then
                            j = Asc(BA)
                            If BA <> "." AndAlso (j < 48 Or j > 57) Then
                                KCHAV = 1
                            End If
                        End If
                    Next ik

                    If GA = "+" Or GA = "-" Or KCHAV = 0 Then
                        valor = (Val(EX))
                        EX = ""

                    End If

                End If

                EX = EX + G
                Continue For

            ElseIf G = "+" Or G = "-" Then

                ' A pending token that starts with a sign has no name and is refused, as in the
                ' objective.
                If (Asc(Mid(EX, 1, 1))) < 48 Or (Asc(Mid(EX, 1, 1))) > 90 Then

                    prompt = "ERRO NA RESTRICAO " + Str(M)

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub

                End If
            Else
                EX = EX + G
                Continue For
            End If
            ' Checks on the pending term before it is stored: a slash right before, an empty
            ' token, a first character outside 0 to Z, more than 8 characters, or a character
            ' other than a letter, digit or point are refused.
            If GA = "/" Then
                prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub
            End If
            If EX = "" Then

                prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub
            End If

            If (Asc(EX)) < 48 Or (Asc(EX)) > 90 Then
                prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub

            End If

            If Len(EX) > 8 Then

                prompt = "NOME DE VARIÁVEL > 8 "

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub


            End If


            For k6 = 1 To Len(EX)


                If (Asc(Mid(EX, k6, 1))) < 91 And (Asc(Mid(EX, k6, 1))) > 64 Then

                ElseIf (Asc(Mid(EX, k6, 1))) < 58 And (Asc(Mid(EX, k6, 1))) > 47 Then

                ElseIf Asc(Mid(EX, k6, 1)) = 46 Then

                Else
                    prompt = "CARACTER INVÁLIDO NA VARIÁVEL " + EX

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
            Next k6

            ' A known name reuses its column; a new one is appended as column NR + 1, where the
            ' loop variable j ends up, under the 10-variable limit.
            For j = 1 To NR

                If NV(j) = EX Then

                    k = j
                    GoTo la4

                End If

            Next j

            If j > 10 Then

                prompt = "MAIS DE 10 VARIAVEIS"

                AchouErro()
                Form1.Chaverro = 1
                Exit Sub
            End If
            NV(j) = EX
            k = j
            NR = j

la4:

            ' For a fraction coefficient, Gvalor holds the part before / and valor the part after
            ' it, so 3/4X stores 3 over 4. A denominator of 0 is refused.
            ANUM(M, k) = valor
            If ibarra = 1 Then
                If valor = 0 Then
                    prompt = "ERRO NA RESTRIÇÃO " + Str(M)

                    AchouErro()
                    Form1.Chaverro = 1
                    Exit Sub
                End If
                ANUM(M, k) = Gvalor
                ADEN(M, k) = valor
            End If
            icponto = 0
            ibarra = 0

            If ICHAVEF = 1 Then Exit For

            ' The closing sign starts the next coefficient.
            EX = G

        Next


        ' Relation decoding, with GA the character after the sign; =< and => are swapped into <=
        ' and >=. <= takes a slack column (IT = 1), >= a surplus and an artificial (IT = -1), a
        ' lone = an artificial (IT = 0). A strict < or >, or ==, is refused, and a line with no
        ' relation character reaches the same error.
        If ICHAVEF = 1 Then
            GA = Mid(FO, i + 1, 1)
            If G = "=" And GA = "<" Then
                tr = GA
                GA = G
                G = tr
            End If
            If G = "=" And GA = ">" Then
                tr = GA
                GA = G
                G = tr
            End If
            If G = "<" And GA = "=" Then
                ' i moves to the second character so that the right-hand side starts after it.
                i = i + 1
                IT(M) = 1
                ITOFO = ITOFO + 1
                GoTo la6
            End If
            If G = ">" And GA = "=" Then
                i = i + 1
                IT(M) = -1
                ITOAR = ITOAR + 1
                ITOFO = ITOFO + 1
                GoTo la6
            End If
            If G = "=" And GA = "=" Then GoTo la5
            If G = "<" And GA <> "=" Then GoTo la5
            If G = ">" And GA <> "=" Then GoTo la5

            IT(M) = 0
            ITOAR = ITOAR + 1
            GoTo la6
        End If

la5:

        prompt = ("ERRO NA RESTRICAO" + Str(M)) + " : SINAL OU RHS INVÁLIDO"

        AchouErro()
        Form1.Chaverro = 1
        Exit Sub
la6:
        ' The RHS may hold digits with one . or one /, and a + only as its first character. A -
        ' fails the digit test, so right-hand sides are never negative. For example, 3/4 gives
        ' BNUM = 3 and BDEN = 4; a denominator of 0, or none, is refused.
        EX = Right(FO, Len(FO) - i)


        If EX = "" Then GoTo la5
        ICHAVEF = 0
        ibarra = 0
        FO = ""
        For i = 1 To Len(EX)

            G = Mid(EX, i, 1)
            FO = FO + G

            If G = "+" And i <> 1 Then GoTo la5

            If G = "/" Then
                If FO = "/" Then GoTo la5
                If ibarra = 1 Then GoTo la5
                ibarra = 1

                If ICHAVEF = 1 Then GoTo la5
                Gvalor = Val(FO)
                FO = ""

            ElseIf G = "." Then
                If ICHAVEF = 1 Then GoTo la5
                If ibarra = 1 Then GoTo la5
                ICHAVEF = 1
            Else
                If Asc(G) < 48 Or Asc(G) > 57 Then GoTo la5

            End If
        Next
        If ibarra = 1 Then
            If Val(FO) = 0 Then GoTo la5
            BNUM(M) = Gvalor
            BDEN(M) = Val(FO)
        Else
            valor = Val(EX)
            BNUM(M) = valor
            BDEN(M) = 1
        End If

        GoTo la2


la7:

        ' Columns needed: NR model columns, one per <= or >= row (ITOFO) and one per >= or = row
        ' (ITOAR); more than 30 is refused. For example, 3 variables with two <= rows and one =
        ' row need 3 + 2 + 1 = 6.
        If NR + ITOFO + ITOAR > 30 Then

            prompt = "MAIS QUE 30 VARIÁVEIS NO TOTAL"

            AchouErro()
            Form1.Chaverro = 1
            Exit Sub
        End If

        ' Fractions typed in coefficients and right-hand sides are reduced here.
        For i = 1 To M
            For k = 1 To NR
                If ADEN(i, k) <> 1 Then
                    s = (ANUM(i, k))
                    t = (ADEN(i, k))
                    Reduz()
                    ANUM(i, k) = s
                    ADEN(i, k) = t
                End If
            Next
        Next

        For i = 1 To M
            If BDEN(i) <> 1 Then
                s = (BNUM(i))
                t = (BDEN(i))
                Reduz()
                BNUM(i) = s
                BDEN(i) = t
            End If
            S1NUM(i) = BNUM(i)
            S1DEN(i) = BDEN(i)

        Next
        TotalRest = M

    End Sub
    Sub Simplex()

        Form1.auxm1 = "<tr><td><B>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;Todas as variáveis >= 0 </B></td><tr></table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<hr  size=""7"" noshade width=""100%"" color = ""blue"" />"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        IZ = "N"
        Pa = 0

        aster = "***************"

        ' Model variables keep their own index as id; each <= or >= row then adds 7000 plus its
        ' row number for its slack or surplus column, in row order.
        For j = 1 To NR
            N7(j) = j
        Next
        ' N is a running count here and is overwritten after the loop. >= rows count in N4 and,
        ' through la1, also in N2; = rows count only in N2; <= rows count in N3.
        For II = 1 To M
            If IT(II) <> 0 Then
                N = N + 1
                N7(NR + N) = 7000 + II
                If IT(II) <= 0 Then
                    N4 = N4 + 1
                    GoTo la1
                End If
                N3 = N3 + 1
                GoTo la2
            End If
la1:
            N2 = N2 + 1
la2:
        Next II

        ' Example: two variables with a <=, a >= and an = row give N3 = 1, N4 = 1, N2 = 2 and N =
        ' 6: columns 1 and 2 are the variables, 3 the slack of row 1, 4 the surplus of row 2, 5
        ' and 6 the artificials of rows 2 and 3 with ids 9002 and 9003.
        N = NR + N3 + N4 + N2

        NG = N

        UC = N / 6 + 0.9
        UC = Fix(UC)

        ' j walks the slack and surplus columns and JJ the artificial ones, which come after them,
        ' so the last N2 columns are artificial. Each row starts with its slack or its artificial
        ' as basic, recorded in N6 and IIS; a surplus column never starts basic.
        j = NR + 1
        JJ = NR + N3 + N4 + 1
        LU = j
        LS = JJ
        For i = 1 To M
            If IT(i) >= 0 Then
                If IT(i) = 0 Then GoTo la4
                ANUM(i, j) = 1
                N6(i) = N7(j)
                IIS(i) = j
                j = j + 1
                Continue For
            End If
            ANUM(i, j) = -1
            j = j + 1
la4:
            ANUM(i, JJ) = 1
            N7(JJ) = 9000 + i
            IP = 1
            N6(i) = N7(JJ)
            IIS(i) = JJ
            JJ = JJ + 1

        Next i

        For i = 1 To M
            For k = LU To N
                ADEN(i, k) = 1
            Next

        Next i

        For j = 1 To N
            If N7(j) - 9000 <= 0 Then
                CJNUM(j) = 0
                CJDEN(j) = 1
            Else
                If K4 <= 0 Then
                    CJNUM(j) = -1
                    CJDEN(j) = 1
                Else
                    CJNUM(j) = 1
                    CJDEN(j) = 1
                End If
            End If
        Next j
la1a:
        ' Phase II, or a model without artificial columns, takes the real objective coefficients;
        ' entries past NR are 0 over 1.
        If IP <= 0 Then


            For j = 1 To N
                CJNUM(j) = C2NUM(j)
                CJDEN(j) = c2den(j)

            Next j
        End If

        ' Each row's basic cost is found by matching its N6 id against the column ids.
        For i = 1 To M

            For j = 1 To N
                If N6(i) - N7(j) = 0 Then
                    CINUM(i) = CJNUM(j)
                    CIDEN(i) = CJDEN(j)

                End If
            Next j
        Next i

        IR = 0

la7a:   ' Inicio do laço das interações repetitivas

        ' Z for each column is the sum over rows of basic cost times entry, added as fractions
        ' (a/b + c/d = (ad + bc)/bd) and reduced after each step; C-Z follows the same way.
        ' Example: basic costs 3 and 2 with entries 1/2 and 1 give Z = 3/2 + 2 = 7/2.
        For j = 1 To N
            ZNUM(j) = 0
            ZDEN(j) = 1
            For i = 1 To M
                WNUM = (CINUM(i) * ANUM(i, j))
                WDEN = (CIDEN(i) * ADEN(i, j))
                ' A zero denominator is replaced by 1 so that Reduz never divides by zero.
                If WDEN = 0 Then WDEN = 1
                WNUM = ZNUM(j) * WDEN + ZDEN(j) * WNUM
                WDEN = ZDEN(j) * WDEN

                s = WNUM
                t = WDEN
                Reduz()
                ZNUM(j) = s
                ZDEN(j) = t

            Next i
            WNUM = (CJNUM(j) * ZDEN(j)) - (CJDEN(j) * ZNUM(j))
            WDEN = CJDEN(j) * ZDEN(j)
            s = WNUM
            t = WDEN
            Reduz()
            ZCNUM(j) = s
            ZCDEN(j) = t

        Next j
        ' The objective value, Z or W in phase I, is the sum of basic costs times right-hand
        ' sides, added the same way.
        OBNUM = 0
        OBDEN = 1
        For i = 1 To TotalRest
            WNUM = (CINUM(i) * BNUM(i))
            WDEN = (CIDEN(i) * BDEN(i))

            WNUM = OBNUM * WDEN + OBDEN * WNUM
            WDEN = OBDEN * WDEN
            s = WNUM
            t = WDEN
            Reduz()
            OBNUM = s
            OBDEN = t
        Next

        TF = "&nbsp;&nbsp;DA FASE I"
        If IP = 0 Then TF = "&nbsp;&nbsp;DA FASE II"

        Form1.auxm1 = "<Table>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<tr><td><B> &nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;------- ITERAÇÃO&nbsp;&nbsp;" + Str(IR) + TF + "</B></td></tr>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' IR is printed before it is raised, so the starting tableau is iteration 0.
        NQ = NQ + 1
        IR = IR + 1
        R22300()


        If K7 >= 0 Then
            If K7 <= 0 Then

                ' Entering column: the largest C-Z for MAX or the smallest for MIN over columns 1
                ' to KG; the strict comparison keeps the lowest column on ties.
                ZMNUM = ZCNUM(1)
                ZMDEN = ZCDEN(1)
                JM = 1

                ' KG limits the candidates: NG loses the artificial columns when phase II starts
                ' without ICHAR, and with ICHAR = 1 they are cut here in every phase.
                KG = NG

                If ICHAR = 1 Then
                    KG = NG - N2
                End If

                For j = 2 To KG
                    If K4 = 0 Then
                        If ZCNUM(j) / ZCDEN(j) - ZMNUM / ZMDEN > 0 Then
                            ZMNUM = ZCNUM(j)
                            ZMDEN = ZCDEN(j)
                            JM = j
                        End If
                    Else
                        If ZCNUM(j) / ZCDEN(j) - ZMNUM / ZMDEN < 0 Then
                            ZMNUM = ZCNUM(j)
                            ZMDEN = ZCDEN(j)
                            JM = j
                        End If
                    End If
                Next j
                ' A positive best C-Z for MAX, or a negative one for MIN, can still improve the
                ' objective, so the ratio test runs; otherwise the current phase is optimal.
                If K4 = 0 Then
                    If ZMNUM / ZMDEN > 0 Then GoTo la5
                Else
                    If ZMNUM / ZMDEN < 0 Then GoTo la5
                End If

                ' End of phase I. When W is 0, an artificial still basic at zero is pivoted out
                ' through a model, slack or surplus column with a negative entry in its row, and
                ' one whose row is zero in all those columns (a redundant constraint) stays basic
                ' at zero. Phase II starts when none is left to pivot out. Any other outcome leaves
                ' IA = 1 and leads to the message that there is no feasible solution.
                If IP <> 0 Then
                    If OBNUM / OBDEN <= 0.0001 And OBNUM / OBDEN >= -0.0001 Then
                        For i = 1 To M
                            If N6(i) - 9000 > 0 Then
                                For j = 1 To N - N2
                                    If ANUM(i, j) <> 0 Then GoTo la11
                                Next
                            End If
                        Next
                        GoTo la9
la11:
                        ' IM is the row of the artificial still basic at zero. Among its negative
                        ' entries the column with the smallest C-Z over entry is chosen, with C-Z
                        ' negated for MIN. Example for MAX: -2 over -1 gives 2 and -3 over -2
                        ' gives 1.5, so the second column enters. As that row's right-hand side is
                        ' 0, the pivot leaves all right-hand sides unchanged.
                        IM = i
                        JM = 0
                        XM = 1.0E+35

                        For j = 1 To N - N2
                            If ANUM(IM, j) / ADEN(IM, j) >= 0 Then GoTo la12
                            If K4 = 0 Then
                                XXNUM = ZCNUM(j) * ADEN(IM, j)
                                XXDEN = ZCDEN(j) * ANUM(IM, j)

                                WNUM = XXNUM
                                WDEN = XXDEN
                                s = WNUM
                                t = WDEN
                                Reduz()
                                XXNUM = s
                                XXDEN = t
                            Else
                                XXNUM = -1 * ZCNUM(j) * ADEN(IM, j)
                                XXDEN = ZCDEN(j) * ANUM(IM, j)
                                WNUM = XXNUM
                                WDEN = XXDEN
                                s = WNUM
                                t = WDEN
                                Reduz()
                                XXNUM = s
                                XXDEN = t
                            End If
                            If XXNUM / XXDEN - XM >= 0 Then GoTo la12
                            XM = XXNUM / XXDEN
                            JM = j
la12:
                        Next j
                        If JM > 0 Then GoTo la6
                    End If
                    IA = 1
                End If


            End If
la9:
            ' Phase II starts only when W is exactly 0 and no artificial was left stuck: costs are
            ' reloaded at la1a and C-Z recomputed. Without ICHAR, NG drops the artificial columns
            ' from then on.
            If IP <> 0 Then
                If OBNUM / OBDEN = 0 Then
                    If IA = 0 Then
                        IP = 0
                        K7 = 0
                        If ICHAR = 1 Then GoTo la1a
                        NG = NG - N2
                        GoTo la1a
                    End If
                End If
                Form1.auxm1 = "</Table><P><B>SEM SOLUÇÃO PRATICÁVEL</B></P>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1

                Form1.auxm1 = "<P>&nbsp;</P>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                ichaveret = -9
                Exit Sub
            End If

            ' When iterations are hidden (K1 = 1), the final tableau is still printed once. K1 is
            ' cleared and u1 is set to S before the call.
            If K1 > 0 Then
                K1 = 0
                u1 = "S"
                R22300()
            End If
            Form1.auxm1 = "</Table><P><B>ESTA SOLUÇÃO É ÓTIMA</B></P>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1

            Form1.auxm1 = "<P>&nbsp;</P>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            ' Every basic column has zero C-Z, so M zeros are expected among the non-artificial
            ' columns, each artificial left basic at zero counting as one. Any other count is
            ' reported as more than one optimal solution.
            IB = 0
            If ICHAR = 1 Then
                NGA = NG - ITOAR
            Else
                NGA = NG
            End If
            For IL = 1 To NGA
                If ZCNUM(IL) / ZCDEN(IL) = 0 Then

                    IB = IB + 1
                End If
            Next
            For IL = 1 To M
                If N6(IL) > 9000 Then IB = IB + 1
            Next
            If IB <> M Then

                Form1.auxm1 = "<P><B>MODELO TEM MAIS SOLUÇÕES ÓTIMAS</B></P>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                Form1.auxm1 = "<P>&nbsp;</P>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            End If

            ichaveret = 1

            Exit Sub
la5:

            ' Ratio test: each row with an entry above 0.000001 in column JM gives its right-hand
            ' side over that entry, and the smallest, the first on ties, picks the leaving row.
            ' Example: right-hand sides 4 and 6 with entries 1 and 3 give ratios 4 and 2, so row 2
            ' leaves.
            XM = 1.0E+35
            IM = 0

            For i = 1 To TotalRest
                If ANUM(i, JM) / ADEN(i, JM) - 0.000001 > 0 Then
                    XXNUM = BNUM(i) * ADEN(i, JM)
                    XXDEN = BDEN(i) * ANUM(i, JM)
                    WNUM = XXNUM
                    WDEN = XXDEN
                    s = WNUM
                    t = WDEN
                    Reduz()
                    XXNUM = s
                    XXDEN = t
                    If XXNUM / XXDEN - XM < 0 Then
                        XM = XXNUM / XXDEN
                        IM = i
                    End If
                End If
            Next
            ' With no positive entry in the entering column, it can grow without limit.
            If IM > 0 Then GoTo la6

        End If

la8:

        Form1.auxm1 = "</Table><P><B>SOLUÇÃO ILIMITADA</B></P>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        Form1.auxm1 = "<P>&nbsp;</P>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        ichaveret = -9
        Exit Sub
la6:
        ' Pivot on (IM, JM). XXNUM and XXDEN keep the pivot entry because the row loop overwrites
        ' it; dividing by it multiplies each denominator by the pivot numerator and each numerator
        ' by the pivot denominator. Example: pivot 3/2 and right-hand side 6/1 give 12/3, reduced
        ' to 4/1.
        XXNUM = ANUM(IM, JM)

        XXDEN = ADEN(IM, JM)
        BNUM(IM) = BNUM(IM) * XXDEN
        BDEN(IM) = BDEN(IM) * XXNUM
        If BDEN(IM) = 0 Then
            BDEN(IM) = 1

        End If
        WNUM = BNUM(IM)
        WDEN = BDEN(IM)
        s = WNUM
        t = WDEN
        Reduz()
        BNUM(IM) = s
        BDEN(IM) = t

        For j = 1 To N
            ANUM(IM, j) = ANUM(IM, j) * XXDEN
            ADEN(IM, j) = ADEN(IM, j) * XXNUM
            If ADEN(IM, j) = 0 Then
                ADEN(IM, j) = 1

            End If
            WNUM = ANUM(IM, j)
            WDEN = ADEN(IM, j)
            s = WNUM
            t = WDEN
            Reduz()
            ANUM(IM, j) = s
            ADEN(IM, j) = t
        Next

        ' Every other row subtracts its own column-JM entry times the new pivot row, from its
        ' right-hand side and from each entry. That entry is saved first because the j loop
        ' reaches column JM and zeroes it. All N columns are updated, artificial ones included,
        ' which the ranging through IIS relies on.
        For i = 1 To M
            If i - IM <> 0 Then
                XXNUM = ANUM(i, JM)
                XXDEN = ADEN(i, JM)
                WNUM = XXNUM * BNUM(IM)
                WDEN = XXDEN * BDEN(IM)
                BNUM(i) = BNUM(i) * WDEN - BDEN(i) * WNUM

                BDEN(i) = BDEN(i) * WDEN
                If BDEN(i) = 0 Then
                    BDEN(i) = 1

                End If
                WNUM = BNUM(i)
                WDEN = BDEN(i)
                s = WNUM
                t = WDEN
                Reduz()
                BNUM(i) = s
                BDEN(i) = t

                For j = 1 To N
                    WNUM = XXNUM * ANUM(IM, j)
                    WDEN = XXDEN * ADEN(IM, j)
                    ANUM(i, j) = ANUM(i, j) * WDEN - ADEN(i, j) * WNUM
                    ADEN(i, j) = ADEN(i, j) * WDEN
                    If ADEN(i, j) = 0 Then
                        ADEN(i, j) = 1

                    End If
                    WNUM = ANUM(i, j)
                    WDEN = ADEN(i, j)
                    s = WNUM
                    t = WDEN

                    Reduz()
                    ANUM(i, j) = s
                    ADEN(i, j) = t
                Next

            End If
        Next

        ' The entering column becomes basic in row IM and takes over its cost and id; IND1 keeps
        ' the leaving id for the report.
        CINUM(IM) = CJNUM(JM)
        CIDEN(IM) = CJDEN(JM)
        IND1 = N6(IM)
        N6(IM) = N7(JM)

        If K1 <> 1 Then
            ' Ids map back to names: below 7000 a model variable, 7000s F with the row, 9000s A
            ' with the row. Right drops the leading space Str gives a positive number, so row 3
            ' prints as F3.
            IND = N6(IM)
            If IND < 7000 Then
                FO = NV(IND)
            End If
            If IND > 7000 And IND < 9000 Then
                IND = IND - 7000
                FO = "F" + Right(Str(IND), Len(Str(IND)) - 1)
            End If
            If IND > 9000 Then
                IND = IND - 9000
                FO = "A" + Right(Str(IND), Len(Str(IND)) - 1)
            End If
            If IND1 < 7000 Then
                FS = NV(IND1)
            End If
            If IND1 > 7000 And IND1 < 9000 Then

                IND1 = IND1 - 7000
                FS = "F" + Right(Str(IND1), Len(Str(IND1)) - 1)
            End If
            If IND1 > 9000 Then
                IND1 = IND1 - 9000
                FS = "A" + Right(Str(IND1), Len(Str(IND1)) - 1)
            End If
            Form1.auxm1 = "<tr><td><B>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;VARIÁVEL&nbsp;&nbsp;ENTRANTE&nbsp;&nbsp;</td><td><B><FONT COLOR = ""#0000FF""> " + FO + "</FONT></td>"
            Form1.auxm1 = Form1.auxm1 + "<td><B>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;VARIÁVEL&nbsp;&nbsp;SAINTE&nbsp;&nbsp;</td><td><B><FONT COLOR = ""#FF0000""> " + FS + "</FONT></B></td></tr>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1

            Form1.auxm1 = "</TABLE>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1

        End If
        GoTo la7a

    End Sub
    ''' <summary>
    ''' Prints two ranging tables from the optimal tableau: for each model variable the interval of
    ''' its cost over which the basis stays optimal, and for each constraint the interval of its
    ''' right-hand side. Each finite bound is paired with the variable that would enter or leave the
    ''' basis there; 10^7 in either direction stands for no bound, and anything beyond 10^6 prints
    ''' as infinity.
    ''' </summary>
    Sub Sensibilidade()

        Form1.auxm1 = "<TABLE WIDTH=910 BORDER=0 BORDERCOLOR=""#000000"" CELLPADDING=5 CELLSPACING=0>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        Form1.auxm1 = "<COL WIDTH=100>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=140>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=140>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=190>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=190>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1


        Form1.auxm1 = "<TR><TD ALIGN=CENTER colspan=""6""><B>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;"
        Form1.auxm1 = Form1.auxm1 + "****************&nbsp;&nbsp;&nbsp;&nbsp;ANÁLISE&nbsp;&nbsp;&nbsp;&nbsp;DE&nbsp;&nbsp;&nbsp;&nbsp;SENSIBILIDADE&nbsp;&nbsp;&nbsp;*************</B></TD></TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TR><TD ALIGN=CENTER colspan=""6""><B>"
        Form1.auxm1 = Form1.auxm1 + "&nbsp;------&nbsp;&nbsp;ANÁLISE&nbsp;&nbsp;&nbsp;DAS&nbsp;&nbsp;&nbsp;VARIÁVEIS&nbsp;&nbsp;------"
        Form1.auxm1 = Form1.auxm1 + "</FONT></B></TD></TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        Form1.auxm1 = "<TR><TD ALIGN=CENTER WIDTH=100><B><u>VARIÁVEL</u></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER  FONT COLOR=""#000000""><B><u>COEF.ORIG.</u></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER FONT COLOR=""#000000""><B><u>LIMITE INF</u></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER FONT COLOR=""#000000""><B><u>NOVA BÁSICA</u></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER FONT COLOR=""#000000""><B><u>LIMITE SUP</u></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER FONT COLOR=""#000000""><B><u>NOVA BÁSICA</u></TD></TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        Form1.auxm1 = "<TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' Each model variable gives one row of the first table.
        For i = 1 To NR
            If N7(i) > 7000 Then GoTo la12z
            X = "X"
            Co = (N7(i))
            M8 = 0
            ' JU becomes the row where the variable is basic; if the loop ends without a match,
            ' the variable is nonbasic.
            For JU = 1 To TotalRest
                If N7(i) = N6(JU) Then GoTo la0
            Next
            ' Nonbasic: CJ minus (C-Z) equals Z, the cost at which the variable would start to
            ' pay. For MAX it is the upper limit with no lower one, for MIN the lower limit with
            ' no upper one. M9 = 1 names the variable itself as the new basic on the finite side.
            If K4 = 0 Then
                TKNUM = -1 * 10000000
                TKDEN = 1
                ULNUM = (CJNUM(i) * ZCDEN(i)) - (CJDEN(i) * ZCNUM(i))
                ULDEN = CJDEN(i) * ZCDEN(i)
            Else
                ULNUM = 1 * 10000000
                ULDEN = 1
                TKNUM = (CJNUM(i) * ZCDEN(i)) - (CJDEN(i) * ZCNUM(i))
                TKDEN = CJDEN(i) * ZCDEN(i)
            End If

            If ULDEN = 0 Then ULDEN = 1
            If TKDEN = 0 Then TKDEN = 1
            M9 = 1
            GoTo la24
la0:
            ' Basic: XI will hold the largest allowed decrease as a negative number and XA the
            ' smallest allowed increase, both starting at 10^7 in size.
            XINUM = -1 * 10000000
            XIDEN = 1
            XANUM = 10000000
            XADEN = 1
            ' Each other non-artificial column with a clear entry in row JU gives C-Z over that
            ' entry. For MAX, positive entries bound the decrease (largest kept, column JL) and
            ' negative ones the increase (smallest kept, column JH); MIN swaps the roles, and
            ' entries within 0.0001 of zero are skipped. Example for MAX: -4 over 2 gives -2 and
            ' -1 over -1 gives 1, so a cost of 3 ranges from 1 to 4.
            For j = 1 To N
                If (N7(i) - N7(j)) <> 0 Then
                    If N7(j) - 9000 <= 0 Then
                        If (ANUM(JU, j) / ADEN(JU, j) - 0.0001) < 0 Then GoTo la8a
                        If K4 <> 0 Then GoTo la9a
la7a:
                        TLNUM = ZCNUM(j) * ADEN(JU, j)
                        TLDEN = ZCDEN(j) * ANUM(JU, j)
                        If TLDEN = 0 Then TLDEN = 1
                        If XINUM / XIDEN >= TLNUM / TLDEN Then GoTo la13a
                        XINUM = TLNUM
                        XIDEN = TLDEN
                        JL = j
                        GoTo la13a
la8a:
                        If (ANUM(JU, j) / ADEN(JU, j) + 0.0001) >= 0 Then GoTo la13a
                        If K4 <> 0 Then GoTo la7a
la9a:
                        HINUM = ZCNUM(j) * ADEN(JU, j)
                        HIDEN = ZCDEN(j) * ANUM(JU, j)
                        If HIDEN = 0 Then HIDEN = 1
                        If HINUM / HIDEN >= XANUM / XADEN Then GoTo la13a
                        XANUM = HINUM
                        XADEN = HIDEN
                        JH = j
la13a:
                    End If
                End If
            Next j
            ' The limits are the original cost plus XI and plus XA, then reduced.
            TKNUM = (CJNUM(i) * XIDEN) + (CJDEN(i) * XINUM)
            TKDEN = CJDEN(i) * XIDEN
            ULNUM = (CJNUM(i) * XADEN) + (CJDEN(i) * XANUM)
            ULDEN = CJDEN(i) * XADEN
            If TKDEN = 0 Then TKDEN = 1
            If ULDEN = 0 Then ULDEN = 1

            WNUM = TKNUM
            WDEN = TKDEN
            s = WNUM
            t = WDEN
            Reduz()
            TKNUM = s
            TKDEN = t

            WNUM = ULNUM
            WDEN = ULDEN
            s = WNUM
            t = WDEN
            Reduz()
            ULNUM = s
            ULDEN = t

la24:
            Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=100><P><FONT COLOR=""#000000""><B>"
            Form1.auxm1 = Form1.auxm1 + NV(i) + "</P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1

            ' Original coefficient: a whole number prints as is; a fraction prints as a decimal
            ' with three places and a decimal comma.
            NUM = Str(CJNUM(i))
            DEN = Str(CJDEN(i))
            DEN = Right(DEN, Len(DEN) - 1)

            ' Str puts a sign or a space first, so DEN drops that character before Val.
            If CJDEN(i) = 0 Or Val(DEN) = 1 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                NUM = NUM.Replace(".", ",")
                Form1.auxm1 = Form1.auxm1 + NUM + "</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Else
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                valor = NUM / DEN
                valor = Math.Round(valor, 3)
                EX = Val(valor)
                EX = EX.Replace(".", ",")
                Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1

            End If

            ' Below -10^6 the lower limit shows as minus infinity and M8 marks it. Otherwise whole
            ' numbers print directly and fractions as n/d, or as a rounded decimal when either
            ' part exceeds 999.
            If TKNUM / TKDEN < -1000000 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                Form1.auxm1 = Form1.auxm1 + "-&infin;</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                M8 = 1
            ElseIf TKNUM = 0 Or TKDEN = 1 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                TKNUM = Math.Round(TKNUM, 3)
                EX = Val(TKNUM)
                EX = EX.Replace(".", ",")
                Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Else
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                If Math.Abs(TKNUM) > 999 Or Math.Abs(TKDEN) > 999 Then
                    valor = TKNUM / TKDEN
                    valor = Math.Round(valor, 3)
                    EX = Val(valor)
                    EX = EX.Replace(".", ",")
                    Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                Else
                    EX = Val(TKNUM)
                    EX = EX.Replace(".", ",")
                    FO = Val(TKDEN)
                    FO = FO.Replace(".", ",")
                    Form1.auxm1 = Form1.auxm1 + EX + "/" + FO + "</P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1

                End If

            End If

            ' New basic for the lower limit: none when it is infinite (M8), the variable itself
            ' when nonbasic (M9, cleared on use), otherwise the column JL. When the lower limit
            ' was infinite, M9 stays set for the upper column, which is how a nonbasic MAX
            ' variable gets its name beside its upper limit.
            If M8 = 1 Then
                M8 = 0
            ElseIf M9 = 1 Then
                M9 = 0
                Co = i
                X = NV(i)
            Else
                Co = (N7(JL))
                If Co < 7000 Then X = NV(Co)
                If N7(JL) > 9000 Then
                    X = "A"
                    Co = N7(JL) - 9000
                    R40000()
                ElseIf N7(JL) > 7000 Then
                    X = "F"
                    Co = N7(JL) - 7000
                    R40000()
                End If
            End If

            ' The placeholder X prints as a blank cell.
            If X = "X" Then X = "&nbsp;"
            Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=190><P><FONT COLOR=""#000000""><B>"
            Form1.auxm1 = Form1.auxm1 + X + "</P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            ' Beyond 10^6 the upper limit shows as infinity; X goes back to the placeholder so
            ' that the next cell is blank.
            If ULNUM / ULDEN > 1000000 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B>"
                Form1.auxm1 = Form1.auxm1 + "&infin;</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                M8 = 1
                X = "X"
            Else


                If ULNUM = 0 Or ULDEN = 1 Then
                    Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B>"
                    valor = Math.Round(ULNUM, 3)
                    EX = Val(valor)
                    EX = EX.Replace(".", ",")
                    Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1

                Else


                    Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B>"
                    If Math.Abs(ULNUM) > 999 Or Math.Abs(ULDEN) > 999 Then
                        valor = ULNUM / ULDEN
                        valor = Math.Round(valor, 3)
                        EX = Val(valor)
                        EX = EX.Replace(".", ",")
                        Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1

                    Else
                        EX = Val(ULNUM)
                        EX = EX.Replace(".", ",")
                        FO = Val(ULDEN)
                        FO = FO.Replace(".", ",")
                        Form1.auxm1 = Form1.auxm1 + EX + "/" + FO + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1

                    End If


                End If
            End If
            If M8 = 1 Then
                M8 = 0
            ElseIf M9 = 1 Then
                M9 = 0
                Co = i
                X = NV(i)
            Else
                Co = N7(JH)
                If Co < 7000 Then X = NV(Co)
                If N7(JH) > 9000 Then
                    X = "A"
                    Co = N7(JH) - 9000
                    R40000()
                ElseIf N7(JH) > 7000 Then
                    X = "F"
                    Co = N7(JH) - 7000
                    R40000()
                End If
            End If
            M8 = 0
            If X = "X" Then X = "&nbsp;"
            Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=190><P><FONT COLOR=""#000000""><B>"
            Form1.auxm1 = Form1.auxm1 + X + "</P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</TR>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
la12z:
        Next i
        Form1.auxm1 = "</TABLE>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<P>&nbsp;</P>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TABLE WIDTH=930 BORDER=0 BORDERCOLOR=""#000000"" CELLPADDING=5 CELLSPACING=0>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        'W=110         170          140          180            150          180
        Form1.auxm1 = "<COL WIDTH=110>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=170>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=140>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=180>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=180>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1


        Form1.auxm1 = "<TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=930 COLSPAN=6><P><FONT COLOR=""#000000""><B>"
        Form1.auxm1 = Form1.auxm1 + "&nbsp;------&nbsp;ANÁLISE&nbsp;DAS&nbsp;CONSTANTES&nbsp;DO&nbsp;LADO&nbsp;DIREITO&nbsp;------"
        Form1.auxm1 = Form1.auxm1 + "</FONT></P></TD></TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=110><P><FONT COLOR=""#000000""><B><u>RESTRIÇÃO</u></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=170><P><FONT COLOR=""#000000""><B><u>VALOR ORIG</u></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B><u>LIMITE INF</u></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=180><P><FONT COLOR=""#000000""><B><u>SAI DA BASE</u></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B><u>LIMITE SUP</u></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=180><P><FONT COLOR=""#000000""><B><u>SAI DA BASE</u></P></TD></TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' Right-hand-side ranging: for row i, column IIS(i) is read down all rows. A positive
        ' entry limits the decrease through -B over the entry (largest kept, row JL), a negative
        ' one the increase (smallest kept, row JH). Example: original value 10, entry 2 with B = 6
        ' gives -3 and entry -1 with B = 4 gives 4, so the range is 7 to 14.
        For i = 1 To TotalRest
            M8 = 0
            XINUM = -1 * 10000000
            XIDEN = 1
            XANUM = 10000000
            XADEN = 1
            j = IIS(i)
            For II = 1 To TotalRest
                If (ANUM(II, j) / ADEN(II, j) - 0.0001) > 0 Then
                    TLNUM = -1 * BNUM(II) * ADEN(II, j)
                    TLDEN = (BDEN(II) * ANUM(II, j))
                    If TLDEN = 0 Then TLDEN = 1
                    If TLNUM / TLDEN > XINUM / XIDEN Then

                        XINUM = TLNUM
                        XIDEN = TLDEN
                        JL = II

                    End If
                Else
                    If (ANUM(II, j) / ADEN(II, j) + 0.0001) < 0 Then
                        HINUM = -1 * BNUM(II) * ADEN(II, j)
                        HIDEN = (BDEN(II) * ANUM(II, j))
                        If HIDEN = 0 Then HIDEN = 1
                        If HINUM / HIDEN < XANUM / XADEN Then
                            XANUM = HINUM
                            XADEN = HIDEN
                            JH = II

                        End If

                    End If
                End If

            Next
            TKNUM = (S1NUM(i) * XIDEN) + (S1DEN(i) * XINUM)
            TKDEN = S1DEN(i) * XIDEN
            If TKDEN = 0 Then TKDEN = 1
            ULNUM = (S1NUM(i) * XADEN) + (S1DEN(i) * XANUM)
            ULDEN = S1DEN(i) * XADEN
            If ULDEN = 0 Then ULDEN = 1
            ' The basic variable of the limiting row is the one that would leave the basis at that
            ' bound; model names come from here, slack and artificial names are built further
            ' down.
            Co = N6(JL)
            If Co < 7000 Then
                X = NV(Co)

            End If
            Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=110><P><FONT COLOR=""#000000""><B>"
            Form1.auxm1 = Form1.auxm1 + Str(i) + "</P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            NUM = Str(S1NUM(i))
            DEN = Str(S1DEN(i))
            DEN = Right(DEN, Len(DEN) - 1)

            If S1NUM(i) = 0 Or Val(DEN) = 1 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=170><P><FONT COLOR=""#000000""><B>"
                valor = Val(NUM)
                valor = Math.Round(valor, 3)

                EX = Val(valor)
                EX = EX.Replace(".", ",")
                Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Else


                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=170><P><FONT COLOR=""#000000""><B>"
                valor = NUM / DEN
                valor = Math.Round(valor, 3)
                EX = Val(valor)
                EX = EX.Replace(".", ",")
                Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            End If


            ' An infinite lower limit leaves the leaving-variable cell blank; finite ones are
            ' reduced and printed like the cost limits.
            If TKNUM / TKDEN < -1000000 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                Form1.auxm1 = Form1.auxm1 + "-&infin;</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                X = "X"
                M8 = 0
            Else
                WNUM = TKNUM
                WDEN = TKDEN
                s = WNUM
                t = WDEN
                Reduz()
                TKNUM = s
                TKDEN = t
                If TKNUM = 0 Or TKDEN = 1 Then
                    Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                    EX = Val(TKNUM)
                    EX = EX.Replace(".", ",")
                    Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                Else

                    Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=140><P><FONT COLOR=""#000000""><B>"
                    If Math.Abs(TKNUM) > 999 Or Math.Round(TKDEN) > 999 Then
                        valor = TKNUM / TKDEN
                        valor = Math.Round(valor, 3)
                        EX = Val(valor)
                        EX = EX.Replace(".", ",")
                        Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1
                    Else

                        EX = Val(TKNUM)
                        EX = EX.Replace(".", ",")
                        FO = Val(TKDEN)
                        FO = FO.Replace(".", ",")
                        Form1.auxm1 = Form1.auxm1 + EX + "/" + FO + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1

                    End If
                End If

                If M8 = 1 Then
                    M8 = 0
                Else


                    If N6(JL) > 9000 Then
                        X = "A"
                        Co = (N6(JL)) - 9000
                        R40000()
                    ElseIf N6(JL) > 7000 Then
                        X = "F"
                        Co = (N6(JL)) - 7000
                        R40000()
                    End If
                End If
            End If
            If X = "X" Then X = "&nbsp;"
            Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=180><P><FONT COLOR=""#000000""><B>"
            Form1.auxm1 = Form1.auxm1 + X + "</P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            ' The placeholder is reset before the upper limit's leaving variable is looked up.
            X = "X"

            Co = N6(JH)
            If Co < 7000 Then
                X = NV(Co)

            End If
            If ULNUM / ULDEN > 1000000 Then
                Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B>"
                Form1.auxm1 = Form1.auxm1 + "&infin;</P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                X = "X"
                M8 = 0
            Else
                WNUM = ULNUM
                WDEN = ULDEN
                s = WNUM
                t = WDEN
                Reduz()
                ULNUM = s
                ULDEN = t
                If ULNUM = 0 Or ULDEN = 1 Then
                    Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B>"
                    EX = Val(ULNUM)
                    EX = EX.Replace(".", ",")
                    Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                Else
                    Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=150><P><FONT COLOR=""#000000""><B>"
                    If Math.Abs(ULNUM) > 999 Or Math.Abs(ULDEN) > 999 Then
                        valor = ULNUM / ULDEN
                        valor = Math.Round(valor, 3)
                        EX = valor
                        EX = EX.Replace(".", ",")

                        Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1
                    Else
                        EX = Val(ULNUM)
                        EX = EX.Replace(".", ",")
                        FO = Val(ULDEN)
                        FO = FO.Replace(".", ",")
                        Form1.auxm1 = Form1.auxm1 + EX + "/" + FO + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1
                    End If
                End If

                If M8 = 1 Then
                    M8 = 0
                Else


                    If N6(JH) > 9000 Then
                        X = "A"
                        Co = (N6(JH)) - 9000
                        R40000()
                    ElseIf N6(JH) > 7000 Then
                        X = "F"
                        Co = N6(JH) - 7000
                        R40000()
                    End If
                End If
            End If
            If X = "X" Then X = "&nbsp;"
            Form1.auxm1 = "<TD ALIGN=CENTER WIDTH=180><P><FONT COLOR=""#000000""><B>"
            Form1.auxm1 = Form1.auxm1 + X + "</P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "</TR>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1

        Next i

        Form1.auxm1 = "</TABLE>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<P>&nbsp;</P>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        ichaveret = -9


        Exit Sub
    End Sub
    ''' <summary>
    ''' Replaces s/t by the simplest fraction within 0.00001 of it and writes the result back into s
    ''' and t, with t at least 1 and the sign in s. t must not be 0, as the Decimal division would
    ''' throw; places such as the pivot step set a zero denominator to 1 beforehand. Values this
    ''' close to a simpler fraction snap to it: 0.333334 becomes 1/3.
    ''' </summary>
    Sub Reduz()


        Dim auxa As Decimal
        Dim auxb As Decimal
        Dim auxc As Long
        Dim auxa1, auxa2, auxa3, auxa4 As Integer
        Dim auxa5, auxb5 As Decimal

        auxb = 0.00001D


        auxa = s / t

        ' auxc is the floor and auxa the fractional part in [0, 1), so negatives work too: -1/3
        ' splits into -1 and 2/3.
        auxc = Int(Math.Floor(auxa))
        auxa = auxa - auxc


        ' A fractional part within 0.00001 of 0 or of 1 gives a whole number.
        If auxa < auxb Then
            s = auxc
            t = 1
            GoTo la1
        End If
        If auxa >= (1 - auxb) Then
            s = auxc + 1
            t = 1
            GoTo la1
        End If


        ' Mediant search between 0/1 and 1/1: the mediant of the two bounds replaces the upper
        ' bound when it lies above the target plus the tolerance, the lower bound when below it,
        ' and ends the search when within it. For 6/4 the fractional part 0.5 stops at the first
        ' mediant, 1/2.
        auxa1 = 0
        auxa2 = 1
        auxa3 = 1
        auxa4 = 1


        While True

            auxa5 = auxa1 + auxa3
            auxb5 = auxa2 + auxa4


            If auxb5 * (auxa + auxb) < auxa5 Then
                auxa3 = auxa5
                auxa4 = auxb5
            ElseIf auxa5 < (auxa - auxb) * auxb5 Then
                auxa1 = auxa5
                auxa2 = auxb5
            Else
                Exit While
            End If
        End While
        ' The whole part is added back over the found denominator: for 6/4, 1 x 2 + 1 = 3 over 2;
        ' for -1/3, -1 x 3 + 2 = -1 over 3.
        s = auxc * auxb5 + auxa5
        t = auxb5
la1:

    End Sub
    ''' <summary>
    ''' Appends Co to the label in X without the leading space Str adds, so X = F and Co = 2 give
    ''' F2.
    ''' </summary>
    Sub R40000()

        EX = Str(Co)
        EX = Right(EX, Len(EX) - 1)
        X = X + EX

    End Sub
    ''' <summary>
    ''' Appends one iteration's report: the basic solution unless K1 hides it, the value of Z, or of
    ''' W in phase I, and, when u1 = S and K1 = 0, the tableau with its Z-C row and one row per
    ''' constraint.
    ''' </summary>
    Sub R22300()


        If K1 <= 0 Then
            Form1.auxm1 = "<P><B>*******&nbsp;&nbsp;&nbsp;&nbsp;SOLUÇÃO  BÁSICA&nbsp;&nbsp;&nbsp;&nbsp;*******</B></P>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            ' NW columns are shown: NG, which loses the artificial columns in phase II without
            ' ICHAR, or all N with ICHAR = 1.
            NW = NG
            If ICHAR = 1 Then
                NW = N
            End If
            For lin As Integer = 1 To M
                If N6(lin) = 0 Then GoTo la15
                Co = N6(lin)

                If N6(lin) < 7000 Then X = NV(Co)
                If N6(lin) >= 9000 Then
                    X = "A"
                    Co = N6(lin) - 9000
                    R40000()
                ElseIf N6(lin) >= 7000 Then
                    X = "F"
                    Co = N6(lin) - 7000
                    R40000()
                End If
                Form1.auxm1 = "<P><B>&nbsp;&nbsp;&nbsp;&nbsp;" + X + "&nbsp;=&nbsp;"
                NUM = Str(BNUM(lin))
                DEN = Str(BDEN(lin))
                DEN = Right(DEN, Len(DEN) - 1)
                SF = 0

                ' Values print as whole numbers when the denominator is 1, as n/d = decimal when
                ' both parts are at most 999, and as a decimal alone otherwise; decimals get three
                ' places and a comma.
                If BNUM(lin) = 0 Or Val(DEN) = 1 Then
                    SF = 1
                    valor = Val(NUM)
                    NUM = Val(valor)
                    NUM = NUM.Replace(".", ",")
                    Form1.auxm1 = Form1.auxm1 + NUM + "</B></P>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                Else
                    valor = NUM
                    Gvalor = DEN
                    If Math.Abs(valor) > 999 Or Math.Abs(Gvalor) > 999 Then
                        valor = valor / Gvalor
                        valor = Math.Round(valor, 3)
                        EX = Val(valor)
                        EX = EX.Replace(".", ",")

                        Form1.auxm1 = Form1.auxm1 + EX + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1

                    Else
                        valor = (valor / Gvalor)
                        valor = Math.Round(valor, 3)
                        EX = Val(valor)
                        EX = EX.Replace(".", ",")
                        Form1.auxm1 = Form1.auxm1 + NUM + "/" + DEN + " = " + EX + "</P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1

                    End If
                End If
la15:
            Next
        End If
        TB = "#####&nbsp;&nbsp;Z&nbsp;=&nbsp;"
        If IP > 0 Then TB = "#####&nbsp;&nbsp;W&nbsp;=&nbsp;"
        Form1.auxm1 = "<P><B>&nbsp;&nbsp;&nbsp;&nbsp;" + TB
        NUM = Str(OBNUM)
        DEN = Str(OBDEN)
        DEN = Right(DEN, Len(DEN) - 1)
        SF = 0
        If OBNUM = 0 Or Val(DEN) = 1 Then
            SF = 1
            NUM = NUM.Replace(".", ",")
            Form1.auxm1 = Form1.auxm1 + NUM + "</B></P>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            GoTo la20
        End If
        valor = Val(NUM) / Val(DEN)
        valor = Math.Round(valor, 3)
        EX = Val(valor)
        EX = EX.Replace(".", ",")
        Form1.auxm1 = Form1.auxm1 + NUM + "/" + DEN + " = " + EX + "</P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

la20:
        If u1 = "N" Then GoTo la22
        If K1 = 1 Then GoTo la22

        Form1.auxm1 = "<TABLE WIDTH=930 BORDER=0 BORDERCOLOR=""#000000"" CELLPADDING=5 CELLSPACING=0>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=180>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<COL WIDTH=150>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        Form1.auxm1 = "<TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=180><P><FONT COLOR=""#000000""><B>VARIÁVEIS&nbsp;:</FONT></B></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1


        ' MT counts cells from 13 in steps of 12 and wraps past 61, so five cells fit on one HTML
        ' row (13 + 5 x 12 = 73) before a new row opens with a blank first cell. MZ and MX do the
        ' same for the Z-C and constraint rows.
        MT = 13
        For i = 1 To NR
            Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + NV(i) + "</FONT></B></P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            MT = MT + 12
            If MT > 61 Then
                MT = 13
                Form1.auxm1 = "</TR>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                If i < NR Then
                    Form1.auxm1 = "<TR>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                    Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>&nbsp;</FONT></B></P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1

                End If
            End If
        Next i

        ' Artificial column headings appear in phase I, and in phase II only with ICHAR = 1, in
        ' step with NW.
        NK = N2
        If IP = 0 And ICHAR = 0 Then
            NK = 0
        End If
        If MT > 61 Or MT = 13 Then
            MT = 13
            Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=180><P><FONT COLOR=""#000000""><B>&nbsp;</FONT></B></P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
        End If

        ' Headings for the added columns come from their ids: the 9000s as A with the row, the
        ' rest as F with the row.
        For i = NR + 1 To NR + NK + N3 + N4
            IND = N7(i)
            If IND > 9000 Then
                IND = IND - 9000
                FO = "A" + Right(Str(IND), Len(Str(IND)) - 1)
            Else
                IND = IND - 7000
                FO = "F" + Right(Str(IND), Len(Str(IND)) - 1)
            End If
            Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + FO + "</FONT></B></P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            MT = MT + 12
            If MT > 61 Then
                MT = 13
                Form1.auxm1 = "</TR>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                If i < NR + NK + N3 + N4 Then
                    Form1.auxm1 = "<TR>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                    Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>&nbsp;</FONT></B></P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                End If
            End If
        Next i

        Form1.auxm1 = "</TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1
        MZ = 13
        MX = 13

        Form1.auxm1 = "<TR>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=180><P><FONT COLOR=""#000000""><B>F.OBJETIVO:</FONT></B></P></TD>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        ' The objective row shows Z-C, the negated C-Z, with -0 printed as 0.
        For IL = 1 To NW
            NUM = Str(ZCNUM(IL) * -1)
            DEN = Str(ZCDEN(IL))
            DEN = Right(DEN, Len(DEN) - 1)
            SF = 0
            If ZCNUM(IL) = 0 Or Val(DEN) = 1 Then
                SF = 1
                If NUM = "-0" Then
                    NUM = "0"
                End If
                NUM = NUM.Replace(".", ",")
                Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + NUM + "</FONT></B></P></TD>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
            Else
                valor = NUM
                Gvalor = DEN
                If Math.Abs(valor) > 999 Or Math.Abs(Gvalor) > 999 Then
                    valor = valor / Gvalor
                    valor = Math.Round(valor, 3)
                    EX = Val(valor)
                    EX = EX.Replace(".", ",")

                    Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + EX + "</FONT></B></P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                Else

                    NUM = NUM.Replace(".", ",")
                    Gvalor = Val(DEN)
                    DEN = DEN.Replace(".", ",")
                    Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + NUM + "/" + DEN + "</FONT></B></P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1

                End If

            End If
            MZ = MZ + 12
            If MZ > 61 Then
                Form1.auxm1 = "</TR>"
                Form1.auxnet = Form1.auxnet + Form1.auxm1
                If IL < NW Then
                    Form1.auxm1 = "<TR>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                    Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>&nbsp;</FONT></B></P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                End If
                MZ = 13
            End If

        Next
        brancos = 1

        For IL = 1 To M
            Form1.auxm1 = "<TR>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1
            Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=180><P><FONT COLOR=""#000000""><B>RESTRIÇÃO&nbsp;" & Str(IL) & ":</FONT></B></P></TD>"
            Form1.auxnet = Form1.auxnet + Form1.auxm1

            MZ = 13
            MX = 13


            For JU = 1 To NW
                NUM = Str(ANUM(IL, JU))
                DEN = Str(ADEN(IL, JU))
                DEN = Right(DEN, Len(DEN) - 1)
                SF = 0

                ' Whole entries are formatted with the pt-BR culture, which uses a decimal comma;
                ' here fractions switch to a decimal only when a part exceeds 9999, not 999 as
                ' elsewhere.
                If ANUM(IL, JU) = 0 Or Val(DEN) = 1 Then
                    SF = 1
                    valor = Val(NUM)
                    NUM = valor.ToString("G7", System.Globalization.CultureInfo.CreateSpecificCulture("pt-BR"))
                    If NUM = "-0" Then
                        NUM = "0"
                    End If

                    Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + NUM + "</FONT></B></P></TD>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1

                Else
                    valor = NUM
                    Gvalor = DEN

                    If Math.Abs(valor) > 9999 Or Math.Abs(Gvalor) > 9999 Then
                        valor = valor / Gvalor
                        valor = Math.Round(valor, 3)
                        NUM = Val(valor)
                        NUM = NUM.Replace(".", ",")

                        Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + NUM + "</FONT></B></P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1
                    Else

                        NUM = NUM.Replace(".", ",")
                        DEN = DEN.Replace(".", ",")
                        Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>" + NUM + "/" + DEN + "</FONT></B></P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1

                    End If
                End If
                MX = MX + 12
                If MX > 61 Then
                    Form1.auxm1 = "</TR>"
                    Form1.auxnet = Form1.auxnet + Form1.auxm1
                    If JU < NW Then
                        Form1.auxm1 = "<TR>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1
                        Form1.auxm1 = "<TD ALIGN=LEFT WIDTH=150><P><FONT COLOR=""#000000""><B>&nbsp;</FONT></B></P></TD>"
                        Form1.auxnet = Form1.auxnet + Form1.auxm1
                    End If
                    MX = 13

                End If

            Next JU
            brancos = 1

        Next
        Form1.auxm1 = "</TABLE>"
        Form1.auxnet = Form1.auxnet + Form1.auxm1

        GoTo la22
la22:
        Exit Sub
    End Sub
    ''' <summary>
    ''' Shows the text in prompt in an application-modal box with a fixed title; each caller sets
    ''' Form1.Chaverro to 1 right after it and returns.
    ''' </summary>
    Sub AchouErro()
        Dim Msg As String
        Dim offer
        Dim response

        Msg = prompt
        offer = "PROGRAMAÇÃO  LINEAR - ERRO"

        response = MsgBox(Msg, MsgBoxStyle.ApplicationModal, offer)


        Exit Sub

    End Sub


End Module
