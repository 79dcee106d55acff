''' <summary>
''' Menu 2-1 (Férias) from the main menu, on Folha_de_Teste's company (March 2024): the vacation
''' periods typed in 2-1-1, the vacation calculation of 2-1-4 and its receipt (2-1-5).
''' </summary>
Public Class FeriasTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ''' <summary>Menu 2-1-1 with the employees wRegistros marked in the selection.</summary>
    Friend Shared Function Informar_Ferias(wMenu As Frm200, ParamArray wRegistros() As Integer) As FrmFerias1
        wMenu.Menu_Eventuais_FERIAS_INFORMANDO.PerformClick()
        Dim wSel = Declara.FrmRegSelx
        For i = 0 To wSel.ListRegs.Items.Count - 1
            wSel.ListRegs.SetItemChecked(i, wRegistros.Contains(CInt(Val(Mid(wSel.ListRegs.Items(i).ToString(), 1, 8)))))
        Next
        wSel.cmdSelecao.PerformClick()
        Return Declara.FrmFerias1x
    End Function

    Friend Shared Sub Gozo(wTela As FrmFerias1, wInicio As String, wDias As String)
        wTela.txtFerias_DataI_Gozo.Text = wInicio
        wTela.txtQtdDias.Text = wDias
        wTela.cmdGravar.PerformClick()
    End Sub

    ''' <summary>The vacations (tabreg 3) of an employee: "gozo aquisitivo" as yyyymmdd pairs.</summary>
    Friend Shared Function Ferias_de(wRegistro As Integer) As List(Of String)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3 AND registro = ? ORDER BY data1i", "tabreg", "FOLHAnnn", wRegistro)
        Return Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("data1i") & "-" & r("data1f") & " " & r("data2i") & "-" & r("data2f") & " " & r("folha"))).ToList()
    End Function

    ' 2-1-1: both employees chosen; the screen asks for each one in turn. ANA's first acquisition
    ' period runs from her admission (06/01/2020) for a year; BRUNO's from 01/08/2023.
    <Fact>
    Public Sub Informando_as_ferias_de_dois_funcionarios()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            Dim wTela = Informar_Ferias(wMenu, 1, 2)
            Assert.Contains("ANA SOUZA", wTela.Text)
            Gozo(wTela, "11/03/2024", "20")
            Assert.Contains("BRUNO LIMA", wTela.Text)
            Gozo(wTela, "01042024", "10")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("OPERAÇÃO FINALIZADA"))
        Assert.Equal({"20240311-20240330 20200106-20210105 202403"}, Ferias_de(1))
        Assert.Equal({"20240401-20240410 20230801-20240731 202403"}, Ferias_de(2))
        Fechar_Telas()
    End Sub

    ' The checks of the screen: the start left empty, a start before the admission and a period
    ' that falls on vacations already recorded save nothing and keep the screen on the employee.
    <Fact>
    Public Sub Ferias_recusadas_sem_inicio_antes_da_admissao_ou_sobre_outras_ferias()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (2, 202402, 3, 1, '20240304', '20240313', '20230801', '20240731')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            Dim wTela = Informar_Ferias(wMenu, 2)
            Gozo(wTela, "", "10")
            Gozo(wTela, "01/07/2023", "10")
            Gozo(wTela, "10/03/2024", "10")
            Assert.True(wTela.Visible)
        End Using
        Assert.Equal(3, Mensagens.Count)
        Assert.Contains("Campo Obrigatório", Mensagens(0))
        Assert.Contains("ANTERIOR à ADMISSÃO", Mensagens(1))
        Assert.Contains("coincide com FÉRIAS", Mensagens(2))
        Assert.Single(Ferias_de(2))
        Fechar_Telas()
    End Sub
    ''' <summary>ANA's vacation from 11/03/2024 for 20 days, calculated by menu 2-1-4.</summary>
    Friend Shared Sub Calcular_Ferias_da_Ana(wMenu As Frm200)
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202403, 3, 1, '20240311', '20240330', '20230106', '20240105')", "tabreg", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_FERIAS_CALCULO.PerformClick()
            Dim wSel = Declara.FrmRegSelx
            Assert.Equal({"00000001 - ANA SOUZA"}, wSel.ListRegs.Items.Cast(Of String).Select(Function(i) RTrim(i)))
            wSel.ListRegs.SetItemChecked(0, True)
            wSel.cmdSelecao.PerformClick()
        End Using
    End Sub

    ' 2-1-4: ANA's 20 days from 11/03/2024 at 5.000,00 a month (Preenche_INSS_IRRF of 03/2024, as
    ' in CalculoTestes): 5.000,00 x 20 / 30 = 3.333,33 (40) and a third, 1.111,11 (42); INSS on
    ' 4.444,44 = 105,90 + 112,92 + 160,00 + 444,41 x 14% (62,21) = 441,03 (103); IRRF base
    ' 4.444,44 - 564,80 = 3.879,64 (below 4.444,44 - 441,03): x 22,5% - 662,77 = 210,14 (121).
    <Fact>
    Public Sub Calculo_das_ferias_com_um_terco_INSS_e_IRRF()
        Call Calcular_Ferias_da_Ana(Abrir_Menu_Principal())
        Assert.Contains(Mensagens, Function(m) m.Contains("OPERAÇÃO FINALIZADA"))
        Dim wEsperado As New Dictionary(Of Integer, Long) From {{40, 333333}, {42, 111111}, {103, 44103}, {121, 21014}}
        Assert.Equal(wEsperado.OrderBy(Function(v) v.Key), Verbas(1, "F").OrderBy(Function(v) v.Key))
        Dim wTot = Total(1, "F")
        Assert.Equal(444444.0, CDbl(wTot("valor_base_inss2")))
        Assert.Equal(444444.0 - 44103 - 21014, CDbl(wTot("valor_liquido")))
        Fechar_Telas()
    End Sub

    ' The month calculated after the vacation (5-2): ANA works 10 days (1.666,67, verba 2); the INSS
    ' of the month is that of 1.666,67 + the vacation's base 4.444,44 = 6.111,11 (105,90 + 112,92
    ' + 160,00 + 2.111,08 x 14% = 674,37) less the 441,03 already withheld on the vacation.
    ' BRUNO, paid by the hour (R$ 10,00 x 220 h), on vacation from 11/03 to 20/03: his weekly rest
    ' (24) is 2.200,00 x 4 rest days / the 17 working days left outside the vacation = 517,65.
    <Fact>
    Public Sub Folha_do_mes_desconta_o_INSS_ja_retido_nas_ferias()
        Call Calcular_Ferias_da_Ana(Abrir_Menu_Principal())
        Gravar("UPDATE tabcad SET tiposalw = 'H', salariow = 1000 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (2, 202403, 3, 1, '20240311', '20240320', '20230801', '20240731')", "tabreg", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wAna = Verbas(1, "N")
        Assert.Equal(166667L, wAna(2))
        Assert.Equal(67437L - 44103L, wAna(101))
        Assert.False(wAna.ContainsKey(120))
        Assert.Equal(51765L, Verbas(2, "N")(24))
        Fechar_Telas()
    End Sub

    ' 2-1-5: the receipt of the vacation, once the month is calculated (the receipts ask for it).
    ' Frm400's start runs the company loop, whose end (Load_Frm200) empties the pages until the
    ' shared-state part mends it: the loop's body is run here.
    <Fact>
    Public Sub Recibo_de_ferias_impresso()
        Dim wMenu = Abrir_Menu_Principal()
        Call Calcular_Ferias_da_Ana(wMenu)
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
            wMenu.Menu_Eventuais_FERIAS_RECIBO.PerformClick()
            Assert.Equal("RELATO_CONTRACHEQUE_FERIAS", Declara.Opcao)
            Call SR_Imprimir.Imprimir_ContraCheque()
            Call SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"RECIBO DE FERIAS", "ANA SOUZA", "11/03/2024 a 30/03/2024", "0040       FERIAS (Férias)", "20", "1/3 FERIAS", "3.333,33", "1.111,11", "441,03", "210,14", "3.793,27"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("BRUNO", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-1-9: ANA's calculated vacation cancelled takes its calculation with it (tabmov and tabtotal
    ' F), so 5-2 pays her the whole month (5.000,00) and no vacation.
    <Fact>
    Public Sub Ferias_calculadas_canceladas()
        Dim wMenu = Abrir_Menu_Principal()
        Call Calcular_Ferias_da_Ana(wMenu)
        Assert.NotEmpty(Verbas(1, "F"))
        wMenu.Menu_Eventuais_FERIAS_CANCELANDO.PerformClick()
        Using Responder("Sim", "OK", "OK", "OK")
            Call Marcar_e_Confirmar("ANA SOUZA")
            Call Calcular_Folha()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Férias CANCELADAS"))
        Assert.Empty(Ferias_de(1))
        Assert.Empty(Verbas(1, "F"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = 1 AND folhatipo = 'F'", "tabtotal", "FOLHAnnn")
        Assert.Equal(0, Declara.xTabTOTAL.Rows.Count)
        Assert.Equal(500000L, Verbas(1, "N")(1))
        Fechar_Telas()
    End Sub

    ' 2-1-5 in 12/2026: BRUNO's 30 days from 01/12/2026 at 4.800,00 and a third (6.400,00), the
    ' month calculated after them: the receipt's line of bases shows the vacation's INSS base
    ' (6.400,00), not the month's, which holds it, added to it (12.800,00).
    <Fact>
    Public Sub Recibo_de_ferias_com_as_bases_das_ferias()
        Call RescisaoEventuaisTestes.Folha_de_Dezembro_de_2026()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (2, 202612, 3, 1, '20261201', '20261230', '20250801', '20260731')", "tabreg", "FOLHAnnn")
        Dim wMenu = RescisaoEventuaisTestes.Menu_de_Dezembro()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK")
            wMenu.Menu_Eventuais_FERIAS_CALCULO.PerformClick()
            Declara.FrmRegSelx.ListRegs.SetItemChecked(0, True)
            Declara.FrmRegSelx.cmdSelecao.PerformClick()
            Call Calcular_Folha()
            wMenu.Menu_Eventuais_FERIAS_RECIBO.PerformClick()
            Call SR_Imprimir.Imprimir_ContraCheque()
            Call SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        End Using
        Assert.Equal(640000.0, CDbl(Total(2, "F")("valor_base_inss1")))
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("BRUNO LIMA", wTexto)
        Assert.Contains("Base INSS", wTexto)
        Assert.Matches("4\.800,00 +6\.400,00", wTexto)
        Assert.DoesNotContain("12.800,00", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-1-3-2: the extra movement typed for ANA's vacation is listed and deleted.
    <Fact>
    Public Sub Movimento_extra_das_ferias_alterado()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f) VALUES (1, 202403, 3, 1, '20240311', '20240330')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 32, 'F', 1, 0, 0, 15000, 0, 'M')", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 32, 'N', 1, 0, 0, 9000, 0, 'M')", "tabmov", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_FERIAS_MOV_Alteracao.PerformClick()
        Call Escolher_Funcionario(1)
        Dim wTela = Declara.FrmMovAx
        Assert.True(wTela.Visible)
        wTela.cmdMostrar.PerformClick()
        Assert.Equal(1, wTela.ListChkMOV.Items.Count)
        Assert.Contains("150,00", wTela.ListChkMOV.Items(0).ToString())
        wTela.ListChkMOV.SetItemChecked(0, True)
        Using Responder("Sim")
            wTela.cmdExcluir.PerformClick()
        End Using
        Assert.Equal(0, wTela.ListChkMOV.Items.Count)
        Assert.False(Verbas(1, "F").ContainsKey(32))
        Assert.Equal(9000L, Verbas(1, "N")(32))
        Fechar_Telas()
    End Sub

    ' 2-1-7-2: of ANA's two old vacations, the one marked is deleted.
    <Fact>
    Public Sub Ferias_antigas_excluidas()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202107, 3, 1, '20210701', '20210730', '20200106', '20210105')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202207, 3, 1, '20220701', '20220730', '20210106', '20220105')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO.PerformClick()
        Call Escolher_Funcionario(1)
        Assert.Equal(2, Declara.FrmListx.ListSele.Items.Count)
        Using Responder("Sim", "OK")
            Call Marcar_e_Confirmar("01/07/2021")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("EXCLUÍDO"))
        Assert.Equal({"20220701-20220730 20210106-20220105 202207"}, Ferias_de(1))
        Fechar_Telas()
    End Sub

    ' 2-1-7-3: ANA's first vacation split in two parts of 15 days (July and December 2021): the
    ' second part, recorded with the second acquisition period, gets the first as its other part
    ' (the vacation of 2022 is the second period's).
    <Fact>
    Public Sub Periodo_aquisitivo_ajustado()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202107, 3, 1, '20210701', '20210715', '20200106', '20210105')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202112, 3, 1, '20211201', '20211215', '20210106', '20220105')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202207, 3, 1, '20220701', '20220730', '20210106', '20220105')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO.PerformClick()
        Call Escolher_Funcionario(1)
        Using Responder("OK")
            Call Marcar_e_Confirmar("Gozo: 01/12/2021")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("AJUSTADO"))
        Assert.Equal({"20210701-20210715 20200106-20210105 202107", "20211201-20211215 20200106-20210105 202112", "20220701-20220730 20210106-20220105 202207"}, Ferias_de(1))
        Fechar_Telas()
    End Sub

    ' 2-1-2: the notice of ANA's vacation (BRUNO, selected too, has none in March).
    <Fact>
    Public Sub Aviso_de_ferias_impresso()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202403, 3, 1, '20240311', '20240330', '20230106', '20240105')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_FERIAS_AVISO.PerformClick()
        Dim wSel = Declara.FrmRegSelx
        Assert.Equal(1, wSel.ListRegs.Items.Count)
        wSel.ListRegs.SetItemChecked(0, True)
        wSel.cmdSelecao.PerformClick()
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"AVISO DE FÉRIAS", "ANA SOUZA", "06/01/2023 a 05/01/2024", "11/03/2024 a 30/03/2024 (20 dias)", "retornar ao trabalho em 31/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-1-6-4, 2-1-6-5, 2-1-6-6 at 31/03/2024: ANA (since 06/01/2020) took 30 days of her first
    ' period; her periods 2 to 4 have 30 days each (the second past its limit, 05/01/2023: DOBRA)
    ' and the current one 3 avos (7,5 days): 127,5 acquired, 97,5 left. BRUNO (since 01/08/2023)
    ' has only his current period, 8 avos (20 days), nothing to schedule.
    <Fact>
    Public Sub Extrato_escalonamento_e_total_de_dias_das_ferias()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202102, 3, 1, '20210201', '20210302', '20200106', '20210105')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Eventuais_FERIAS_RELATORIOS_Extrato)
        For Each wEsperado In {"EXTRATO DE FÉRIAS EM 31/03/2024", "06/01/2020 a 05/01/2021 30,0 30 0,0 05/01/2022", "06/01/2021 a 05/01/2022 30,0 0 30,0 05/01/2023 DOBRA",
                               "06/01/2024 a 05/01/2025 7,5 0 7,5 3/12 avos", "01/08/2023 a 31/07/2024 20,0 0 20,0 8/12 avos"}
            Assert.Contains(wEsperado, System.Text.RegularExpressions.Regex.Replace(wTexto, " +", " "))
        Next
        wTexto = Relatorio(wMenu.Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento)
        Assert.Contains("06/01/2023 a 05/01/2024 30 05/01/2025", System.Text.RegularExpressions.Regex.Replace(wTexto, " +", " "))
        Assert.DoesNotContain("BRUNO", wTexto)
        Assert.DoesNotContain("06/01/2020 a", wTexto)
        wTexto = Relatorio(wMenu.Menu_Eventuais_FERIAS_RELATORIOS_TotalDias)
        Assert.Contains("ANA SOUZA 06/01/2020 127,5 30 97,5", System.Text.RegularExpressions.Regex.Replace(wTexto, " +", " "))
        Assert.Contains("BRUNO LIMA 01/08/2023 20,0 0 20,0", System.Text.RegularExpressions.Regex.Replace(wTexto, " +", " "))
        Fechar_Telas()
    End Sub
End Class
