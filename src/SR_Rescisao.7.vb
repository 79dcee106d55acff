Partial Module SR_Rescisao

    Public Sub Gravacao_HomologNet_XML()

    End Sub

    ''' <summary>
    ''' Applies every ATIVA alimony record of the employee in xRow_CAD. ElselPENSAO ends as the
    ''' count of records whose formula was applied.
    ''' </summary>
    Public Sub Rescisao_Pensao_Alimenticia()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Pensao_Alimenticia"

        ' A simulation never writes the memory log, whatever Memo held before.
        If Simulacao = 1 Then
            Memo = 0
        End If

        ' Both are reset on each call so results from an earlier employee do not carry over.
        ElselPENSAO = 0
        wRS(44) = ""

        If Memo > 0 Then

            Nova_Linha()

            mLinhas(ELmLinhas) = Linha_Tracos

            MemoID = 31290
            ZeroAntes(MemoID, 6)

            Nova_Linha()

            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Pensão Alimentícia - Verificando se existe registro de Pensão neste Funcionário"
            Nova_Linha()
            mLinhas(ELmLinhas) = ""

        End If

        Acesso_TabCAD = xRow_CAD.Item("registro")
        Leitura_TabPensao("ATIVA")

        If xTabPensao.Rows.Count > 0 Then
            Frm200_Mensagem1("Cálculo da Rescisão:  VERIFICANDO PENSÃO ALIMENTÍCIA")
            ElselPENSAO = 0
            For z1 = 0 To xTabPensao.Rows.Count - 1

                xRow_Pensao = xTabPensao.Rows(z1)

                If Memo > 0 Then

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & "Localizei Pensão Alimenticia. Nome = " + xRow_Pensao.Item("nome")

                End If

                ' Formula codes above 2 are looked up in table 7 and that row's textomemo is
                ' applied. Codes up to 2 are passed on directly.
                If xRow_Pensao.Item("formula") > 2 Then
                    '* 2 TIPOS: DEP 22 OU TEXTO MEMO

                    TabTab = 7
                    Acesso_TABTAB = xRow_Pensao.Item("formula")
                    Leitura_TABTAB("A", "")

                    If xTabTab.Rows.Count > 0 Then

                        ' Counted only when the formula row exists. A missing formula is logged
                        ' and not applied.
                        ElselPENSAO = ElselPENSAO + 1

                        xRow_TABTAB = xTabTab.Rows(0)

                        Calculo_Pensao_Alimenticia(xRow_TABTAB.Item("textomemo"))

                        ' Runs after the calculation because it overwrites CampoZero, which then
                        ' holds this record's acesso for wRS(44).
                        ZeroAntes(xRow_Pensao.Item("acesso"), 6)

                        ' Codes are appended with no separator, and only for formulas found in
                        ' table 7.
                        wRS(44) = wRS(44) & CampoZero

                    Else

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) & "ATENÇÃO - ERRO: Fórmula da Pensão NÃO encontrada"
                        End If

                    End If

                Else
                    ElselPENSAO = ElselPENSAO + 1

                    '* DEPENDENTE 21
                    ZeroAntes(xRow_Pensao.Item("formula"), 6)

                    ' Passes the CampoZero just set from the formula code.
                    Calculo_Pensao_Alimenticia(CampoZero)

                End If
            Next
        Else

            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Nenhuma Pensão Registrada"
            End If

        End If

        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If

        ' Clamped so an unbalanced exit cannot make the index negative.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
