Partial Module SR_Gravacao

    '----------------------------------------------------------------------------------------------
    ' Movimento Fixo (4-1, 4-2): a inclusão grava na tabfix cada linha de FrmMFixox.ListMovFixo,
    ' montada por Preenche_ListMovFixo_daTela em colunas fixas (verba 1-4, período 29-47, valor ou
    ' quantidade 48-61, férias 74, afastamento 88, registro 90-97, centro de custo 99-114, local
    ' 116-121, função 123-128, sindicato 130-135, vínculo 137-139, nascimento 140-162, idade
    ' 164-172, admissão 174-196, tempo de serviço 198-206, parcelas 220-221 e 224-225, salário
    ' base 228-254, mês da admissão 257, rescisão 285, filial 312-317); a exclusão apaga o
    ' movimento fixo marcado (acesso na coluna 201 da linha).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabFIX_MovFixo()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabFIX_MovFixo"

        Dim wLinha As String
        Dim wVerba As Integer
        Dim wValor As Long, wQtd As Long
        Dim wFolhaF As Long

        If Opcao = "MOV_FIXO_EXCLUSAO" Then
            If FrmMFixox.ListMovFixo.SelectedIndex < 0 Then
                Call MSGBOX_ROTINA("0500", "MOVIMENTO FIXO MARCADO")
                GoTo Final_Gravacao
            End If
            wLinha = FrmMFixox.ListMovFixo.Text
            Call MSGBOX_ROTINA("1022", "MOVIMENTO FIXO " & RTrim(Mid(wLinha, 1, 60)))
            If Resposta <> vbYes Then GoTo Final_Gravacao
            SQLTEXTO = "DELETE FROM tabfix WHERE acesso = ?"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabfix", "FOLHAnnn", Val(Mid(wLinha, 201, 8)))
            Call Gravacao_LOG(wwTimer3x, Val(Mid(FrmMFixox.ListREG.Text, 1, 8)), "Movimento Fixo Excluído: " & RTrim(Mid(wLinha, 1, 120)))
            FrmMFixox.ListMovFixo.Items.RemoveAt(FrmMFixox.ListMovFixo.SelectedIndex)
            Call MSGBOX_ROTINA("0090", "MOVIMENTO FIXO EXCLUÍDO")
            GoTo Final_Gravacao
        End If

        If FrmMFixox.ListMovFixo.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "MOVIMENTO FIXO NA LISTA  (Incluir na Lista)")
            GoTo Final_Gravacao
        End If

        For Each wItem As Object In FrmMFixox.ListMovFixo.Items
            wLinha = wItem.ToString() & Space(320)
            wVerba = Val(Mid(wLinha, 1, 4))
            Call Texto_NumeroTotal(Mid(wLinha, 52, 10))
            wValor = Val(CampoNumero)
            wQtd = Val(Mid(wLinha, 220, 2))
            ' Verbas of hours or days keep the quantity in qtd and the instalments in valor.
            If Mid(wLinha, 48, 4) = "Qtd " Then
                wQtd = wValor
                wValor = Val(Mid(wLinha, 220, 2))
            End If
            wFolhaF = 999999
            If Mid(wLinha, 29, 5) <> "Tempo" Then wFolhaF = Val(Mid(wLinha, 42, 4) & Mid(wLinha, 39, 2))

            SQLTEXTO = "INSERT INTO tabfix (situacao, registro, verba, valor, qtd, folhai, folhaf, folhaparada, centrocusto, localtrabalho, funcao, sindicato, vinculo, filial, nas_ferias, se_afastado, no_mes_admissao, na_rescisao, datanascimento1, datanascimento2, idade1, idade2, dataadmissao1, dataadmissao2, temposervico1, temposervico2, salariobase1, salariobase2, parcelas_before, lote) VALUES ('A',?,?,?,?,?,?,0,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,0)"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabfix", "FOLHAnnn",
                Val(Mid(wLinha, 90, 8)), wVerba, wValor, wQtd, FolhaUSU, wFolhaF,
                IIf(Mid(wLinha, 99, 6) = "000000", "0", RTrim(Mid(wLinha, 99, 16))),
                Val(Mid(wLinha, 116, 6)), Val(Mid(wLinha, 123, 6)), Val(Mid(wLinha, 130, 6)), Val(Mid(wLinha, 137, 3)),
                IIf(Val(Mid(wLinha, 312, 6)) = 0, "0", Mid(wLinha, 312, 6)),
                Mid(wLinha, 74, 1), Mid(wLinha, 88, 1),
                IIf(Mid(wLinha, 271, 5) = "Propo", "S", "N"), IIf(Mid(wLinha, 298, 5) = "Propo", "S", "N"),
                Gravacao_Data_Linha(Mid(wLinha, 140, 10)), Gravacao_Data_Linha(Mid(wLinha, 153, 10)),
                Val(Mid(wLinha, 164, 3)), Val(Mid(wLinha, 170, 3)),
                Gravacao_Data_Linha(Mid(wLinha, 174, 10)), Gravacao_Data_Linha(Mid(wLinha, 187, 10)),
                Val(Mid(wLinha, 198, 3)), Val(Mid(wLinha, 204, 3)),
                Gravacao_Valor_Linha(Mid(wLinha, 228, 12)), Gravacao_Valor_Linha(Mid(wLinha, 243, 12)),
                Val(Mid(wLinha, 224, 2)))
            Call Gravacao_LOG(wwTimer3x, Val(Mid(wLinha, 90, 8)), "Movimento Fixo Incluído: " & RTrim(Mid(wLinha, 1, 120)))
        Next

        Call MSGBOX_ROTINA("0090", "MOVIMENTO FIXO GRAVADO: " & Str(FrmMFixox.ListMovFixo.Items.Count) & " Linha(s)")
        FrmMFixox.ListMovFixo.Items.Clear()

