' Adds three payroll calculation steps to the shared SR_Calculo module, and all of them work
' through module-level state rather than parameters and return values. That state includes the
' tables xTabREG, xTabTab and xTabDEP, the movement arrays MMOVV, MMOVq and MMOVo indexed by
' rubric code, the mCALC list counted by ELCalc, and the memo lines in mLinhas. One step adds
' income and INSS already withheld at other sources into running totals. Another prices each
' health plan held by the employee or a dependent by age bracket, then posts the value to the
' plan's rubric and records it through Gravacao_TabREG. The third adds holiday and extra-hours
' rubrics for certain condominium job codes. Each routine pushes its name on LocalPro at entry and
' pops it on every exit path, keeping ELLocal at zero or above.
Option Strict Off
Option Explicit On
Partial Module SR_Calculo
    Public Sub Calculo_INSS_OutrasFontes()
        ' Pushes this routine's name on the LocalPro stack; the matching pop at the end clamps
        ' ELLocal at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_INSS_OutrasFontes"
        ' Works on whatever rows xTabREG already holds when called; nothing is loaded here.
        If xTabREG.Rows.Count > 0 Then
            Frm200_Mensagem1("Cálculo:  Verificando Rendimentos de Outras Fontes")
            ' ww1(99) is a flag so the memo header is written once, before the first matching row
            ' only.
            ww1(99) = 0
            For z2 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z2)
                ' Only op1 26 / op2 1 rows are other-source records: campotxt24 carries the income
                ' and ref1 the INSS already withheld.
                If xRow_REG("op1") = 26 And xRow_REG("op2") = 1 Then
                    ww1(1) = Val(Mid(xRow_REG("data1i"), 1, 6))   'Folha Inicial
                    ww1(2) = Val(Mid(xRow_REG("data1f"), 1, 6))   'Folha Final
                    ' Periods compare as yyyymm numbers taken from the first six characters. An
                    ' end of 999999 means open-ended, so a record from 202001 to 999999 counts for
                    ' every later payroll.
                    If FolhaUSU >= ww1(1) And (ww1(2) = 999999 Or FolhaUSU <= ww1(2)) Then
                        ' Both totals are added to, not reset, so they keep any value they held
                        ' before this call.
                        Total_Outras_Fontes = Total_Outras_Fontes + Val(xRow_REG("campotxt24"))
                        INSS_Outras_Fontes = INSS_Outras_Fontes + xRow_REG("ref1")
                        If Memo > 0 Then
                            If ww1(99) = 0 Then
                                MemoID = 52502
                                ZeroAntes(MemoID, 6)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Verificando Rendimento de Outras Fontes"
                            End If
                            ww1(99) = 1
                            ' PONTUA leaves its formatted result in wwsNew(1), which is copied out
                            ' before the next call overwrites it.
                            PONTUA(Val(xRow_REG("campotxt24")), 2)
                            wwsNew(11) = wwsNew(1)
                            PONTUA(Total_Outras_Fontes, 2)
                            wwsNew(12) = wwsNew(1)
                            PONTUA(INSS_Outras_Fontes, 2)
                            wwsNew(13) = wwsNew(1)
                            Nova_Linha()
                            ' Space(14 - Len(...)) right-aligns each formatted amount in a
                            ' 14-character column.
                            mLinhas(ELmLinhas) = Space(36) & "Valor Outras Fontes = " & Space(14 - Len(wwsNew(11))) & wwsNew(11) & "    INSS já Descontado = " & Space(14 - Len(wwsNew(13))) & wwsNew(13)
                        End If
                    End If
                End If
            Next
            ' The summary lines appear only when some other-source income was found.
            If Total_Outras_Fontes > 0 And Memo > 0 Then
                PONTUA(Total_Outras_Fontes, 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Total Outras Fontes = " & Space(14 - Len(wwsNew(1))) & wwsNew(1) & " será somado a Base do INSS."
                PONTUA(INSS_Outras_Fontes, 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "INSS  Outras Fontes = " & Space(14 - Len(wwsNew(1))) & wwsNew(1) & " será subtraido do INSS calculado pela Base Total."
            End If
            ' Closes the memo block with a dash line only when this routine opened it, which is
            ' recognised by MemoID still being 52502.
            If Memo > 0 And MemoID = 52502 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            End If
        End If
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub




    ''' <summary>
    ''' Tipo selects the registration op1 (32 for the employee, 33 for dependents). wIdade is
    ''' overwritten with the computed age before it is used.
    ''' </summary>
    Public Sub Calculo_Plano_Saude(ByVal Tipo As String, ByVal wIdade As Short)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo: Calculo_Plano_Saude"

        Dim y As Short
        Dim w As Short
        Dim wMemo As Integer
        w = 0
        y = 0
        If Tipo = "FUNCIONARIO" Then
            w = 32
        End If
        If Tipo = "DEPENDENTE" Then
            w = 33
            ' Loads the employee's dependents into xTabDEP so plan rows can be matched to them by
            ' acesso.
            Leitura_TabDEP(0, Acesso_TabCAD, "acesso")
        End If
        Dim wsEmpresa As String
        wsEmpresa = ""

        ' FolhaUSU_DataF is read as yyyymmdd, so characters 5-6 give the payroll month.
        Mes = Val(Mid(FolhaUSU_DataF, 5, 2))
        If F10CliN = 316 Then
            Dim wTeste216y As Short
            wTeste216y = 1
            ' And binds tighter than Or, so this reads as 30 or more days away, or 28 or more in
            ' February, with MMOVV(9,0) at zero.
            If MMOVV(9, 0) = 0 And (QtdDiasAfastaTotal >= 30 Or QtdDiasAfastaTotal >= 28 And Mes = 2) Then
                wTeste216y = 0
            End If
            If wTeste216y = 1 Then
                ' Also clears the flag when the latest absence began in an earlier payroll and has
                ' no end (characters 9-16 zero) or ends after this payroll (characters 9-14 beyond
                ' FolhaUSU).
                If ELafasta > 0 Then
                    If Val(Mid(mAfastaDATAS(ELafasta), 1, 6)) > 0 Then
                        If Val(Mid(mAfastaDATAS(ELafasta), 1, 6)) < FolhaUSU Then
                            If Val(Mid(mAfastaDATAS(ELafasta), 9, 8)) = 0 Or Val(Mid(mAfastaDATAS(ELafasta), 9, 6)) > FolhaUSU Then
                                wTeste216y = 0
                            End If
                        End If
                    End If
                End If
            End If
            If Memo > 0 And wTeste216y = 0 Then
                MemoID = 101078
                ZeroAntes(MemoID, 6)
                Nova_Linha()
                mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Cálculo Plano Saúde"

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Especial PRILEVIO - Funcionário Afastado - Desconto do Plano de Saude CANCELADO"
                ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
                Exit Sub
            End If
        End If

        ' ww1(81..83) collect up to three plan rubric codes for the employee, and ww1(86..88) do
        ' the same for dependents; they are filled in order below.
        ww1(81) = 0
        ww1(82) = 0
        ww1(83) = 0

        ww1(86) = 0
        ww1(87) = 0
        ww1(88) = 0

        ' In simulation Memo is cleared for good, so none of the memo branches below run.
        If Simulacao = 1 Then Memo = 0
        If Memo > 0 Then
            MemoID = 101078
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Cálculo Plano Saúde-"
            If w = 32 Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Funcionário"
            End If
            If w = 33 Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Dependente"
                ' With no dependents loaded there is nothing to price, so the routine pops its
                ' stack entry and leaves.
                If xTabDEP.Rows.Count = 0 Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " mas NENHUM dependente encontrado"
                    ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                End If
            End If
        End If

        ' The plans' values in force in this payroll (tabreg 32 of registro 0, from 1-7-S-7: the
        ' value in ref1, the age limit in ref2, 999 for all ages), in mPlanos for the loop below.
        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = 0 AND op1 = 32 AND data1i <= ? AND (data1f = '0' OR data1f > ?) ORDER BY op2, ref2", "tabreg", "FOLHAnnn", FolhaUSU_DataI, FolhaUSU_DataF)
        ' Each mPlanos entry is fixed-width: op2 in characters 1-6, the value in 7-20 and the age
        ' limit in 21-23. Those same positions are read back in the bracket loop below.
        ELPlanos = 0
        For Each wValor As DataRow In xTabREG.Rows
            ELPlanos += 1
            Call ZeroAntes(wValor("op2"), 6) : mPlanos(ELPlanos) = CampoZero
            Call ZeroAntes(wValor("ref1"), 14) : mPlanos(ELPlanos) = mPlanos(ELPlanos) & CampoZero
            Call ZeroAntes(wValor("ref2"), 3) : mPlanos(ELPlanos) = mPlanos(ELPlanos) & CampoZero
        Next

        nTabREG = 0
        ' Reloads xTabREG with this employee's plan registrations of op1 w, replacing the
        ' plan-value rows just copied into mPlanos.
        Leitura_TabREG(Acesso_TabCAD, w, 0, "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i DESC, acesso DESC, ref2")
        If xTabREG.Rows.Count = 0 Then
            If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & ":  NAO encontrei."
        Else
            wwsNew(81) = ""
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                If xRow_REG("acesso") = 4441 Then k = 1
                If xRow_REG("acesso") = 3132 Then k = 1

                ' Keeps only registrations in force for this payroll: started on or before its
                ' first day, and with an end after its last day or an end of zero.
                If xRow_REG("registro") = Acesso_TabCAD And
                                    xRow_REG("op1") = w And
                                    xRow_REG("data1i") <= FolhaUSU_DataI And
                                    (Val(xRow_REG("data1f")) > Val(FolhaUSU_DataF) Or Val(xRow_REG("data1f")) = 0) Then
                    ' op2 names the plan's TABTAB entry, whose textomemo carries the rubric code
                    ' in characters 21-24.
                    Acesso_TABTAB = xRow_REG("op2")
                    Leitura_TABTAB("", "")
                    If xTabTab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows(0)
                        If xRow_TABTAB.IsNull("textomemo") Then
                            GoTo NaoCalcula1
                        End If
                        w1 = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))    'codigo-----
                        ' A rubric already present in the movement blocks the automatic discount
                        ' for that row.
                        If mselMovAcesso(w1, 0) = 0 Then      'obs: desconta pelo planao da titular e nao existir a rubrica no mov = desconto.
                            If w = 33 Then
                                xRow_DEP = Nothing
                                For y = 0 To xTabDEP.Rows.Count - 1
                                    ' The registration's ref1 holds the dependent's acesso. A row
                                    ' whose dependent is not found is skipped through NaoCalcula1.
                                    If xTabDEP.Rows(y)("acesso") = xRow_REG("ref1") Then
                                        xRow_DEP = xTabDEP.Rows(y)
                                        ' Memo is parked in wMemo and cleared so Calculo_Idade
                                        ' writes no memo lines, then restored.
                                        wMemo = Memo : Memo = 0
                                        Calculo_Idade("FOLHA", "DEPENDENTE")
                                        Memo = wMemo
                                        ' Calculo_Idade leaves the age in ww1(0), which is copied
                                        ' to wIdade before ww1(0) is reused for the plan value.
                                        wIdade = ww1(0)
                                        Exit For
                                    End If
                                Next
                                If xRow_DEP Is Nothing Then GoTo NaoCalcula1
                            End If
                            w2 = 0
                            ww1(0) = 0
                            w1 = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))    'codigo do Plano
                            wwsNew(81) = ""
                            If Tipo = "DEPENDENTE" Then
                                wwsNew(81) = RTrim(xRow_DEP("nome"))
                                If Len(wwsNew(81)) > 30 Then
                                    wwsNew(81) = Mid(wwsNew(81), 1, 30)
                                End If
                                ZeroAntes(wIdade, 2)
                                ' Pads the name to 31 columns so the age text lines up, giving for
                                ' example "NAME...   (idade= 07 anos)".
                                wwsNew(81) = RTrim(wwsNew(81)) & Space(31 - Len(RTrim(wwsNew(81)))) & "(idade= " & CampoZero & " anos)"
                            Else
                                Calculo_Idade("FOLHA", "FUNCIONARIO")
                                wIdade = ww1(0)
                            End If
                            ww1(0) = 0
                            ' mPlanos is sorted by op2 then age limit, so the first row of this
                            ' plan whose limit is 999 or at least the age wins. With limits 18, 29
                            ' and 999 and age 25, the 29 row is taken. If nothing matches, ww1(0)
                            ' stays 0.
                            For z2 = 1 To ELPlanos
                                If Val(Mid(mPlanos(z2), 1, 6)) = xRow_TABTAB("acesso") Then
                                    If Val(Mid(mPlanos(z2), 21, 3)) = 999 Then
                                        wwsNew(81) = wwsNew(81) & Mid(RTrim(xRow_TABTAB("nome")), 1, 20) & " para Todas as Idades   "
                                        ww1(0) = Val(Mid(mPlanos(z2), 7, 14))
                                        Exit For
                                    Else
                                        If Val(Mid(mPlanos(z2), 21, 3)) >= wIdade Then
                                            wwsNew(81) = wwsNew(81) & RTrim(xRow_TABTAB("nome")) & " idade até " & Mid(mPlanos(z2), 21, 3) & " anos "
                                            ww1(0) = Val(Mid(mPlanos(z2), 7, 14))
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next z2
                            ' Adds rather than assigns, so several dependents on the same plan
                            ' rubric sum into one movement value.
                            MMOVV(Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), 0) = MMOVV(Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), 0) + ww1(0) ' codigo.......
                            If Opcao = "RESCISAO_CALCULAR" And F10Cliente <> 316 And F10Cliente <> 690 And MMOVV(Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), 0) = 0 Then    'rescisao de 30 dias e somente deu dias a menos -> mas dessas novas regras
                                Dim Dia As Short
                                Dim DiaMes As Short
                                Dia = Val(Mid(xRow_CAD("datademissao"), 7, 2))
                                DiaMes = Val(Mid(FolhaUSU_DataF, 7, 2))
                                MMOVV(Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), 0) = Int(((MMOVV(Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), 0) * Dia) / DiaMes) + 0.5)
                            Else
                                ' Queues the rubric for calculation by appending its code to
                                ' mCALC, with ELCalc as the count.
                                ELCalc = ELCalc + 1 : mCALC(ELCalc) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))     ' tem que ser nessa ordem de drible
                            End If
                            ZeroAntes(xRow_REG("ref1"), 6)
                            ' Keeps the registration's ref1 against the rubric and marks the
                            ' movement origin as "C".
                            MMOVV13(Val(Mid(xRow_TABTAB("textomemo"), 21, 4))) = xRow_REG("ref1")
                            MMOVo(Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), 0) = "C"
                            If Tipo = "FUNCIONARIO" Then
                                ' Fills the first free slot of the three; a fourth or later plan
                                ' overwrites the third slot (83 or 88).
                                If ww1(81) > 0 And ww1(82) > 0 Then
                                    ww1(83) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))
                                Else
                                    If ww1(81) > 0 Then
                                        ww1(82) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))
                                    Else
                                        ww1(81) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))
                                    End If
                                End If
                            Else
                                If Tipo = "DEPENDENTE" Then
                                    If ww1(86) > 0 And ww1(87) > 0 Then
                                        ww1(88) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))
                                    Else
                                        If ww1(86) > 0 Then
                                            ww1(87) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))
                                        Else
                                            ww1(86) = Val(Mid(xRow_TABTAB("textomemo"), 21, 4))
                                        End If
                                    End If
                                End If
                            End If
                            If ww1(0) > 0 Then
                                ' nTabREG is switched to 4 only for the write and restored from
                                ' ww1(77), so the caller's setting survives.
                                ww1(77) = nTabREG : nTabREG = 4
                                wTabReg_Hora = "1200"
                                wTabReg_Registro = xRow_CAD("registro")
                                ' The written record uses op1 1032, op2 the plan, and ref1 the
                                ' value. For dependents ref2 carries the dependent's acesso, and
                                ' campotxt16 is "F" in vacation calculation and "C" otherwise.
                                wTabReg_OP1 = 1032
                                wTabReg_OP2 = xRow_TABTAB("acesso")
                                wTabReg_data1i = "0"
                                wTabReg_data2i = "0"
                                wTabReg_data1f = "0"
                                wTabReg_data2f = "0"
                                wTabReg_Ref1 = ww1(0)
                                wTabReg_Ref2 = 0
                                wTabReg_Ref3 = 0
                                If Tipo = "DEPENDENTE" Then
                                    wTabReg_Ref2 = xRow_DEP("acesso") 'acesso do funcionario da laço acima
                                End If
                                wTabReg_campotxt16 = ""
                                wTabReg_campotxt24 = ""
                                wTabReg_Motivo = 0
                                If Opcao = "FERIAS_CALCULO" Then
                                    wTabReg_campotxt16 = "F"
                                Else
                                    wTabReg_campotxt16 = "C"
                                End If
                                wTabReg_OS = nOS
                                Gravacao_TabREG()
                                nTabREG = ww1(77)
                            End If
                            If Memo > 0 Then
                                If ww1(0) > 0 Then
                                    PONTUA(ww1(0), 2)
                                    Nova_Linha()
                                    ' A zero value produces the not-found line instead, covering
                                    ' both a missing bracket and a plan priced at zero.
                                    mLinhas(ELmLinhas) = Space(18) & wwsNew(81) & " R$ " & Space(12 - Len(wwsNew(1))) & wwsNew(1)
                                Else
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Plano NÃO encontrado ou com VALOR ZERO ou com Data Final ANTES desta Folha"
                                End If
                            End If
                        End If
                    End If
                End If
