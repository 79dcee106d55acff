''' <summary>
''' The eSocial panel's management (G-), support (S-) and test (E-X) items: receipts
''' typed, recovered from the answers kept in the XML folder, the exclusion of an event (S-3000),
''' the listings of one layout and of the XML files, the generators of the waiting list and the
''' cleaning of the test environment, against the stand-in of the eSocial server.
''' </summary>
Partial Public Class ESocialGerenciaTestes
    Implements IClassFixture(Of Servidor_eSocial)

    Private ReadOnly Servidor As Servidor_eSocial

    Public Sub New(wServidor As Servidor_eSocial)
        Servidor = wServidor
        Call Empresa_no_eSocial(wServidor)
    End Sub

    ' ANA's admission queued and sent by A (s2200) of the panel; its receipt.
    Private Function Admissao_da_ANA_Enviada(wPainel As Frm300) As String
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2200", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2200", 1, "0", "I=" & Declara.HojeInvertido, "I")
        wPainel.Menu_F300_Remessa_s2200.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK")
        Call Com_Recibo(Remessas("2200"), Servidor)
        Return Remessas("2200").Single()("resultado")
    End Function

    ' R (receipt typed): ANA's admission waiting gets the receipt typed in line 6, after the
    ' layout (line 5) and the employee (line 2); a receipt out of the eSocial's pattern is refused.
    <Fact>
    Public Sub Recibo_manual_registrado_na_remessa_pendente()
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2200", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2200", 1, "0", "I=" & Declara.HojeInvertido, "I")
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Gerenciamento_Diversos_Recibo_Manual.PerformClick()
        Call Clicar(Declara.Frm400x.chk405)
        Call Escolher_na_Lista("2200")
        Call Clicar(Declara.Frm400x.chk402)
        Using Responder("OK", "OK")
            Call Escolher_Funcionario(1)
        End Using
        Call Clicar(Declara.Frm400x.chk406)
        Using Responder("OK")
            Call Digitar("1.1.1234567890123456789")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Recibo fora do Padrão"))
        Call Clicar(Declara.Frm400x.chk406)
        Call Clicar(Declara.Frm400x.chk406)
        Call Digitar("1.2.1234567890123456789")
        Call Iniciar("OK")
        Assert.Equal("1.2.1234567890123456789", Remessas("2200").Single()("resultado"))
        Call Fechar_Telas()
    End Sub
    ' E-X-R (tests started again) puts ANA's receipt of the test environment back to pending;
    ' P (receipts recovered) finds it again in the answer of its batch kept in the XML folder.
    <Fact>
    Public Sub Recibos_de_teste_recomecados_e_recuperados_das_respostas()
        Dim wPainel As Frm300 = Painel_eSocial()
        Dim wRecibo As String = Admissao_da_ANA_Enviada(wPainel)
        Using Responder("Sim", "OK")
            Abrir_Menu_Principal().Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor.PerformClick()
        End Using
        Assert.StartsWith("I=", Remessas("2200").Single()("resultado"))

        Painel_eSocial().Menu_F300_Gerenciamento_Diversos_RecuperarRecibos.PerformClick()
        Call Iniciar("OK")
        Assert.Equal(wRecibo, Remessas("2200").Single()("resultado"))
        Assert.Contains(Mensagens, Function(m) m.Contains("Recibos Recuperados das Respostas do eSocial:  1"))
        Call Fechar_Telas()
    End Sub

    ' X (S-3000): ANA's admission (line 7) excluded by its receipt; the exclusion is recorded with
    ' its own receipt, and the admission then counts as excluded.
    <Fact>
    Public Sub Exclusao_S3000_do_evento_com_recibo()
        Dim wPainel As Frm300 = Painel_eSocial()
        Dim wRecibo As String = Admissao_da_ANA_Enviada(wPainel)
        wPainel.Menu_F300_s3000_Exclusao.PerformClick()
        Call Clicar(Declara.Frm400x.chk407)
        Call Escolher_na_Lista("2200")
        Call Clicar(Declara.Frm400x.chk402)
        Call Escolher_Funcionario(1)
        Call Iniciar("OK", "OK", "OK")
        Dim wExclusao = Eventos_Assinados("3000").Single()
        Assert.Equal("S-2200", Valor(wExclusao, "tpEvento"))
        Assert.Equal(wRecibo, Valor(wExclusao, "nrRecEvt"))
        Assert.Equal("52998224725", Valor(wExclusao, "cpfTrab"))
        Call Com_Recibo(Remessas("3000"), Servidor)
        Assert.False(SR_Funcoes.Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(2200, 1))
        Assert.Equal("3000", Declara.wd)
        Call Fechar_Telas()
    End Sub

    ' The button Posição 2220/2240 (one layout): ANA's exposure (s2240) waiting, BRUNO without one,
    ' on the print window and the PDF printer.
    <Fact>
    Public Sub Remessas_de_um_layout_impressas()
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2240", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2240", 1, " 88", "I=20240301", "1")
        Painel_eSocial().cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.PerformClick()
        Call Iniciar("OK")
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("eSocial - Remessas do Layout 2240 - Agente Nocivo", wTexto)
        Assert.Matches("000001 +ANA SOUZA +\d\d/\d\d/\d{4}.*03/2024 +000000 +PENDENTE - Inclusão 01/03/2024", wTexto)
        Assert.Matches("000002 +BRUNO LIMA +SEM REMESSA do Layout 2240", wTexto)
        Call Fechar_Telas()
    End Sub

    ' The waiting list made by E-X-C-5 (the working hours, s1050), S-2 (the admissions without
    ' receipt: ANA's sent, BRUNO's not), S-4 (the s1010 of the verbas 0281 and 0120) and E-X-V (the
    ' s1010 of the other verbas, sent 50 a batch).
    <Fact>
    Public Sub Geradores_da_lista_de_espera()
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (6001, 'A', 60, '1', 'SEG A SEX 08:00 AS 17:00')", "tabtab", "folhafix")
        Dim wPainel As Frm300 = Painel_eSocial()
        Call Admissao_da_ANA_Enviada(wPainel)
        Using Responder("OK", "OK", "OK")
            Abrir_Menu_Principal().Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial.PerformClick()
            wPainel = Painel_eSocial()
            wPainel.Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO.PerformClick()
            wPainel.Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT.PerformClick()
        End Using
        Assert.Equal({6001L}, Remessas("1050").Select(Function(r) CLng(r("codigo1"))))
        Assert.Equal({1L, 2L}, Remessas("2200").Select(Function(r) CLng(r("codigo1"))))
        Assert.Equal({"0120-13S", "0120-FER", "0120-FOL", "0120-RES", "0120-TOT", "0281-13S", "0281-FER", "0281-FOL", "0281-RES", "0281-TOT"},
                     Remessas("1010").Select(Function(r) CStr(r("codigo2"))).OrderBy(Function(c) c))

        ' E-X-V: the S-1010 of every other verba and payroll, then the first batch of 50 sent.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabverba WHERE nomec NOT LIKE 'LIVRE%' AND situacao <> 'D'", "tabverba", "folhafix")
        Dim wVerbas As Integer = Declara.xTabVerba.Rows.Count
        Using Responder("OK")
            Abrir_Menu_Principal().MenuItem2.PerformClick()
        End Using
        Assert.Equal(wVerbas * 4 + 2, Remessas("1010").Length)
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Assert.Equal(50, Eventos_Assinados("1010").Length)
        Call Com_Recibo(Remessas("1010").Where(Function(r) CLng(r("lote")) > 0), Servidor)
        Call Fechar_Telas()
    End Sub

    ' E-X-L: the S-1000 of the cleaning (classTrib 00) sent to the test environment, which removes
    ' the employer's batches; S-1 also puts ANA's receipt of the tests back to pending. In the
    ' production environment the cleaning is refused before anything is sent.
    <Fact>
    Public Sub Limpeza_do_ambiente_de_testes()
        Dim wPainel As Frm300 = Painel_eSocial()
        Call Admissao_da_ANA_Enviada(wPainel)
        Using Responder("OK", "OK")
            Abrir_Menu_Principal().Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial.PerformClick()
        End Using
        Assert.Equal("00", Valor(Eventos_Assinados("1000").Single(), "classTrib"))
        Call Com_Recibo(Remessas("1000"), Servidor)
        Assert.Contains("removed from the restricted production", Servidor.Registro())

        Using Responder("OK", "OK", "OK")
            Painel_eSocial().Menu_F300_Gerenciamento_Suporte_LimparBase.PerformClick()
        End Using
        Assert.StartsWith("I=", Remessas("2200").Single()("resultado"))
        Assert.Equal(2, Remessas("1000").Length)

        Gravar("UPDATE tabreg SET campotxt16 = '" & "99".PadRight(15, "0"c) & "1' WHERE op1 = 101 AND op2 = 1", "tabreg", "FOLHAnnn")
        Using Responder("OK")
            Abrir_Menu_Principal().Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("só é feita no Ambiente de TESTES"))
        Assert.Equal(2, Remessas("1000").Length)
        Call Fechar_Telas()
    End Sub

    ' The layout pre-selected on the panel (1020) starts the manual control: the inclusion queues
    ' the cost centre, the exclusion (G-2-3, confirmed) deletes the waiting records of the layout
    ' and keeps the others.
    <Fact>
    Public Sub Controle_manual_com_o_layout_pre_selecionado()
        Gravar("INSERT INTO tabcc (situacao, empresa, codigo, nome, tomador, esocial_tablotacao) VALUES ('A', 1, '1', 'LOJA', '0', '01')", "tabcc", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2200", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2200", 1, "0", "I=" & Declara.HojeInvertido, "I")
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.cmdeSocial_Gerencia_Layout_PreSelecionado.PerformClick()
        Call Escolher_na_Lista("1020")
        Assert.Equal("1020 - TABELA DE LOTACOES TRIBUTARIAS", wPainel.lblLayout_Pre_Selecionado.Text)
        wPainel.Menu_F300_Gerenciamento_Controle_Manual_Inclusao.PerformClick()
        Assert.Equal("1020 - TABELA DE LOTACOES TRIBUTARIAS", Declara.Frm400x.lbl405b.Text)
        Call Iniciar("OK")
        Assert.Single(Remessas("1020"))

        wPainel.Menu_F300_Gerenciamento_Controle_Manual_Exclusao.PerformClick()
        Assert.Equal("1020 - TABELA DE LOTACOES TRIBUTARIAS", Declara.Frm400x.lbl405b.Text)
        Call Iniciar("Sim", "OK")
        Assert.Empty(Remessas("1020"))
        Assert.Single(Remessas("2200"))
        Assert.Contains(Mensagens, Function(m) m.Contains("Remessas EXCLUÍDAS:  1"))
        Call Fechar_Telas()
    End Sub
    ' The listings of the panel and of E-X on the print window and the PDF printer: E-X-Q (the
    ' qualification tests of the register: ANA without her district), "FUNCIONÁRIOS - Teste Aqui"
    ' and C (the certificates of this computer, the registered one marked).
    <Fact>
    Public Sub Listagens_de_testes_e_certificados_impressas()
        Using Responder("OK", "OK", "OK", "OK")
            Abrir_Menu_Principal().Menu_eSocial_Testes_Anteriores_Qualificacao.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("eSocial - Testes: Qualificação Cadastral dos Funcionários", wTexto)
        Assert.Matches("000001 - ANA SOUZA +BAIRRO do Endereço NÃO INFORMADO", wTexto)

        Dim wPainel As Frm300 = Painel_eSocial()
        Using Responder("OK", "OK", "OK", "OK")
            wPainel.cmdTeste_s2200.PerformClick()
        End Using
        wTexto = Imprimir_em_PDF()
        Assert.Contains("eSocial - Testes dos Funcionários", wTexto)
        Assert.Contains("TESTE 014 - ENDEREÇO DO FUNCIONÁRIO", wTexto)

        wPainel.Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados.PerformClick()
        wTexto = Imprimir_em_PDF()
        Assert.Contains("Certificados Digitais deste Computador", wTexto)
        Assert.Contains("Chave Privada: SIM", wTexto)
        Assert.Contains(">>> Certificado REGISTRADO no Lannelor para o eSocial", wTexto)
        Call Fechar_Telas()
    End Sub
    ' E-X-Q with ANA's dismissal date empty (NULL): she is active, checked like the others.
    <Fact>
    Public Sub Qualificacao_com_data_de_demissao_vazia()
        Gravar("UPDATE tabcad SET datademissao = NULL", "tabcad", "FOLHAnnn")
        Using Responder("OK", "OK", "OK", "OK")
            Abrir_Menu_Principal().Menu_eSocial_Testes_Anteriores_Qualificacao.PerformClick()
        End Using
        Assert.Matches("000001 - ANA SOUZA +BAIRRO do Endereço NÃO INFORMADO", String.Join(vbLf, Declara.mLinhas.Take(Declara.ELmLinhas + 1)))
        Call Fechar_Telas()
    End Sub
    ' The Resuminho (panel's button R): the summary of the calculated payroll, with the bases
    ' the eSocial receives, on the print window and the PDF printer.
    <Fact>
    Public Sub Resuminho_da_folha_calculada_impresso()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Using Responder("OK", "OK", "OK")
            Painel_eSocial().cmdResuminho.PerformClick()
        End Using
        Assert.True(Declara.FrmPRINTx.Visible, String.Join(" | ", Mensagens))
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("RESUMO DO INSS", wTexto)
        Assert.Contains("2.2 = INSS EMPRESA(RISCO)", wTexto)
        Assert.Contains("Valor Liquido da Folha", wTexto)
        Call Fechar_Telas()
    End Sub
End Class