Final_Gravacao:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' dd/mm/aaaa of a list line as aaaammdd (11/11/1111 and 99/99/9999 stay as the limits).
    Private Function Gravacao_Data_Linha(ByVal wData As String) As String
        Return Mid(wData, 7, 4) & Mid(wData, 4, 2) & Mid(wData, 1, 2)
    End Function

    ' A value of a list line ("9.999.999,99") in cents.
    Private Function Gravacao_Valor_Linha(ByVal wValor As String) As Long
        Call Texto_NumeroTotal(wValor)
        Return Val(CampoNumero)
    End Function

    '----------------------------------------------------------------------------------------------
    ' 3-I-3: the layout of the movement import from Frm400's lines 5 to 10 ("XX a YY": company,
    ' month, year, registration, verba, quantity) in the layout row (tabreg registro 0, op1 31,
    ' op2 1) that Gravacao_TabMOV_Importado reads: campotxt16 "XXYY XXYY XXYY" for the first three,
    ' campotxt24 for the others.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabREG_Layout_Importacao()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabREG_Layout_Importacao"

        Dim wCampos(5) As String
        Dim wLinhas() As Label = {Frm400x.lbl405b, Frm400x.lbl406b, Frm400x.lbl407b, Frm400x.lbl408b, Frm400x.lbl409b, Frm400x.lbl410b}
        For z9 As Integer = 0 To 5
            Call Texto_Numero(wLinhas(z9).Text)
            If Len(CampoNumero) <> 4 Then
                Call MSGBOX_ROTINA("1010", "Posição Inicial/Final (XX a YY) da Linha " & CStr(z9 + 5))
                GoTo Final_Gravacao
            End If
            wCampos(z9) = CampoNumero
        Next

        SQLTEXTO = "DELETE FROM tabreg WHERE registro = 0 AND op1 = 31 AND op2 = 1"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
        SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, campotxt16, campotxt24, os, empresa) VALUES (?,?,?,0,?,31,1,?,?,?,?)"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, FolhaUSU,
            wCampos(0) & " " & wCampos(1) & " " & wCampos(2), wCampos(3) & " " & wCampos(4) & " " & wCampos(5), nOS, Val(Empresa_Codigo))
        Call Gravacao_LOG(wwTimer3x, 0, "Layout da Importação do Movimento: " & wCampos(0) & " " & wCampos(1) & " " & wCampos(2) & " " & wCampos(3) & " " & wCampos(4) & " " & wCampos(5))
        Call MSGBOX_ROTINA("0090", "LAYOUT DA IMPORTAÇÃO GRAVADO")

Final_Gravacao:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