' Jump target for rows that cannot be priced: a null textomemo or a dependent not found.
NaoCalcula1:
            Next z1
        End If
        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Adds condominium-specific rubrics only for client 2039, in normal payrolls, for employees
    ''' not in situation "D" and with days worked this month.
    ''' </summary>
    Public Sub Calculo_Especial_Condominio()
        Dim wPermiteCond As Short
        wPermiteCond = 0
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo: Calculo_Especial_Condominio"

        If F10CliN = 2039 Then wPermiteCond = 1
        If FolhaUSU_Tipo <> "N" Then wPermiteCond = 0
        If xRow_CAD("situacao") = "D" Then wPermiteCond = 0
        If QtdDiasTrabMes = 0 Then wPermiteCond = 0
        If wPermiteCond = 1 Then
            Leitura_TabFuncao(xRow_CAD("funcaow"))
            p1 = 0
            ' With no function row the flag stays 1, which matches neither branch below, so
            ' nothing is added.
            If xtabFuncao.Rows.Count > 0 Then
                xRow_Funcao = xtabFuncao.Rows(0)
                wPermiteCond = 0
                ' The CBO code picks the rule: 514120 and 517410 share the holiday rule (2), and
                ' 517420 gets the hours rule (3).
                If xRow_Funcao("cbo") = "514120" Then wPermiteCond = 2 'porteiro
                If xRow_Funcao("cbo") = "517410" Then wPermiteCond = 2 'Zelador
                If xRow_Funcao("cbo") = "517420" Then wPermiteCond = 3 'Faxineira
                If wPermiteCond = 2 Then
                    ' Comparing six-digit yyyymm strings orders them like numbers, so the rule
                    ' applies from 201511 onward.
                    If Mid(FolhaUSU_DataI, 1, 6) >= "201511" Then
                        ' Skipped when rubric 88 already has a quantity or was entered in the
                        ' movement, so a manual value is never replaced.
                        If MMOVq(88, 0) = 0 And mselMovAcesso(88, 0) = 0 Then
                            MMOVq(88, 0) = QtdDiasFeriados
                            ' The daily salary is truncated before multiplying, then the amount is
                            ' doubled. Two holiday days at a daily salary of 100.70 give Int(2 *
                            ' 100 + 0.5) * 2 = 400.
                            MMOVV(88, 0) = Int(MMOVq(88, 0) * Int(Valor_Salario_Dia) + 0.5) * 2
                            MMOVo(88, 0) = "C"
                            ELCalc = ELCalc + 1 : mCALC(ELCalc) = 88
                        End If
                    End If
                End If
                'deu errado por causa  do rateio e no ferias 09052018
                If wPermiteCond = 3 Then
                    If Mid(FolhaUSU_DataI, 1, 6) >= "201511" Then
                        If MMOVq(1036, 0) = 0 And mselMovAcesso(1036, 0) = 0 Then
                            ' w1 is the rounded hourly rate over monthly salary plus rubric 68. A
                            ' salary of 1400 with 220 hours gives Int(6.36 + 0.5) = 6.
                            w1 = Int(((Valor_Salario_Mes + MMOVV(68, 0)) / xRow_CAD("horastrabw")) + 0.5)
                            MMOVq(1036, 0) = 700
                            ' The quantity 700 is divided by 100 and the result doubled. With w1 =
                            ' 6 this gives Int(700 * 6 / 100) * 2 = 84.
                            MMOVV(1036, 0) = Int(MMOVq(1036, 0) * w1 / 100) * 2

                            MMOVo(1036, 0) = "C"
                            ELCalc = ELCalc + 1 : mCALC(ELCalc) = 1036
                        End If
                    End If
                End If
            End If
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub


End Module
