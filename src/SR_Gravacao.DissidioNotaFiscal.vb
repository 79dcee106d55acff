' Computes collective-agreement salary differences and imports city-hall service invoices into the
' payroll. The difference routine reads the base month, the destination verba and the excluded
' verbas from Frm400x labels. It loads the base month's movements and totals, then for each active
' employee applies the ratio of current to base salary to the eligible verbas, lists the result
' and, if chk409 is set, inserts one tabmov row per employee. The invoice routine sums XML invoice
' values per taker document, lists them and, with chk406, replaces the taker rows in tabreg. Both
' fill the shared listing buffer (Cabec headers, mLinhas via Nova_Linha) shown by
' Preenche_FrmPrint, and push and pop their name on the LocalPro/ELLocal trace.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing


Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Mail
Imports System.Math
Imports System.Runtime.InteropServices

Partial Module SR_Gravacao


    ''' <summary>
    ''' Every exit must undo the same shared state: db_Flag, the processing notice, the database
    ''' handle and the ELLocal trace entry.
    ''' </summary>
    Sub Gravacao_TabMOV_Dissidio_Diferenca()
        'Historico
        'calculo da diferencas de Salários não Pagos
        '
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Dissidio_Diferenca"

        ' elNao ends as the count of excluded verba codes stored in mVerbasNao from index 1; index
        ' 0 is never used.
        Dim elNao As Short = 0
        Dim wEL As Short
        Dim mVerbasNao(99) As Short
        Dim mFolhaBaseQtd As Short
        Dim mSalarioAumento As Double
        Dim i As Integer
        Dim j As Integer
        Dim t As Integer
        Dim v As Short
        Dim yWREF1 As Integer
        Dim xQtd As Short
        Dim yWREF As Integer
        Dim zMes As String
        Dim zFolha As Integer
        Dim zTotal As Integer
        Dim MesBase As Integer
        Dim z1 As Short
        '
        'Filtro a coluna: LAB407 FOLHAS NAO CALCULADAS
        Dim yMes As Integer
        ' lbl407b holds 4-digit verba codes, each followed by one separator, so the reader steps 5
        ' characters: "0105 0120" has length 9 and yields 105 at i=1 and 120 at i=6, then stops at
        ' i=11.
        yMes = Len(RTrim(Frm400x.lbl407b.Text))
        i = 1
        Do While i <= yMes
            elNao = elNao + 1
            mVerbasNao(elNao) = CShort(Mid(Frm400x.lbl407b.Text, i, 4))
            i = i + 5
        Loop
        '
        ' FAZ LEITURA DA FOLHA BASE DE CALCULO
        MesBase = 0
        db_Flag = 1
        '
        EvitaDUP_Aviso_em_Processamento(1, "Calculando a DIFERNÇA DE DISSÍDIO")

        nTabREG = 0
        ' Reads the current payroll for the destination verba (first 4 characters of lbl405b); any
        ' row found means the difference was already generated, so the run is cancelled rather
        ' than duplicated.
        Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, Val(Mid(Frm400x.lbl405b.Text, 1, 4)), FolhaUSU_Tipo, 0, "", -1, "acesso")
        '
        If xTabMOV.Rows.Count > 0 Then
            MsgBox("Verba Escolhida " & Mid(Frm400x.lbl405b.Text, 1, 4) & " JÁ existe nesta Folha" & Chr(10) & Chr(10) & "Geração da Diferença de Dissídio CANCELADA", MsgBoxStyle.Information, "Mensagem 10380: CÁLCULO DA DIFERENÇA DE DISSÍDIO")
            db_Flag = 0
            EvitaDUP_Aviso_em_Processamento(0, "")
            ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If
        '
        ' ************************************
        ' INICIO DA PREPARACAO PARA A IMPRESSAO
        Cabec0 = 0
        ELmLinhas = 0
        Cabec1 = "Listagem do Cálculo da Diferença de Dissídio.  Mes Base=" & RTrim(Mid(Frm400x.lbl406b.Text, 1, 20)) & "  Verba Destino=" & RTrim(Frm400x.lbl405b.Text)
        Cabec2 = "----------FUNCIONÁRIO------------------------------    ----- SALÁRIOS -----    ÍNDICE"
        Cabec3 = "                                                         ATUAL     ANTERIOR"
        ' lbl406b carries the year in characters 1-4 and the month text from character 8;
        ' Mes_Numero leaves the month number in wwsNew(1), which the Else branch below appends to
        ' the year.
        Mes_Numero(RTrim(Mid(Frm400x.lbl406b.Text, 8, 11)))
        'Filtro a coluna: LAB406 FOLHAS BASE DE CALCULO
        If Mid(Frm400x.lbl406b.Text, 8, 2) = "13" Then
            ' A base of "13" means the 13th salary: the base month becomes YYYY12 and only
            ' folhatipo "1" movements are read. MesBase is an Integer, so the concatenated text is
            ' converted implicitly under Option Strict Off.
            MesBase = RTrim(Mid(Frm400x.lbl406b.Text, 1, 4)) & "12"
            mFolhaBaseQtd = 12
            Leitura_TABMOV(0, 0, 0, MesBase, MesBase, 0, "1", 0, "", -1, "registro, verba")
        Else
            MesBase = RTrim(Mid(Frm400x.lbl406b.Text, 1, 4)) & wwsNew(1)
            ' mFolhaBaseQtd is the base month number (12 for the 13th salary); it later becomes
            ' the lote 35100 + month, e.g. month 3 gives 35103.
            mFolhaBaseQtd = Val(wwsNew(1))
            Leitura_TABMOV(0, 0, 0, MesBase, MesBase, 0, "", 0, "", -1, "registro, verba")
        End If
        '
        ' PREPARA MATRIZ DE VERBAS (se nao foi preparada ainda)
        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()
        '
        Leitura_TabTotal(0, MesBase, 0, "N", "registro")
        '
        ' ***** LE O CADASTRO DE FUNCIONÁRIOS****
        '
        ELCAD = 0
        ' ***** INSERE NA MATRIZ VERBAS  ****
        '
        Preenche_Matriz_TABCAD_Selecionando("102154158")
        '
        If F10Cliente = 690 Then
            ' The employee order only changes the order of the printed listing; each matching loop
            ' scans its table from the start for every employee.
            SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY centrocustow, nome"
        ElseIf F10Cliente = 316 Then
            SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY nome"
        Else
            SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro"
        End If
        Leitura_TABCAD()
        If xTabCAD.Rows.Count > 0 Then
            Pbar1_Prepara(xTabCAD.Rows.Count)
            i = 0
            Do While i <= xTabCAD.Rows.Count - 1
                Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows(i)
                '
                ' MES DO AUMENTO: Verificar se a Matricula teve Aumento
                yWREF1 = 0
                zMes = ""
                Total = 0
                OK = 0
                EL = 0
                yWREF = 0
                '
                If FolhaUSU >= 202004 And FolhaUSU <= 202012 Then
                    Leitura_TabREG(xRow_CAD("registro"), "19", "", "", "", "", "", "", "", "", "", "", "")
                    If xTabREG.Rows.Count > 0 Then
                        z2 = 0
                        Do While z2 <= xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z2)
                            If Mid(xRow_REG("data1i"), 1, 6) >= MesBase Then
                                If Mid(xRow_REG("data1f"), 1, 6) >= MesBase Or Val(xRow_REG("data1f")) = 0 Then
                                    yWREF = xRow_REG("ref1")
                                    Exit Do
                                End If
                            End If
                            z2 = z2 + 1
                        Loop
                    End If
                End If
                '
                j = 0
                Do While j <= xTabTOTAL.Rows.Count - 1
                    xRow_TOTAL = xTabTOTAL.Rows(j)
                    If xRow_TOTAL("registro") = xRow_CAD("registro") Then
                        OK = 1
                        ' A zero base salary would make the ratio a division by zero, so the
                        ' employee is skipped with a message.
                        If xRow_TOTAL("valor_salario") = 0 Then
                            ZeroAntes(xRow_CAD("registro"), 6)
                            MsgBox("Salário NÃO encontrado na Folha Base de Cálculo. Registro=" & CampoZero & Chr(10) & Chr(10) & "Diferença NÃO será calculada para este Funcionário", MsgBoxStyle.Information, "Mensagem 10381:  CÁLCULO DA DIFERENÇA DE DISSÍDIO")
                            OK = 0
                            Exit Do
                        End If
                        ' The ratio minus one is the raise fraction applied to every verba.
                        ' Example: current 2200 over base 2000 gives 1.10, so mSalarioAumento is
                        ' 0.10.
                        If yWREF > 0 Then
                            mSalarioAumento = xRow_CAD("salariow") / yWREF

                        Else
                            mSalarioAumento = xRow_CAD("salariow") / xRow_TOTAL("valor_salario")

                        End If
                        mSalarioAumento = mSalarioAumento - 1
                        '
                        If mSalarioAumento > 1 Then
                            ZeroAntes(xRow_CAD("registro"), 6)
                            OK = 0
                            MsgBox("Verificar Diferença de Salário Registro = " & CampoZero & Chr(10) & Chr(10) & "Diferença NÃO será calculada para este Funcionário", MsgBoxStyle.Information, "Mensagem 13384:  CÁLCULO DA DIFERENÇA DE DISSÍDIO")
                        End If

                        PONTUA(xRow_CAD("salariow"), 2)
                        wwsNew(41) = wwsNew(1)
                        If yWREF > 0 Then
                            PONTUA(yWREF, 2)
                            wwsNew(42) = wwsNew(1)

                        Else
                            PONTUA(xRow_TOTAL("valor_salario"), 2)
                            wwsNew(42) = wwsNew(1)
                        End If
                        ' Scaling by 1,000,000 and formatting with 4 decimals shows the fraction
                        ' as a percentage: 0.10 becomes 100000, shown as 10,0000%.
                        PONTUA(mSalarioAumento * 1000000, 4)
                        wwsNew(43) = wwsNew(1) & "%"
                        '
                        If F10Cliente = 690 And FolhaUSU = 202110 Then
                            wwsNew(43) = "8,90%"
                        End If
                        '
                        Exit Do
                    ElseIf xRow_TOTAL("registro") > xRow_CAD("registro") Then
                        Exit Do
                    End If
                    j = j + 1
                Loop
                ' With chk408 set, salary-history records (type 5, newest payroll first) are
                ' checked. The two bounds together require zFolha to equal MesBase. That record
                ' must not be the current payroll, and the employee must not have been admitted in
                ' MesBase; such a raise in the base month cancels the difference.
                If OK = 1 And Frm400x.chk408.Checked = True Then
                    ' Verificar se teve aumento
                    Leitura_TabREG(xRow_CAD("registro"), 5, "", "", "", "", "", "", "", "", "", "", "folha DESC")
                    If xTabREG.Rows.Count > 0 Then
                        z3 = 0
                        Do While z3 <= xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z3)
                            zFolha = xRow_REG("folha")
                            If zFolha >= MesBase Then
                                If zFolha <= MesBase And zFolha <> FolhaUSU And Val(Mid(xRow_CAD("dataadmissao"), 1, 6)) <> MesBase Then
                                    yWREF1 = xRow_REG("folha")
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    ' Str puts a leading space before a positive number, so for "
                                    ' YYYYMM" characters 6-7 are the month and 2-5 the year,
                                    ' giving "MM/YYYY".
                                    zMes = Mid(Str(yWREF1), 6, 2) & "/" & Mid(Str(yWREF1), 2, 4)
                                    OK = 0
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    ' z1 counts employees skipped for a base-month raise, for the
                                    ' summary message at the end.
                                    z1 = z1 + 1
                                    MsgBox("Matricula " & CampoZero & " teve Aumento em " & zMes & Chr(13) + Chr(10) & Chr(13) + Chr(10) & "Diferença NÃO será Calculada", MsgBoxStyle.Information, "Aviso 14601: Funcionário SEM Diferença")
                                    Exit Do
                                End If
                            End If
                            z3 = z3 + 1
                        Loop
                    End If
                End If
                '
                If OK = 1 Then
                    ' *** VERIFICA A TOTALIZAÇÃO EM SALARIO DO Funcionário
                    For t = 0 To xTabMOV.Rows.Count - 1
                        xRow_MOV = xTabMOV.Rows(t)
                        '
                        ' INFERE SE A VERBA PAGA ESTA NA LISTA DE VERBAS NAO PAGAS (Input DO USUÁRIO)
                        wEL = 0
                        ' For a 13th-salary base only folhatipo "1" rows count; otherwise only "N"
                        ' and "F" rows count.
                        If (Mid(Frm400x.lbl406b.Text, 8, 2) = "13" And xRow_MOV("folhatipo") = "1") Or (Mid(Frm400x.lbl406b.Text, 8, 2) <> "13" And (xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "F")) Then
                            ' Earnings ("+") of this employee not listed by the user are raised by
                            ' the fraction and rounded half up with Int(x + 0.5). Example: 150000
                            ' × 0.10 gives 15000, added to Total and zTotal.
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                If xRow_MOV("registro") = xRow_CAD("registro") Then
                                    wEL = 1
                                    For v = 1 To elNao
                                        If xRow_MOV("verba") = mVerbasNao(v) Then
                                            wEL = 0
                                            Exit For
                                        End If
                                    Next v
                                ElseIf xRow_MOV("registro") > xRow_CAD("registro") Then
                                    Exit For
                                End If
                                '
                                If wEL = 1 Then
                                    EL = EL + 1
                                    MMOVq(EL, 0) = xRow_MOV("verba")
                                    MMOVV(EL, 0) = xRow_MOV("valor")
                                    MMOVV(EL, 1) = Int((xRow_MOV("valor") * mSalarioAumento) + 0.5)
                                    Total = Total + (Int((xRow_MOV("valor") * mSalarioAumento) + 0.5))
                                    zTotal = zTotal + (Int((xRow_MOV("valor") * mSalarioAumento) + 0.5))
                                End If
                            End If

                            ' Among "-" verbas only 132, 139 and 141 are considered; their
                            ' difference is subtracted from Total and zTotal.
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                If xRow_MOV("verba") = 132 Or xRow_MOV("verba") = 139 Or xRow_MOV("verba") = 141 Then
                                    If xRow_MOV("registro") = xRow_CAD("registro") Then
                                        wEL = 1
                                        For v = 1 To elNao
                                            If xRow_MOV("verba") = mVerbasNao(v) Then
                                                wEL = 0
                                                Exit For
                                            End If
                                        Next v
                                    ElseIf xRow_MOV("registro") > xRow_CAD("registro") Then
                                        Exit For
                                    End If
                                    '
                                    If wEL = 1 Then
                                        EL = EL + 1
                                        MMOVq(EL, 0) = xRow_MOV("verba")
                                        MMOVV(EL, 0) = xRow_MOV("valor")
                                        MMOVV(EL, 1) = Int((xRow_MOV("valor") * mSalarioAumento) + 0.5)
                                        Total = Total - (Int((xRow_MOV("valor") * mSalarioAumento) + 0.5))
                                        zTotal = zTotal - (Int((xRow_MOV("valor") * mSalarioAumento) + 0.5))
                                    End If
                                End If
                            End If

                        End If
                    Next t
                    ' When an employee's net difference is not positive, its contribution is taken
                    ' back out of zTotal. Example: Total -300 had added -300, and subtracting -300
                    ' restores the grand total.
                    If Total <= 0 Then zTotal = zTotal - Total
                    ' Only a positive net difference is listed, counted and written.
                    If Total > 0 Then
                        ZeroAntes(xRow_CAD("registro"), 6)
                        PONTUA(Total, 2)
                        '
                        ' Imprime o total de todas as Verbas pagas com diferença de dissidio
                        Nova_Linha()
                        ' Fixed-width columns are built by padding each value to its width with
                        ' Space, right-aligning the current salary, base salary, index and total.
                        mLinhas(ELmLinhas) = CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & Space(12 - Len(wwsNew(41))) & wwsNew(41) & Space(12 - Len(wwsNew(42))) & wwsNew(42) & Space(12 - Len(wwsNew(43))) & wwsNew(43) & Space(13 - Len(wwsNew(1))) & wwsNew(1)
                        '
                        ' Imprime as Verbas pagas com diferença de dissidio
                        For z = 1 To EL
                            ZeroAntes(MMOVq(z, 0), 4)
                            PONTUA(MMOVV(z, 0), 2)
                            wwsNew(21) = wwsNew(1)
                            PONTUA(MMOVV(z, 1), 2)
                            wwsNew(22) = wwsNew(1)
                            '
                            wwsNew(200) = " "
                            ' The three deduction verbas are marked with a trailing "-" because
                            ' they were subtracted from the total.
                            If MMOVq(z, 0) = 132 Or MMOVq(z, 0) = 139 Or MMOVq(z, 0) = 141 Then
                                wwsNew(200) = "-"
                            End If

                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(51) & CampoZero & "-" & RTrim(Mid(mVerbas(MMOVq(z, 0)), 45, 20)) & Space(22 - Len(RTrim(Mid(mVerbas(MMOVq(z, 0)), 45, 20)))) & Space(13 - Len(wwsNew(21))) & wwsNew(21) & " --> " & Space(13 - Len(wwsNew(22))) & wwsNew(22) & wwsNew(200)

                        Next z
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos
                        '
                        ' GRAVAR A VERBA DIFERENCIAL DO DISSIDIO
                        wws(1) = Str(Empresa_Codigo)
                        wws(2) = Str(xRow_CAD("registro"))
                        wws(3) = Str(FolhaUSU)
                        wws(4) = Mid(Frm400x.lbl405b.Text, 1, 4)
                        wws(5) = FolhaUSU_Tipo
                        ' ZeroAntes pads the payroll sequence to two digits in CampoZero, which
                        ' becomes the folhaseq value.
                        ZeroAntes(FolhaUSU_SEQ, 2)
                        wws(55) = CampoZero
                        wws(6) = "0"
                        wws(7) = "0"
                        wws(8) = Str(Total)
                        Y = 35100 + mFolhaBaseQtd
                        wws(9) = Str(Y)
                        wws(10) = "M"
                        wws(11) = Str(AcessoFixo_TabUSU)
                        ' Without chk409 the routine only lists; xQtd still counts the employee,
                        ' so the final message says "Calculados" instead of "Gravados".
                        If Frm400x.chk409.Checked Then
                            ' The text fields have single quotes doubled before being concatenated
                            ' into the SQL; the numeric fields come from Str.
                            SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & Replace(wws(4), "'", "''") & "','" & Replace(wws(5), "'", "''") & "','" & Replace(wws(55), "'", "''") _
                                                                    & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & Str(nOS) & "')"
                            Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                        End If
                        xQtd = xQtd + 1
                    End If
                End If

                ' Employees skipped for a base-month raise get a note line in the listing instead
                ' of a difference.
                If yWREF1 > 0 Then
                    ZeroAntes(xRow_CAD("registro"), 6)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & " >>>>>   Diferença NÃO calculada por conta de aumento no mes " & zMes
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos
                End If


                i = i + 1
            Loop
        End If
        db_Flag = 0
        '
        If zTotal > 0 Then
            PONTUA(zTotal, 2)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(40) & "Total da Diferença de Dissidio = R$ " & wwsNew(1)
        End If

        '
        ' Fecha as Tabelas, Indices e Database ACCESS
        EvitaDUP_Aviso_em_Processamento(0, "")
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        '
        If z1 > 0 Then
            MsgBox("Tivemos " & Str(z1) & "  Diferenças NÃO Calculadas" & Chr(13) + Chr(10) & "Porque teve Aumento no mes Base - Observe a Lsitagem", MsgBoxStyle.Information, "Aviso 14601: Funcionários SEM Diferença")
        End If
        ' xQtd counts employees with a positive difference; only then is the run logged with its
        ' parameters and the full listing shown.
        If xQtd > 0 Then

            If Frm400x.chk409.Checked Then
                MSGBOX_ROTINA("0090", "Diferença do Dissídio, " & Str(xQtd) & " Registros Gravados")

            End If
            If Not Frm400x.chk409.Checked Then MSGBOX_ROTINA("0090", "Diferença do Dissídio, " & Str(xQtd) & " Registros Calculados")
            '
            ww1s = "Gerador de Diferença de Dissidio.  Folha Base: " & RTrim(Mid(Frm400x.lbl406b.Text, 1, 20)) & "  Verba Destino: " & RTrim(Frm400x.lbl405b.Text) & "  Verbas NÃO Consideradas: " & RTrim(Frm400x.lbl407b.Text) & "   Registros Gravados: " & Str(xQtd)
            Gravacao_LOG(wwTimer3x, 0, ww1s)
            Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Cálculo da Diferença de Dissidio"

        Else
            ' With no difference found, the listing still opens, showing only this explanatory
            ' line.
            Nova_Linha()
            mLinhas(ELmLinhas) = "*** NENHUMA DIFERENÇA DE SALÁRIO ENCONTRADA - Salários do mes Base devem estar iguais ao deste Mes"
            Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Cálculo da Diferença de Dissidio"
        End If
        '
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
        Exit Sub
    End Sub
    ''' <summary>
    ''' 3-6-6: the NFS-e that the city hall's site gives (XML of the ABRASF layout, the file of
    ''' line 5): the service value of each invoice summed by the taker's CNPJ/CPF and listed; with
    ''' line 6 the sums become the takers' invoice values of this payroll (tabreg 27, as 3-6-1).
    ''' </summary>
    Sub Gravacao_NF_Prefeitura_ComERRO_VERNOVO()
        ' The routine's name is pushed onto the LocalPro trace; ELLocal is decremented on each
        ' exit and never drops below zero.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_NF_Prefeitura"

        ' lbl405b holds the path of the XML file here, not a verba code.
        If Not System.IO.File.Exists(Frm400x.lbl405b.Text) Then
            MSGBOX_ROTINA("0033", Frm400x.lbl405b.Text)
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If
        ' Ordem_Servico runs before any write; nOS is stored on each inserted tabreg row.
        Call Ordem_Servico()

        ' Sums are kept in cents as Long, keyed by the taker document string, and the listing
        ' comes out in sorted key order.
        Dim wNotas As New SortedDictionary(Of String, Long)
        ' Elements are matched by LocalName, so the XML namespace or prefix does not affect which
        ' invoices are found.
        For Each wNota In XDocument.Load(Frm400x.lbl405b.Text).Descendants().Where(Function(x) x.Name.LocalName = "InfNfse")
            ' An invoice without a taker element, a service value or a Cnpj/Cpf under the taker is
            ' skipped, without any message.
            Dim wTomador = wNota.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "TomadorServico" Or x.Name.LocalName = "Tomador")
            Dim wValor = wNota.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "ValorServicos")
            If wTomador Is Nothing Or wValor Is Nothing Then Continue For
            Dim wCNPJ = wTomador.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "Cnpj" Or x.Name.LocalName = "Cpf")
            If wCNPJ Is Nothing Then Continue For
            If Not wNotas.ContainsKey(wCNPJ.Value) Then wNotas(wCNPJ.Value) = 0
            ' Val reads the period as the decimal separator, so "1500.75" becomes 150075 cents;
            ' repeated invoices of the same taker accumulate.
            wNotas(wCNPJ.Value) += CLng(Math.Round(Val(wValor.Value) * 100))
        Next

        Cabec0 = 0
        Cabec1 = "NF de Tomadores - Importação da Prefeitura - " & IIf(Frm400x.chk406.Checked, "COM GRAVAÇÃO NA FOLHA", "APENAS PARA CONFERENCIA")
        Cabec2 = "CNPJ/CPF DO TOMADOR   NOME DO TOMADOR                                   VALOR DA NOTA FISCAL"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        Dim wGravados As Integer = 0
        For Each wNota In wNotas
            ' Looks up the taker by document with a parameterized query; the result is read from
            ' xTabTOMA below.
            Call ACCESS_DATASET("SELECT * FROM tabtoma WHERE cnpj = ?", "tabtoma", "folhafix", wNota.Key)
            ' Documents of up to 11 characters are formatted as CPF and longer ones as CNPJ; the
            ' formatted text comes back in wwsNew(1).
            Call Pontua_CNPJ_CEI_CPF_PIS(wNota.Key, IIf(Len(wNota.Key) <= 11, "CPF", "CNPJ"))
            w1s = Mid(wwsNew(1) & Space(20), 1, 20) & "  "
            ' The name is padded or cut to 48 columns; an unregistered taker is listed but never
            ' written.
            If xTabTOMA.Rows.Count > 0 Then w1s = w1s & Mid(RTrim(xTabTOMA.Rows(0)("nome") & "") & Space(48), 1, 48) Else w1s = w1s & "** TOMADOR NÃO CADASTRADO - Menu 1-7-T          "
            Call PONTUA(wNota.Value, 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s & Space(20 - Len(wwsNew(1))) & wwsNew(1)
            ' Writing requires chk406 and a registered taker.
            If Frm400x.chk406.Checked And xTabTOMA.Rows.Count > 0 Then
                ' Deleting the payroll's existing row for this taker first means a rerun replaces
                ' the stored value instead of adding a second row.
                Gravacao_BANCODADOS("DELETE FROM tabreg WHERE registro = 0 AND op1 = 27 AND op2 = 1 AND folha = ? AND campotxt16 = ?", "tabreg", "FOLHAnnn", FolhaUSU, wNota.Key)
                ' ref1 receives the summed value in cents and campotxt16 the unformatted document,
                ' the same key the delete above uses.
                Gravacao_BANCODADOS("INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, ref1, campotxt16, os, empresa) VALUES (?, ?, 0, ?, 27, 1, ?, ?, ?, ?)", "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, FolhaUSU, wNota.Value, wNota.Key, nOS, Empresa_Codigo)
                wGravados = wGravados + 1
            End If
        Next

        ' Only a writing run is logged and confirmed; a checking-only run goes straight to the
        ' listing.
        If Frm400x.chk406.Checked Then
            ww1s = "NF de Tomadores Importadas da Prefeitura: " & Str(wGravados)
            Gravacao_LOG(wwTimer3x, 0, ww1s)
            MSGBOX_ROTINA("0090", ww1s)
        End If
        Call Preenche_FrmPrint(0, 0, "", "", "", "NF de Tomadores - Importação da Prefeitura", "")

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
