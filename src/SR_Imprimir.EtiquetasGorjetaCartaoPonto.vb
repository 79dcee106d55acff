' Builds label print jobs from the employee rows that SQLTexto_Frm400_TabCAD loads into xTabCAD.
' One routine writes a tip statement label per chosen employee, averaging that employee's movement
' values over up to twelve months. Its labels are fixed-width records of text, two fixed codes and
' a position, placed three across and seven down, with a page printed through FrmPRINTx whenever
' one fills. The other routine writes time-card labels as plain text lines, two per row, for the
' employees listed in mselREG. Both fill the shared buffer mLinhas through Nova_Linha, call
' Preenche_FrmPrint on FrmPRINTx, and push their name on LocalPro on entry and pop it on exit.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Math
Partial Module SR_Imprimir

    ''' <summary>
    ''' Writes one eleven-line label per chosen employee stating the average tip value. The buffer
    ''' is printed after every 21 labels and once more after the loop for whatever remains.
    ''' </summary>
    Public Sub Imprimir_Etiqueta_CTPS_Gorjeta()
        Dim Linha_Print As String = ""
        ' Horizontal is the running position of the next text line; it starts at 10 on each page
        ' and grows by 10 per line, so one label spans 110 units.
        Dim Horizontal As Short = 10
        Dim Ii As Short = 0
        Dim Coluna As Short = 0
        Dim HorizontalA As Short = 0
        ' VerticalA holds the current label's column offset as a number; it is reset to the
        ' lbl408b value at the start of every row and every page.
        Dim VerticalA As Short = 25
        Dim Aplicado As Short = 0
        ' HorizontalD rows by VerticalD columns give 7 × 3 = 21 labels per page, and Ii counts
        ' labels against that product.
        Dim HorizontalD As Short = 7
        Dim ColunaEtiqueta As Short = 0
        Dim VerticalD As Short = 3
        Dim Registro As Integer = 0
        Dim TP_Registro As String = ""
        Dim ROT As Short = 0
        Dim Posicao As Short = 0
        Dim Linha As Short = 0
        Dim LinhaMovimento As Integer = 0
        Dim IndicePontoMovimento As Short = 0

        ' ELLocal and LocalPro work as a stack of routine names: pushed here, and popped at the
        ' end without going below zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Etiqueta_CTPS_AvisoPrevio"

        Memo = 0
        Cabec0 = 999

        Coluna = VB.Val(Frm400x.lbl407b.Text)
        ' The base column offset comes from lbl408b, padded to five digits; the padded text, read
        ' back from CampoZero, becomes wwsNew(72), the column field of every record written.
        Aplicado = VB.Val(Frm400x.lbl408b.Text)
        ZeroAntes(Aplicado, 5)
        wwsNew(72) = CampoZero

        VerticalA = VB.Val(Frm400x.lbl408b.Text)
        ZeroAntes(VerticalA, 5)
        wwsNew(72) = CampoZero

        Call EvitaDUP_Aviso_em_Processamento(1, "PREPARANDO ARQUIVOS PARA EMISSÃO DA ETIQUETA")

        SQLTexto_Frm400_TabCAD()
        TP_Registro = Mid(Frm400x.lbl401b.Text, 1, 2)

        Call Leitura_TabFuncao(0)

        Acesso_TABTAB = 0
        TabTab = 3
        Call Leitura_TABTAB("", "acesso")

        Call Pbar1_Prepara(xTabCAD.Rows.Count)
        For Registro = 0 To xTabCAD.Rows.Count - 1

            Call Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(Registro)

            Acesso_TabCAD = xRow_CAD.Item("registro")

            ' With no selection list (ELselREG = 0), OK stays 1; otherwise it becomes 1 only when
            ' the registro appears in mselREG(1 .. ELselREG).
            OK = 1
            If ELselREG > 0 Then
                OK = 0
                For Posicao = 1 To ELselREG
                    If mselREG(Posicao) = xRow_CAD.Item("registro") Then
                        OK = 1
                        Exit For
                    End If
                Next Posicao
            End If
            ' And binds tighter than Or, so this reads (no list and situacao not "D" and vinculo
            ' below 80) or (a list exists and the registro is in it). A listed employee gets a
            ' label whatever the situacao or vinculo.
            If ELselREG = 0 And xRow_CAD.Item("situacao") <> "D" And xRow_CAD.Item("vinculo") < 80 Or OK = 1 And ELselREG > 0 Then
                nTabREG = 0
                '=======================================================================================================
                '-----------------------------------------------------------------------
                Linha = 1
                '-----------------------------------------------------------------------
                If Linha = 1 Then

                    ' The first line is the registro padded to six digits, a hyphen and the
                    ' right-trimmed name.
                    ZeroAntes(xRow_CAD.Item("registro"), 6)
                    wwsNew(100) = CampoZero & "-" & RTrim(xRow_CAD.Item("nome"))
                    HorizontalA = Horizontal
                    ' ROT keeps the position before each 10-unit step. The move to the next row at
                    ' the end of the label is computed from it; HorizontalA keeps the label's top.
                    ROT = Horizontal
                    ' Each line advances Horizontal by 10 before it is written, so a label begun
                    ' at 10 puts its lines at 20, 30 and so on up to 120.
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    ' A record is the text padded to column 200, a 10-character field "07", a
                    ' 20-character field "TXT 001", then the five-digit column offset and the
                    ' five-digit line position. The text must fit in 200 characters, as Space
                    ' rejects a negative count.
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    wwsNew(100) = "Através da Lei No. 13.419/17, passou a receber"

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    MMOVq(61, 0) = 0
                    MMOVq(69, 0) = 0

                    ' FolhaAtual_Menos_Mais leaves its result in ww1(1); the two calls produce
                    ' ww1(12) and ww1(11), which are passed as the range arguments of the movement
                    ' reads below.
                    FolhaAtual_Menos_Mais(0, -1)
                    ww1(12) = ww1(1)
                    FolhaAtual_Menos_Mais(-1, -1)
                    ww1(11) = ww1(1)
                    ' MMOVV(1, 0) accumulates the valor of every movement with code 1218 and then
                    ' code 1100 for this employee in that range; with no rows it stays 0.
                    MMOVV(1, 0) = 0

                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), ww1(11), ww1(12), 1218, "N", 0, "", -1, "")
                    If xTabMOV.Rows.Count > 0 Then
                        For Posicao = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(Posicao)
                            MMOVV(1, 0) = MMOVV(1, 0) + xRow_MOV.Item("valor")
                        Next Posicao
                    End If

                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), ww1(11), ww1(12), 1100, "N", 0, "", -1, "")
                    If xTabMOV.Rows.Count > 0 Then
                        For Posicao = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(Posicao)
                            MMOVV(1, 0) = MMOVV(1, 0) + xRow_MOV.Item("valor")
                        Next Posicao
                    End If


                    ' Mes is the divisor of the average. It is 12 by default, or the months from
                    ' admission to FolhaUSU_DataI when the admission's first six digits come after
                    ' ww1(11).
                    Mes = 12
                    If VB.Val(Mid(xRow_CAD.Item("dataadmissao"), 1, 6)) > ww1(11) Then

                        w2s = Mid(FolhaUSU_DataI, 1, 6)
                        w1s = Mid(xRow_CAD.Item("dataadmissao"), 1, 6)

                        ' Same year gives the month difference: admitted in month 3 with payroll
                        ' in month 9 gives 6. Across a year end, admitted in month 10 with payroll
                        ' in month 2 gives 12 - 10 + 2 = 4.
                        If Mid(w2s, 1, 4) = Mid(w1s, 1, 4) Then
                            Mes = CShort(VB.Val(Mid(w2s, 5, 2)) - VB.Val(Mid(w1s, 5, 2)))
                        Else
                            Mes = CShort(12 - VB.Val(Mid(w1s, 5, 2)) + VB.Val(Mid(w2s, 5, 2)))
                        End If

                    End If
                    ' A payroll starting in the admission month gives 0, and raising it to 1 keeps
                    ' the division below from being by zero.
                    If Mes < 1 Then Mes = 1

                    ' Int rounds the average down to whole units before PONTUA formats it with 2
                    ' places into wwsNew(1). For example, 1000 over 3 months is 333.33, which
                    ' becomes 333 with the cents dropped.
                    PONTUA(Int(MMOVV(1, 0) / Mes), 2)

                    wwsNew(100) = "a Título de gorjeta o Valor R$ " & wwsNew(1)

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    ' Str puts a leading space before a positive number, so the text carries two
                    ' spaces after "de".
                    wwsNew(100) = "Média de " & Str(Mes) & " meses."

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    ' Blank lines are still written as records, so the line positions keep
                    ' advancing by 10 and the label keeps its height.
                    wwsNew(100) = ""

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    wwsNew(100) = "Recife " & Hoje_com_Barras

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    wwsNew(100) = ""

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    wwsNew(100) = ""

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    wwsNew(100) = ""

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                        "TXT 001             " &
                                wwsNew(72) & wwsNew(71)

                    ' A dashed line followed by the company name from xRow_EMP closes the label,
                    ' giving eleven lines in all.
                    wwsNew(100) = "-----------------------------------"

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                        "07        " &
                       "TXT 001             " &
                       wwsNew(72) & wwsNew(71)

                    wwsNew(100) = xRow_EMP.Item("razaosocial")

                    ROT = Horizontal
                    Horizontal = Horizontal + 10
                    ZeroAntes(Horizontal, 5)
                    wwsNew(71) = CampoZero
                    Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(100)
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) &
                                        "07        " &
                                        "TXT 001             " &
                                        wwsNew(72) & wwsNew(71)

                    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Ii = Ii + 1

                    ' After the 21st label, the buffer is printed as one page and the layout
                    ' returns to the first row and column. Setting ELmLinhas to 0 empties mLinhas
                    ' for the next page.
                    If Ii >= HorizontalD * VerticalD Then

                        Ii = 0
                        ColunaEtiqueta = 0
                        LinhasHextra = 0
                        LinhaEstaPaginaI = 0
                        LinhaEstaPaginaF = 100
                        FrmPRINTx.Text = "Lannelor - Etiqueta para Cartão de Ponto"
                        Preenche_FrmPrint(0, 0, "", "", "", "", "")
                        FrmPRINTx.Visible = False : FrmPRINTx.PrintDoc1.Print()
                        ELmLinhas = 0
                        VerticalA = VB.Val(Frm400x.lbl408b.Text)
                        ZeroAntes(VerticalA, 5)
                        wwsNew(72) = CampoZero
                        Horizontal = 10
                    Else
                        ' After the third column (ColunaEtiqueta = 2), the next label starts a new
                        ' row. ROT ends 100 below the label's top, so ROT + 100 puts the next row
                        ' 200 below the last one: a row begun at 10 is followed by one begun at
                        ' 210.
                        If ColunaEtiqueta = VerticalD - 1 Then
                            ColunaEtiqueta = 0
                            LinhasHextra = LinhasHextra + 20
                            VerticalA = VB.Val(Frm400x.lbl408b.Text)
                            ZeroAntes(VerticalA, 5)
                            wwsNew(72) = CampoZero
                            Horizontal = ROT + 100
                        Else
                            ' Each further label in a row sits 260 units right of the previous
                            ' one, at the same top, giving offsets base, base + 260 and base + 520.
                            VerticalA = VerticalA + 260
                            Horizontal = HorizontalA
                            ColunaEtiqueta = ColunaEtiqueta + 1
                            ZeroAntes(VerticalA, 5)
                            wwsNew(72) = CampoZero
                        End If
                    End If
                    '=======================================================================================================
                End If
            End If

        Next

        ' Closes the notice opened at the start and prints the labels left in the buffer after the
        ' last full page.
        Call EvitaDUP_Aviso_em_Processamento(2, "")
        LinhaEstaPaginaI = 0
        LinhaEstaPaginaF = 100
        FrmPRINTx.Text = "Lannelor - Etiqueta para CTPS - AVISO PRÉVIO"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Visible = False
        FrmPRINTx.PrintDoc1.Print()
        Call Load_Frm200()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Writes time-card labels as text lines, two side by side per row. The left label's text is
    ''' kept in wwsNew(101..110) and the right label's in wwsNew(151..160).
    ''' </summary>
    Public Sub Imprimir_Etiqueta_CartaoPonto_MELDETRA()
        Dim Linha_Print As String = ""
        Dim Horizontal As Short = 1
        Dim Linha As Short = 0
        Dim LinhasBloco As Short = 7
        Dim Coluna As Short = 0
        Dim Posicao As Short = 0
        Dim TP_Registro As String = ""
        Dim C1 As Short = 0
        Dim ROT As Integer = 0
        Dim IndicePontoHorario As Short = 0
        Dim C2 As Integer = 0

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Etiqueta_CartaoPonto"

        Memo = 0
        Cabec0 = 999

        ' db_Flag stays 1 for the whole run and is reset to 0 just before the two database close
        ' calls at the end.
        db_Flag = 1
        SQLTexto_Frm400_TabCAD()
        TP_Registro = Mid(Frm400x.lbl401b.Text, 1, 2)
        Call Leitura_TabFuncao(0)

        Call Leitura_TabCC("", "", "")

        Call Leitura_TabHora()

        Call Pbar1_Prepara(xTabCAD.Rows.Count)

        Dim Col As Short = 0
        Dim Registro As Integer = 0

        ' Seven blank lines open the buffer, the same gap that is added again after every seven
        ' rows.
        For IndicePontoHorario = 1 To 7
            Nova_Linha()
            mLinhas(ELmLinhas) = ""
        Next IndicePontoHorario

        For Registro = 0 To xTabCAD.Rows.Count - 1

            Call Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(Registro)

            Acesso_TabCAD = xRow_CAD.Item("registro")

            OK = 1
            ' Labels are built only inside this branch, so a registro must be listed in mselREG(1
            ' .. ELselREG); with ELselREG = 0 the loop writes no label.
            If ELselREG > 0 Then
                OK = 0
                For IndicePontoHorario = 1 To ELselREG
                    If mselREG(IndicePontoHorario) = xRow_CAD.Item("registro") Then
                        OK = 1
                        Exit For
                    End If
                Next IndicePontoHorario
                If OK = 1 Then
                    ' Leitura_TabFuncao leaves the função found, or a blank one for none; the
                    ' cost centre is blank when the employee has none or it is not registered.
                    Call Leitura_TabFuncao(xRow_CAD.Item("funcaow"))

                    Call Leitura_TabCC("", xRow_CAD.Item("centrocustow"), "")
                    If xTabCC.Rows.Count > 0 And RTrim(xRow_CAD.Item("centrocustow")) <> "" Then xRow_CC = xTabCC.Rows(0) Else xRow_CC = xTabCC.NewRow() : xRow_CC("nome") = ""

                    ' Col alternates between 1 and 2: k = 0 fills the left label's slots 103 to
                    ' 110, and k = 50 fills the right label's slots 153 to 160.
                    Col = Col + 1
                    If Col = 1 Then k = 0
                    If Col = 2 Then k = 50

                    ' Both labels share the company name and address line, so they are stored at
                    ' 101 and 102 and copied to 151 and 152.
                    wwsNew(101) = xRow_EMP.Item("razaosocial")
                    wwsNew(151) = wwsNew(101)
                    Linha_Endereco_Empresa()

                    ' The address line joins wwsNew(91), (2), (3), (5) and (7), two spaces apart,
                    ' as they stand after Linha_Endereco_Empresa has run.
                    wwsNew(102) = Trim(wwsNew(91)) & "  " &
                                        Trim(wwsNew(2)) & "  " &
                                        Trim(wwsNew(3)) & "  " &
                                        Trim(wwsNew(5)) & "  " &
                                              wwsNew(7)
                    wwsNew(152) = wwsNew(102)

                    ZeroAntes(xRow_CAD.Item("registro"), 6)

                    wwsNew(103 + k) = ""
                    wwsNew(104 + k) = CampoZero & " - " & Trim(xRow_CAD.Item("nome"))
                    wwsNew(105 + k) = ""
                    wwsNew(106 + k) = "Funçao: " + xRow_Funcao.Item("nome")
                    wwsNew(107 + k) = "CentroCusto: " + Trim(xRow_CAD.Item("centrocustow")) + "-" + xRow_CC.Item("nome")
                    wwsNew(108 + k) = FolhaUSU_DataI_Barras & " até " & FolhaUSU_DataF_Barras & "        Horário"
                    wwsNew(2) = ""
                    ' For F10Cliente = 1019, both schedule lines are left blank.
                    If F10Cliente = 1019 Then
                        wwsNew(109 + k) = ""
                        wwsNew(110 + k) = ""
                    Else
                        ' The first xTabHora row whose acesso matches the employee's horario is
                        ' turned into one line in wwsNew(1). That line is split into up to 41
                        ' characters and then characters 42 to 106, so a 50-character schedule
                        ' gives 41 and 9.
                        For IndicePontoHorario = 0 To xTabHora.Rows.Count - 1
                            xRow_Hora = xTabHora.Rows(IndicePontoHorario)
                            If xRow_Hora.Item("acesso") = xRow_CAD.Item("horario") Then
                                Call Imprimir_Linha_Horario_em_1Linha()
                                wwsNew(109 + k) = wwsNew(1)
                                If Len(wwsNew(109 + k)) > 41 Then
                                    wwsNew(110 + k) = Mid(wwsNew(109 + k), 42, 65)
                                    wwsNew(109 + k) = Mid(wwsNew(109 + k), 1, 41)
                                Else
                                    wwsNew(110 + k) = ""
                                End If
                                Exit For
                            End If
                        Next
                    End If
                    ' A full pair is written as ten lines: five spaces, the left text padded to 72
                    ' characters, then the right text. Three blank lines follow as the gap between
                    ' rows. The left text must fit in 72 characters, as Space rejects a negative
                    ' count.
                    If Col = 2 Then
                        For IndicePontoHorario = 101 To 110 Step 1
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(5) & RTrim(wwsNew(IndicePontoHorario)) & Space(72 - Len(RTrim(wwsNew(IndicePontoHorario)))) & wwsNew(IndicePontoHorario + 50)
                        Next

                        For IndicePontoHorario = 1 To 3 Step 1
                            Nova_Linha()
                            mLinhas(ELmLinhas) = ""
                        Next
                        Col = 0

                        ' Linha counts rows written. After seven rows, a line with ". ." starting
                        ' at column 121 and seven blank lines are added, and the count restarts.
                        Linha = Linha + 1
                        If Linha = 7 Then
                            Linha = 0

                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(120) & ". ."
                            For IndicePontoHorario = 1 To 7 Step 1
                                Nova_Linha()
                                mLinhas(ELmLinhas) = ""
                            Next IndicePontoHorario
                        End If
                    End If


                End If
            End If

        Next

        ' A last label alone on its row is written too, with the right side empty.
        If Col = 1 Then
            ' Only the left text is written, so these lines get no padding to 72 characters.
            For IndicePontoHorario = 101 To 110 Step 1
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(5) & RTrim(wwsNew(IndicePontoHorario))
            Next
        End If

        db_Flag = 0
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Call BANCODADOS_FECHAR_2022("S", "S", "N")

        Call EvitaDUP_Aviso_em_Processamento(2, "")

        FrmPRINTx.Text = "Lannelor - Etiqueta para CARTÃO - ESPECIAL VIO"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
