''' <summary>
''' A small company with the open payroll of March 2024 and two employees, as the login and the
''' main menu leave it: ANA, a monthly salary of R$ 5.000,00; BRUNO,
''' R$ 2.000,00 with a fixed entry of R$ 200,00 (verba 32) and one absence on 12/03/2024.
''' </summary>
Public Module Folha_de_Teste

    Public Sub Empresa_com_Dois_Funcionarios()
        Call Novo_Ambiente()
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, folhaatual, folhatipo, folhaseq) VALUES (1, 'PADARIA EXEMPLO LTDA', 'PADARIA EXEMPLO', '1', '11222333000181', 202403, 'N', 1)", "tabempresas", "folhafix")
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202403, 'N', 1, 'X')", "tabfolhas", "FOLHAnnn")
        Gravar("INSERT INTO tabfuncao (acesso, situacao, nome, cbo) VALUES (1, 'A', 'GERENTE', '142105')", "tabfuncao", "folhafix")
        Gravar("INSERT INTO tabfuncao (acesso, situacao, nome, cbo) VALUES (2, 'A', 'PADEIRO', '848305')", "tabfuncao", "folhafix")
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf) VALUES ('A', 1, 1, 'ANA SOUZA', 1, 1, 'M', 500000, 220, 1, 10, '19900510', '20200106', '52998224725')", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf) VALUES ('A', 2, 1, 'BRUNO LIMA', 2, 2, 'M', 200000, 220, 1, 10, '19950220', '20230801', '11144477735')", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabfix (situacao, registro, verba, valor, qtd, folhai, folhaf, centrocusto, filial, nas_ferias, na_rescisao, no_mes_admissao, se_afastado, datanascimento1, datanascimento2, dataadmissao1, dataadmissao2, idade2, temposervico2) VALUES ('A', 2, 32, 20000, 0, 202401, 999999, '0', '0', '1', 'S', 'S', 'N', '11111111', '99999999', '11111111', '99999999', 999, 999)", "tabfix", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f) VALUES (2, 202403, 21, 1, '20240312', '20240312')", "tabreg", "FOLHAnnn")

        ' What Frm000u leaves: the user's group, the company, its open payroll, and the main
        ' menu's payroll label.
        Declara.Acesso_TabGrupoUSU = 1
        Call SR_Leitura.Leitura_TABGRUPOUSU("", "")
        Declara.xRow_gUSU = Declara.xTabGusu.Rows(0)
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Declara.Empresa_Atual = "0001 - PADARIA EXEMPLO"
        Declara.FolhaUSU = 202403
        Declara.FolhaUSU_Tipo = "N"
        Declara.FolhaUSU_SEQ = 1
        Call SR_Preenche.Preenche_LBLFOLHA()
    End Sub

    ''' <summary>Menu 5-2 (Rotina_Menu_Frm200_Calculo_Calculo_52) up to its return to the main menu.</summary>
    Public Sub Calcular_Folha()
        Declara.Opcao = "CALCULO_FOLHA"
        Declara.wwTimer3x = "5-2"
        Declara.Memo = 1
        Declara.Acesso_TabCAD_Calculo1 = 0
        Declara.ELEmpresas = 0
        Call SR_EvitaDUP.EvitaDUP_Todas_Empresas()
        ' The menu's return to the main menu (Load_Frm200, whose Frm200 load ends the program on
        ' the version expiry) empties the page list.
        Declara.ELmLinhas = 0
    End Sub

    Public Sub Gravar(wSQL As String, wTabela As String, wBase As String)
        Call SR_BancoDados_2022.Gravacao_BANCODADOS(wSQL, wTabela, wBase)
        Assert.Equal("", Declara.ERRO)
    End Sub

    ''' <summary>verba -> valor (cents) of the tabmov rows of one employee and payroll type.</summary>
    Public Function Verbas(wRegistro As Integer, wTipo As String) As Dictionary(Of Integer, Long)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = " & wRegistro & " AND folha = " & Declara.FolhaUSU & " AND folhatipo = '" & wTipo & "'", "tabmov", "FOLHAnnn")
        Return Declara.xTabMOV.Rows.Cast(Of DataRow).GroupBy(Function(r) CInt(r("verba"))).ToDictionary(Function(g) g.Key, Function(g) g.Sum(Function(r) CLng(r("valor"))))
    End Function

    Public Function Total(wRegistro As Integer, wTipo As String) As DataRow
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = " & wRegistro & " AND folha = " & Declara.FolhaUSU & " AND folhatipo = '" & wTipo & "'", "tabtotal", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabTOTAL.Rows.Count)
        Return Declara.xTabTOTAL.Rows(0)
    End Function
End Module

''' <summary>The payroll calculation (CALCULO_FOLHA through menu 5-2) and the termination.</summary>
Public Class CalculoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' March 2024 (Preenche_INSS_IRRF from 02/2024): INSS 7,5% to 1.412,00, 9% to 2.666,68,
    ' 12% to 4.000,03, 14% to 7.786,02, each slice cut to the cent; IRRF 22,5% - 662,77 from
    ' 3.751,06 to 4.664,68, exempt to 2.259,20, and the simplified deduction of 564,80 when it
    ' gives the lower base.
    <Fact>
    Public Sub Calculo_da_folha_com_INSS_IRRF_movimento_fixo_e_falta()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using

        ' ANA: INSS 105,90 + 112,92 + 160,00 + 139,99 = 518,81 on 5.000,00; IRRF base
        ' 5.000,00 - 564,80 = 4.435,20 (below 5.000,00 - 518,81): 4.435,20 x 22,5% - 662,77 = 335,15.
        Dim wAna = Verbas(1, "N")
        Assert.Equal(500000L, wAna(1))
        Assert.Equal(51881L, wAna(101))
        Assert.Equal(33515L, wAna(120))
        Dim wTotAna = Total(1, "N")
        Assert.Equal(500000.0, CDbl(wTotAna("valor_proventos")))
        Assert.Equal(85396.0, CDbl(wTotAna("valor_descontos")))
        Assert.Equal(414604.0, CDbl(wTotAna("valor_liquido")))
        Assert.Equal(500000.0, CDbl(wTotAna("valor_base_inss2")))

        ' BRUNO: 29 of 30 days (one absence) = 1.933,33, fixed entry 200,00; INSS on 2.133,33 =
        ' 105,90 + 721,33 x 9% (64,91) = 170,81; IRRF base 1.962,52 is exempt.
        Dim wBruno = Verbas(2, "N")
        Assert.Equal(193333L, wBruno(2))
        Assert.False(wBruno.ContainsKey(1))
        Assert.Equal(20000L, wBruno(32))
        Assert.Equal(17081L, wBruno(101))
        Assert.False(wBruno.ContainsKey(120))
        Dim wTotBruno = Total(2, "N")
        Assert.Equal(213333.0, CDbl(wTotBruno("valor_proventos")))
        Assert.Equal(196252.0, CDbl(wTotBruno("valor_liquido")))

        ' A full run marks the payroll calculated; a second run is refused (message 10417).
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas WHERE folha = 202403", "tabfolhas", "FOLHAnnn")
        Assert.Equal("C", Declara.xTabFolhas.Rows(0)("situacao"))
        Using Responder("OK")
            Call Calcular_Folha()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("ESTA CALCULADA"))
        Assert.Equal(3, Verbas(1, "N").Count)
    End Sub

    ' The brackets of the payroll's month, for ANA's salary: above the INSS ceiling of 7.786,02
    ' (the 14% slice stops there: 530,03) and IRRF 27,5% - 896,00 on 10.000,00 - 908,85; January
    ' 2024 (IRRF 22,5% - 651,73 and the simplified deduction of 528,00: 4.472,00); the minimum
    ' wage, first INSS band only and no IRRF. A base of 2.827,50 (3.392,30 - 564,80) is past the
    ' 7,5% band's end of 2.826,65: 15% - 381,44 = 42,68.
    <Theory>
    <InlineData(202403, 1000000, 90885, 160406)>
    <InlineData(202403, 339230, 30589, 4268)>
    <InlineData(202401, 500000, 51881, 35447)>
    <InlineData(202403, 141200, 10590, 0)>
    Public Sub INSS_e_IRRF_pelas_faixas_do_mes(wFolha As Integer, wSalario As Long, wINSS As Long, wIRRF As Long)
        Gravar("UPDATE tabcad SET salariow = " & wSalario & " WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("UPDATE tabfolhas SET folha = " & wFolha, "tabfolhas", "FOLHAnnn")
        Gravar("UPDATE tabempresas SET folhaatual = " & wFolha, "tabempresas", "folhafix")
        Declara.FolhaUSU = wFolha
        Call SR_Preenche.Preenche_LBLFOLHA()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wAna = Verbas(1, "N")
        Assert.Equal(wSalario, wAna(1))
        Assert.Equal(wINSS, wAna(101))
        Assert.Equal(wIRRF, If(wAna.ContainsKey(120), wAna(120), 0L))
        Assert.Equal(CDbl(wSalario - wINSS - wIRRF), CDbl(Total(1, "N")("valor_liquido")))
    End Sub

    ' ANA (admitted 06/01/2020, vacations of the first three periods taken) dismissed without
    ' cause on 15/03/2024, the notice indemnified: salary balance 15/30 (10), notice 30 days (61)
    ' + 12 for 4 full years (69), 13th salary 3/12 (12) + 1/12 on the notice (13), the fourth
    ' period of vacations due (43), 2/12 proportional (49) + 2/12 on the notice to 26/04 (44) and a third of
    ' them (42); INSS on the balance 105,90 + 1.088,00 x 9% = 203,82 (101) and, apart, on the 13th
    ' 1.666,67: 105,90 + 254,67 x 9% = 128,82 (104); the IRRF base 2.296,18 is exempt.
    <Fact>
    Public Sub Rescisao_calculada_e_gravada()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', dataavisoprevio = '20240315', motivodemissao = 11 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' The notice record (tabreg 9/1) of the notice emission: "I" = indemnified.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, campotxt16) VALUES (1, 202403, 9, 1, '20240315', 'I')", "tabreg", "FOLHAnnn")
        For Each wAno In {2021, 2022, 2023}
            Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (1, 3, 1, '" & wAno & "0701', '" & wAno & "0730')", "tabreg", "FOLHAnnn")
        Next

        ' Menu 2-3-3 lists those dismissed in this payroll; Enter on one calculates, Gravar saves.
        Call SR_EvitaDUP.EvitaDUP_Menu_Eventuais_Rescisao_Calcular()
        Dim wForm = Declara.FrmRescisaox
        Assert.Equal("000001 - ANA SOUZA", wForm.ListREG.Items(0))
        wForm.ListREG.SelectedIndex = 0
        Dim wTecla = GetType(FrmRescisao).GetMethod("ListREG_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using Responder("OK", "OK", "OK")
            wTecla.Invoke(wForm, {wForm.ListREG, New System.Windows.Forms.KeyPressEventArgs(ChrW(13))})
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("FINAL DO CÁLCULO DA RESCISÃO"))
        Using Responder("OK", "OK", "OK")
            wForm.cmdGravar.PerformClick()
        End Using
        wForm.Close()

        Dim wEsperado As New Dictionary(Of Integer, Long) From {
            {10, 250000}, {61, 500000}, {69, 200000}, {12, 125000}, {13, 41667}, {43, 500000},
            {49, 83333}, {44, 83333}, {42, 222222}, {101, 20382}, {104, 12882}}
        Assert.Equal(wEsperado.OrderBy(Function(v) v.Key), Verbas(1, "R").OrderBy(Function(v) v.Key))
        Dim wTot = Total(1, "R")
        Assert.Equal(2005555.0, CDbl(wTot("valor_proventos")))
        Assert.Equal(33264.0, CDbl(wTot("valor_descontos")))
        Assert.Equal(1972291.0, CDbl(wTot("valor_liquido")))
        Assert.Equal(33264.0, CDbl(wTot("valor_inss_retido")))
    End Sub
End Class
