' Procedures that drive payroll and licensing screens through shared global state: they lock or
' unlock the verba form, summarise an employee's alimony records, compute a vacation end date,
' rotate the salary type against parameter 301, and fill the license purchase form. Each procedure
' raises ELLocal and writes its name into LocalPro on entry, then lowers it on exit, so LocalPro
' holds the current call chain. Results travel through shared buffers rather than return values:
' after PONTUA the code reads wwsNew(1), after ZeroAntes CampoZero, after BarraData or
' Data_Xdias_Data wd. Each buffer must be read right after its call, before the next helper
' overwrites it. The license procedure reads xRow_CLI, xRow_EMP and xTabEmpresas, keeps counts and
' credit in ww1, and shows FrmComprarx only after all labels are filled.
Partial Module SR_EvitaDUP
    Public Sub EvitaDUP_Verba_Menor_1000(Posicao As String)
        '--------------------------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        ' The name is stored at the newly raised depth, so LocalPro(ELLocal) names the innermost
        ' running procedure until the decrement at the end pops it.
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Verba_Menor_1000"
        '---------------------------------------------------------------------------------------------
        With FrmVerbax
            ' Posicao is a String assigned to Boolean properties, so VB converts it implicitly; it
            ' must be text such as "True"/"False" or a number, or the assignment raises a cast
            ' error.
            .gbSinal.Enabled = Posicao
            .gbUnidade.Enabled = Posicao
            .gb3.Enabled = Posicao
            .gb5.Enabled = Posicao
            .gbFerias.Enabled = Posicao
            .gbRescisao.Enabled = Posicao
            .gb13.Enabled = Posicao
            .gb13a.Enabled = Posicao
            .gbOutros.Enabled = Posicao
            ' The save and base-verba buttons are hidden instead of disabled, so locking removes
            ' them from view rather than greying them out.
            .cmdGravar.Visible = Posicao
            .cmdVerbasBase.Visible = Posicao
            .cmdLimparVerbasBase.Visible = Posicao
            .cmdEsocial.Enabled = Posicao
            .gbContas.Enabled = Posicao
        End With
        '-----------------------------------------------------------------------------------
        ELLocal = ELLocal - 1
        ' Clamping keeps the depth from going negative, so the next entry writes LocalPro at index
        ' 1 or above.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub EvitaDUP_Checando_Pensao_Alimenticia()
        '--------------------------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Checando_Pensao_Alimenticia"
        '---------------------------------------------------------------------------------------------
        Acesso_TabCAD = xRow_CAD("registro")
        Call Leitura_TabPensao("A")
        ' Both summary buffers are cleared first so text from an earlier employee never survives;
        ' only wwsNew(22) is rebuilt here.
        wwsNew(22) = ""
        wwsNew(23) = ""
        If xTabPensao.Rows.Count > 0 Then
            ' The count prefix appears only for two or more records; Str puts a leading space
            ' before a positive number, so two records start the text with " 2 Pensões:".
            If xTabPensao.Rows.Count > 1 Then wwsNew(22) = Str(xTabPensao.Rows.Count) & " Pensões:"
            'campos desconto
            '    Percentual Salário %: xRows(i)("perdesconto")
            '    Valor Fixo: xRows(i)("valorfixo")
            '    Salários Mínimos: xRows(i)("qtdsm")
            For i As Int16 = 0 To xTabPensao.Rows.Count - 1
                xRow_Pensao = xTabPensao.Rows(i)
                ' Each record contributes one kind only, in priority order: percentage, then fixed
                ' value, then minimum wages. A record with all three at zero adds nothing.
                ' Example: rows with perdesconto 30 and with valorfixo 500 give " 2 Pensões:" plus
                ' PONTUA's text for 30, "%   ", then "Valor Fixo".
                If xRow_Pensao("perdesconto") > 0 Then
                    Call PONTUA(xRow_Pensao("perdesconto"), 2)
                    wwsNew(22) = wwsNew(22) & wwsNew(1) & "%   "
                ElseIf xRow_Pensao("valorfixo") > 0 Then
                    wwsNew(22) = wwsNew(22) & "Valor Fixo"
                ElseIf xRow_Pensao("qtdsm") > 0 Then
                    Call PONTUA(xRow_Pensao("qtdsm"), 2)
                    wwsNew(22) = wwsNew(22) & wwsNew(1) & " Sal.Minimo"
                End If
            Next
        Else
            ' With no records the summary holds the flag " NÃO ", padded with spaces.
            wwsNew(22) = " NÃO "
        End If
        '-----------------------------------------------------------------------------------
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub EvitaDUP_FrmFerias1_TxtQtdDIAS()
        '------------------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_FRMFERIAS1_TXTQTDDIAS"
        '------------------------------------------------------------------------------------
        ELww = 0
        ' Teste_Erro_FrmFerias1 sets ERRO; "E" means the inputs failed validation, and the
        ' end-date label is blanked instead.
        Call Teste_Erro_FrmFerias1(11)
        If ERRO <> "E" Then
            Call Texto_Numero(FrmFerias1x.txtFerias_DataI_Gozo.Text)
            ' The start date text is converted into CampoNumero, then quantity minus one is added
            ' so the range counts the first day: 30 days starting on day 1 end on day 30.
            Call Data_Xdias_Data(CampoNumero, Val(FrmFerias1x.txtQtdDias.Text) - 1, "N")
            wwsNew(1) = wd
            ' The raw result is copied to wwsNew(1) first because BarraData writes its formatted
            ' output back into wd, which then fills the label.
            Call BarraData(wwsNew(1), "I")
            FrmFerias1x.lblFerias_DataF_Gozo2.Text = wd
        Else
            FrmFerias1x.lblFerias_DataF_Gozo2.Text = ""
        End If
        '-------------------------------------------------------------------------------
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub EvitaDUP_Tipo_de_Salario_Parametro()
        '-------------------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Tipo_de_Salario_FrmFun2"
        '------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------
        '301-SETOR - Tipo Salario no Parâmetro: (D)iarista, (H)orista, (M)ensalista [pode haver mais de 1]
        '-------------------------------------------------------------------------------------------------------
        If RTrim(mPara1(301)) = "M" Then wwsNew(1) = "M = MENSALISTA"
        If RTrim(mPara1(301)) = "D" Then wwsNew(1) = "D = DIARISTA"
        If RTrim(mPara1(301)) = "H" Then wwsNew(1) = "H = HORISTA"
        ' Style 64 is the information icon; the procedure only informs and changes nothing.
        Call MsgBox("Parâmetro 301:  Tipo Salário válido apenas " & wwsNew(1) & Space(15) & vbLf & vbLf & "NÃO TEM O QUE ALTERAR", 64, "Mensagem 10255:  Tipo Salário apenas com opção " & wwsNew(1))
        '-------------------------------------------------------------------------------------------------------
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub EvitaDUP_Tipo_de_Salario_FrmFun2()
        '------------------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Tipo_de_Salario_FrmFun2"
        '------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------
        '301-SETOR - Tipo Salario no Parâmetro: (D)iarista, (H)orista, (M)ensalista [pode haver mais de 1]
        '-------------------------------------------------------------------------------------------------------
        Dim ww0 As Int16 = 0
        ' The letter is read at position 18 because "Tipo de Salário: " is 17 characters long, so
        ' the character after it is the current type code.
        If Mid(FrmFun2x.ListVariavel2.Text, 18, 1) = "M" Then
            '------------------------------------------------------------------------------------
            '1. Todos menos o Mensalista - VER SE HÁ O TIPO HORISTA
            '------------------------------------------------------------------------------------
            For z = 1 To Len(RTrim(mPara1(301)))
                If Mid(mPara1(301), z, 1) = "H" Then
                    ' The salary-type entry is expected at index 4; RemoveAt drops it and Add
                    ' appends the new text at the end, which is index 4 again only when the list
                    ' had five items.
                    FrmFun2x.ListVariavel2.Items.RemoveAt(4)
                    FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: H - Horista")
                    ww0 = 1
                    Exit For
                End If
            Next
            '------------------------------------------------------------------------------------
            '2. Caso NÃO: Havia D, H, M - Definir o primeiro diferente de "M"
            '------------------------------------------------------------------------------------
            If ww0 = 0 Then
                For z = 1 To Len(Len(RTrim(mPara1(301))))
                    If Mid(mPara1(301), z, 1) = "D" Then
                        FrmFun2x.ListVariavel2.Items.RemoveAt(4)
                        FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: D - Diarista")
                        ww0 = 1
                        Exit For
                    End If
                Next
            End If
            '------------------------------------------------------------------------------------
        ElseIf Mid(FrmFun2x.ListVariavel2.Text, 18, 1) = "H" Then
            '------------------------------------------------------------------------------------
            '1. Todos menos o Horista - VER SE HÁ O TIPO DIARISTA
            '------------------------------------------------------------------------------------
            For z = 1 To Len(RTrim(mPara1(301)))
                If Mid(mPara1(301), z, 1) = "D" Then
                    FrmFun2x.ListVariavel2.Items.RemoveAt(4)
                    FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: D - Diarista")
                    ww0 = 1
                    Exit For
                End If
            Next
            '------------------------------------------------------------------------------------
            '2. Caso NÃO: Havia D, H, M - Definir o primeiro diferente de "H"
            '------------------------------------------------------------------------------------
            If ww0 = 0 Then
                For z = 1 To Len(RTrim(mPara1(301)))
                    If Mid(mPara1(301), z, 1) = "M" Then
                        FrmFun2x.ListVariavel2.Items.RemoveAt(4)
                        FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: M - Mensalista")
                        ww0 = 1
                        Exit For
                    End If
                Next
            End If
            '------------------------------------------------------------------------------------
        ElseIf Mid(FrmFun2x.ListVariavel2.Text, 18, 1) = "D" Then
            '------------------------------------------------------------------------------------
            '1. Todos menos o Diarista - VER SE HÁ O TIPO MENSALISTA
            '------------------------------------------------------------------------------------
            For z = 1 To Len(Len(RTrim(mPara1(301))))
                If Mid(mPara1(301), z, 1) = "M" Then
                    FrmFun2x.ListVariavel2.Items.RemoveAt(4)
                    FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: M - Mensalista")
                    ww0 = 1
                    Exit For
                End If
            Next
            '------------------------------------------------------------------------------------
            '2. Caso NÃO: Havia D, H, M - Definir o primeiro diferente de "D"
            '------------------------------------------------------------------------------------
            If ww0 = 0 Then
                For z = 1 To Len(Len(RTrim(mPara1(301))))
                    If Mid(mPara1(301), z, 1) = "H" Then
                        FrmFun2x.ListVariavel2.Items.RemoveAt(4)
                        FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: H - Horista")
                        Exit For
                    End If
                Next
            End If
            '------------------------------------------------------------------------------------
        End If
        '-------------------------------------------------------------------------------------------------------
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub EvitaDUP_Comprar_Licenca()
        '--------------------------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Comprar_Licenca"
        '---------------------------------------------------------------------------------------------
        Call EvitaDUP_Aviso_em_Processamento(1, "Lendo e Calculando a sua Licença Atual")
        '-------------------------------------------------------------------------------------------------
        ww1(0) = xRow_EMP("codigo")
        Call Leitura_TabEmpresas(0, "codigo")
        ' ww1(151) counts the companies in use: every loaded row whose trimmed fax field differs
        ' from the fixed value is counted.
        ww1(151) = 0
        If xTabEmpresas.Rows.Count > 0 Then
            For i As Int16 = 0 To xTabEmpresas.Rows.Count - 1
                xRow_EMP = xTabEmpresas.Rows(i)
                If RTrim(xRow_EMP("fax")) <> "550000000000" Then ww1(151) = ww1(151) + 1
            Next
        End If
        Call Leitura_TabEmpresas(Str(ww1(0)), "codigo")
        ' Row 0 is taken directly, so the re-read by the saved code must return at least one row.
        xRow_EMP = xTabEmpresas.Rows(0)
        Call Preenche_Help_MENU()
        '------------------------------------------------------------------------------------------
        Call BarraData(xRow_CLI("datafinal"), "I")
        FrmComprarx.lblAtual_DataFinal.Text = "Data Final desta Licença: " & wd
        'EMPRESAS: quantidade de empresas / já usadas
        '-----------------------------------------------------------------------------------------------------------------
        Call ZeroAntes(xRow_CLI("empresas_qtd"), 4)
        wwsNew(11) = CampoZero
        Call ZeroAntes(ww1(151), 4)
        wwsNew(12) = CampoZero
        Call ZeroAntes(xRow_CLI("empresas_qtd") - ww1(151), 4)
        wwsNew(13) = CampoZero
        If xRow_CLI("empresas_qtd") - ww1(151) < 0 Then wwsNew(13) = "ZERO"
        FrmComprarx.lblAtual_Empresas.Text = "Quantidade de Empresas: .....: " & wwsNew(11) & " usando: " & wwsNew(12) & " disponível: " & wwsNew(13)
        'Funcionários....:99
        Call Funcionarios_Contagem_Total()
        ' Funcionarios_Contagem_Total leaves the employee total in ww1(0), replacing the company
        ' code that is no longer needed; ww1(152) keeps a copy.
        ww1(152) = ww1(0) 'contagem total de funcionários
        '----------------------------------------------------------------------------------------------------------------
        Call ZeroAntes(xRow_CLI("funcionarios_qtd"), 4)
        wwsNew(11) = CampoZero
        Call ZeroAntes(ww1(0), 4)
        wwsNew(12) = CampoZero
        Call ZeroAntes(xRow_CLI("funcionarios_qtd") - ww1(0), 4)
        wwsNew(13) = CampoZero
        ' More employees in use than contracted shows "0 (Nenhum)" instead of a negative padded
        ' number.
        If xRow_CLI("funcionarios_qtd") - ww1(0) < 0 Then wwsNew(13) = "0 (Nenhum)"
        FrmComprarx.lblAtual_Funcionarios.Text = "Quantidade de Funcionários...: " & wwsNew(11) & " usando: " & wwsNew(12) & " disponível: " & wwsNew(13)
        ' The client number is padded to six digits for display.
        Call ZeroAntes(F10CliN, 6)
        FrmComprarx.lblNumeroCliente.Text = "Seu Número no Lannelor: " & CampoZero
        Call Leitura_TabEmpresas(Empresa_Codigo, "")
        Call Pausa(1)
        ' xRow_EMP is set back to the active company, so later code sees that company rather than
        ' the one restored above.
        xRow_EMP = xTabEmpresas.Rows(0)
        '-----------------------------------------------------------------------------------------
        ww1(11) = xRow_CLI("empresas_qtd")
        ww1(12) = xRow_CLI("funcionarios_qtd")
        ww1(13) = 1
        '--------------------------------------------------------------------------------------------
        'Atribuir data final da última competência como data final, caso faltem meses a mais
        '--------------------------------------------------------------------------------------------
        wwsNew(33) = Mid(HojeInvertido, 1, 6) & "31"
        If Mid(HojeInvertido, 5, 2) = "02" Then wwsNew(33) = Mid(HojeInvertido, 1, 6) & "28"
        If Mid(HojeInvertido, 5, 2) = "04" Or
            Mid(HojeInvertido, 5, 2) = "06" Or
            Mid(HojeInvertido, 5, 2) = "09" Or
            Mid(HojeInvertido, 5, 2) = "11" Then wwsNew(33) = Mid(HojeInvertido, 1, 6) & "30"
        '--------------------------------------------------------------------------------------------
        Call Data_Qtd_AnoMes_Entre_2Datas(wwsNew(33), xRow_CLI("datafinal"), "II", "N")
        w1 = Val(wwsNew(1)) * 12 + Val(wwsNew(2))
        '----------------------------------------------------------------------------------------------------------------
        If Not Mid(xRow_CLI("datafinal"), 1, 6) > Mid(HojeInvertido, 1, 6) Then
            '----------------------------------------------------------------------------------------------------------------
            'Não vai mais adiantar complementar com créditos
            '----------------------------------------------------------------------------------------------------------------
            w1 = 0
            ww1(101) = 0 ' vai mandar preço total, não haverá complemento com créditos, apenas abatimento para o próximo pagamento
        Else
            'Qautidade não prevista (na tabela Pacotes3) e caso não seja de manutenção (igual a 0): Soma o pacote inicial não coberto
            '------------------------------------------------------------------------------------------------------------------------
            If ww1(11) = 99 And ww1(12) = 999 Then
                ww1(101) = 0 'Funcionário removido, não tem mais o que complementar, apenas usar toda a licença
            Else
                ' Calculo_Preco runs only when both quantity boxes hold positive numbers; whatever
                ' ww1(101) then holds is floored at zero below.
                If Val(FrmComprarx.txtEmpresas.Text) > 0 And Val(FrmComprarx.txtFuncionarios.Text) > 0 Then
                    '--------------------------------------------------------------------------------------------------------------------------------
                    'Faz a conversão de qual pacote de maior valor seria coberto pela quantidade que não está prevista na tabela original de pacotes
                    '-------------------------------------------------------------------------------------------------------------------------------
                    Call Calculo_Preco()
                End If
            End If
            '------------------------------------------------------------------------------------------------------------------------
            If ww1(101) < 0 Then ww1(101) = 0
        End If
        '--------------------------------------------------
        If F10CliN = 1401 Then ww1(101) = 0
        If F10CliN = 1506 Then ww1(101) = 0
        If F10CliN = 1577 Then ww1(101) = 0
        If F10CliN = 1777 Then ww1(101) = 0
        '-----------------------------------------------------------------
        'Valor (Crédito), DataLimite, Valor(Final) - 24 a 26
        '------------------------------------------------------------------
        If ww1(101) > 0 Then
            Call PONTUA(ww1(101), 2)
            FrmComprarx.lblCredito.Text = wwsNew(1) 'em seguida, mensagem os créditos
        Else
            FrmComprarx.lblCredito.Visible = False
        End If
        '-------------------------------------------------------------------------------------------------------------------
        FrmComprarx.gbSimulacoes.Visible = True
        ' The simulation labels are blanked so values from an earlier opening of the form do not
        ' remain.
        FrmComprarx.lblValor2.Text = ""
        FrmComprarx.lblDataLimite2.Text = ""
        FrmComprarx.lblValorFinal2.Text = ""
        FrmComprarx.lblValorCredito1.Visible = True
        FrmComprarx.lblValorCredito2.Visible = True
        If ww1(101) > 0 Then
            Call PONTUA(ww1(101), 2)
            FrmComprarx.lblCredito.Text = "Você tem um crédito de R$ " & wwsNew(1) & " e será abatido nesta compra"
            FrmComprarx.lblCredito.Visible = True
            FrmComprarx.lblValorCredito2.Text = wwsNew(1)
        End If
        FrmComprarx.txtEmpresas.Enabled = True
        FrmComprarx.lblemail.Visible = False
        FrmComprarx.txtEmail.Visible = False
        FrmComprarx.cmdCodigoCompra.Visible = False
        '--------------------------------------------------------------------------------------------------------------------
        FrmComprarx.txtFuncionarios.Enabled = True
        '--------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------
        'Limpa quando já tinha tentado antes e mudou checkbox
        '---------------------------------------------------------
        FrmComprarx.chkPgMes.Checked = False
        FrmComprarx.chkPgTrimestre.Checked = False
        FrmComprarx.chkPgSemestre.Checked = False
        FrmComprarx.chkPgAno.Checked = False
        Call EvitaDUP_Aviso_em_Processamento(0, "")
        FrmComprarx.Show()
        FrmComprarx.Visible = True
        ' Focus is set after Show and Visible because a control on a hidden form cannot take
        ' focus.
        FrmComprarx.txtEmpresas.Focus()
        '----------------------------------------------------------------------------
        If F10CliN = 1401 Or F10CliN = 1414 Or F10CliN = 1506 Or F10CliN = 1577 Or F10CliN = 1777 Then
            '--------------------------------------------------------------------------------------------------
            If F10CliN = 1401 Then
                'Empresas..: 20
                'Funcionários..: 100
                FrmComprarx.txtEmpresas.Text = "20"
                FrmComprarx.txtFuncionarios.Text = "100"
                FrmComprarx.chkPgMes.Checked = True
            ElseIf F10CliN = 1414 Then
                'Empresas..: 22
                'Funcionários..: 150
                FrmComprarx.txtEmpresas.Text = "22"
                FrmComprarx.txtFuncionarios.Text = "150"
                FrmComprarx.chkPgMes.Checked = True
            ElseIf F10CliN = 1506 Then
                'Empresas..: 35
                'Funcionários..: 100
                FrmComprarx.txtEmpresas.Text = "35"
                FrmComprarx.txtFuncionarios.Text = "100"
                FrmComprarx.chkPgMes.Checked = False
                FrmComprarx.chkPgTrimestre.Checked = True
            ElseIf F10CliN = 1577 Then
                'Empresas..: 3
                'Funcionários..: 50
                FrmComprarx.txtEmpresas.Text = "3"
                FrmComprarx.txtFuncionarios.Text = "50"
                FrmComprarx.chkPgMes.Checked = False
                FrmComprarx.chkPgTrimestre.Checked = True
            ElseIf F10CliN = 1777 Then
                'Empresas..: 2
                'Funcionários..: 100
                FrmComprarx.txtEmpresas.Text = "2"
                FrmComprarx.txtFuncionarios.Text = "100"
                FrmComprarx.chkPgMes.Checked = True
                FrmComprarx.chkPgTrimestre.Checked = False
            End If
            ' Extension is cleared and every period box and quantity box is disabled, so the
            ' preset purchase cannot be edited.
            FrmComprarx.chkProrrogar.Checked = False
            FrmComprarx.chkPgMes.Enabled = False
            FrmComprarx.chkPgTrimestre.Enabled = False
            FrmComprarx.chkPgSemestre.Enabled = False
            FrmComprarx.chkPgAno.Enabled = False
            FrmComprarx.txtEmpresas.Enabled = False
            FrmComprarx.txtFuncionarios.Enabled = False
            '-------------------------------------------------------------------------------
            FrmComprarx.lblValorCredito2.Text = ""
            ' The final value copies lblValor2 as it stands at this point, with the credit label
            ' cleared, so no credit is deducted.
            FrmComprarx.lblValorFinal2.Text = FrmComprarx.lblValor2.Text
            '------------------------------------------------------------------
            FrmComprarx.lblemail.Visible = True
            FrmComprarx.txtEmail.Visible = True
            FrmComprarx.cmdCodigoCompra.Visible = True
        End If
        '--------------------------------------------------------------------------------------------
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
