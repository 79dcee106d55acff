''' <summary>The files and records the jobs write: SEFIP, DIRF, the SEFIP/DIRF responsible and the calculation's row.</summary>
Public Class GravacoesTestes
    Implements IDisposable

    ''' <summary>
    ''' Same login setup as the other form tests. Then the Declara counters and flags that the
    ''' writers read are reset, because they are shared globals and an earlier test may have changed
    ''' them.
    ''' </summary>
    Public Sub New()
        Call Novo_Ambiente()
        ' The user and group the login leaves, and the menu window (not shown: its Load is the licence check).
        Call SR_Leitura.Leitura_TABUSU("A", "acesso")
        Declara.xRow_USU = Declara.xTabUSU.Rows(0)
        Call SR_Leitura.Leitura_TABGRUPOUSU("", "")
        Declara.xRow_gUSU = Declara.xTabGusu.Rows(0)
        Declara.Frm200x = New Frm200
        Declara.ELCidades = 0
        Declara.ELBairros = 0
        Declara.mPara1(1) = "N"
        Declara.mPara1(4) = "N"
        Declara.ELselREG = 0
        Declara.ELselCC = 0
        Declara.ElselEMP = 0
    End Sub

    ''' <summary>
    ''' Closes a copy of OpenForms, so closing does not change the collection being walked, then
    ''' disposes the menu window, which is never shown.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            wForm.Close()
        Next
        Declara.Frm200x.Dispose()
    End Sub

    ''' <summary>
    ''' Writes one SQL statement, passing the third space-separated word as the table name; for
    ''' "INSERT INTO tabtab (..." that word is tabtab. It then checks that the write did not leave
    ''' ERRO set to "E".
    ''' </summary>
    Private Shared Sub Grava(wSQL As String, wBase As String)
        Call SR_BancoDados_2022.Gravacao_BANCODADOS(wSQL, Split(wSQL, " ")(2), wBase)
        Assert.NotEqual("E", Declara.ERRO)
    End Sub

    ' Padaria (FPAS 515, terceiros 0115 = sal.educação 1 + INCRA 2 + SENAC 16 + SESC 32 + SEBRAE 64),
    ' São Paulo / Centro, folha aberta 03/2024.
    Private Sub Empresa()
        ' City and neighbourhood rows get acesso 901 and 902; the company row points to them
        ' through cidade and bairro, and the SEFIP records print their names from there.
        Grava("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SÃO PAULO')", "folhafix")
        Grava("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "folhafix")
        Grava("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, endereco, numero, complemento, cep, estado, cidade, bairro, ddd, telefone, folhaatual, folhatipo, folhaseq, " &
              "gps_fpas, gps_saleduc, gps_incra, gps_senac, gps_sesc, gps_sebrae, gps_cod_pg, risco, simples, cnae) VALUES (1, 'PADARIA BOA VISTA LTDA', 'PADARIA', '1', '11222333000181', 'RUA DAS FLORES', '100', '', " &
              "'01001000', 'SP', 901, 902, '11', '33334444', 202403, 'N', 1, 515, 2.5, 0.2, 1, 1.5, 0.6, 2100, 200, '1', '1091102')", "folhafix")
        ' The company is read back so that xRow_EMP holds the stored row, which the writers use
        ' for CNPJ, address and rates.
        Call SR_Leitura.Leitura_TabEmpresas(1, "")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Declara.Empresa_Atual = "0001 - PADARIA"
        Grava("INSERT INTO tabfuncao (acesso, situacao, nome, cbo) VALUES (1, 'A', 'PADEIRO', '848305')", "folhafix")
        ' José (PIS 123...) e Maria (PIS 109..., admitida em 2024)
        Grava("INSERT INTO tabcad (situacao, registro, nome, funcaow, datanascimento, dataadmissao, datademissao, vinculo, ctps_numero, ctps_serie, cpf, pis, datatransf, work1n) VALUES " &
              "('A', 1, 'JOSÉ DA SILVA', 1, '19900520', '20200115', '0', 10, '1234567', '00012', '12345678909', '12345678901', '0', 0)", "FOLHAnnn")
        Grava("INSERT INTO tabcad (situacao, registro, nome, funcaow, datanascimento, dataadmissao, datademissao, vinculo, ctps_numero, ctps_serie, cpf, pis, datatransf, work1n) VALUES " &
              "('A', 2, 'MARIA SOUZA', 1, '20010302', '20240110', '0', 10, '7654321', '00034', '98765432100', '10987654321', '0', 0)", "FOLHAnnn")
        ' These globals match folhaatual, folhatipo and folhaseq of the company row, so the
        ' writers pick the same open period the tabtotal rows are seeded under.
        Declara.FolhaUSU = 202403
        Declara.FolhaUSU_Tipo = "N"
        Declara.FolhaUSU_SEQ = 1
        Declara.FolhaUSU_DataI = "20240301"
        Declara.FolhaUSU_DataF = "20240331"
    End Sub

    ''' <summary>
    ''' Cuts a field by 1-based inclusive column positions, as a record layout lists them. Campo(r,
    ''' 54, 54) is Substring(53, 1), and Campo(r, 3, 53) is 51 characters.
    ''' </summary>
    Private Shared Function Campo(wLinha As String, wInicio As Integer, wFim As Integer) As String
        Return wLinha.Substring(wInicio - 1, wFim - wInicio + 1)
    End Function

    <Fact>
    Public Sub SEFIP_da_folha_calculada_segue_o_leiaute_registro_a_registro()
        Call Empresa()
        ' Bases do FGTS da folha 03/2024 (centavos): José 3.000,00 e Maria 1.550,00
        Grava("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_base_fgts, valor_base_inss2) VALUES (1, 202403, 'N', 1, 300000, 300000)", "FOLHAnnn")
        Grava("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_base_fgts, valor_base_inss2) VALUES (2, 202403, 'N', 1, 155000, 155000)", "FOLHAnnn")
        ' Ana, demitida sem justa causa em 15/03/2024: rescisão com base 1.500,00 e 13o de 500,00
        Grava("INSERT INTO tabcad (situacao, registro, nome, funcaow, datanascimento, dataadmissao, datademissao, motivodemissao, vinculo, ctps_numero, ctps_serie, cpf, pis, datatransf, work1n) VALUES " &
              "('D', 3, 'ANA LIMA', 1, '19950101', '20220601', '20240315', 11, 10, '5555555', '00056', '52998224725', '11000000001', '0', 0)", "FOLHAnnn")
        Grava("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_base_fgts, valor_base_inss2, valor05) VALUES (3, 202403, 'R', 1, 150000, 150000, 50000)", "FOLHAnnn")
        Declara.FGTS_Competencia = "202403"
        Dim wTela As Frm400 = Declara.Frm400x
        wTela.lbl405b.Text = "03/2024"
        wTela.lbl406b.Text = "  - Recolhimento ao FGTS e Declaração à Previdência"
        wTela.lbl407b.Text = "1 - GRF no prazo"
        wTela.lbl408b.Text = ""
        wTela.lbl409b.Text = "1 - GPS no prazo"
        wTela.lbl410b.Text = ""
        wTela.lbl411b.Text = "115 - Recolhimento ao FGTS e informações à Previdência"
        wTela.lbl412b.Text = ""
        wTela.lbl413b.Text = "C:\001\"
        ' The file is written to the folder taken from lbl413b, so the folder must exist first.
        IO.Directory.CreateDirectory("C:\001\")

        Using Responder("OK", "OK")
            Call SR_FGTS84.Gravacao_SEFIP()
        End Using

        Dim wLinhas() As String = IO.File.ReadAllLines("C:\001\SEFIP.RE")
        ' Seven records: the 00 header, the 10 company record, a 30 record for each of the three
        ' workers, one 32 record for the dismissed worker, and the 90 trailer. Every line is 360
        ' characters with "*" in the last column.
        Assert.Equal(7, wLinhas.Length)
        For Each wLinha As String In wLinhas
            Assert.Equal(360, wLinha.Length)
            Assert.Equal("*", Campo(wLinha, 360, 360))
        Next
        ' 00: responsável (sem tabresp, a própria empresa) e o recolhimento
        Dim r As String = wLinhas(0)
        Assert.Equal("00", Campo(r, 1, 2))
        Assert.Equal(Space(51), Campo(r, 3, 53))
        Assert.Equal("1", Campo(r, 54, 54))
        ' The 15 columns hold cnpj_tipo "1" followed by the 14-digit cnpj from the company row.
        Assert.Equal("111222333000181", Campo(r, 55, 69))
        Assert.Equal("PADARIA BOA VISTA LTDA".PadRight(30), Campo(r, 70, 99))
        Assert.Equal("PADARIA".PadRight(20), Campo(r, 100, 119))
        Assert.Equal("RUA DAS FLORES 100".PadRight(50), Campo(r, 120, 169))
        Assert.Equal("CENTRO".PadRight(20), Campo(r, 170, 189))
        Assert.Equal("01001000", Campo(r, 190, 197))
        ' The city name is written without its accent and padded to 20 characters.
        Assert.Equal("SAO PAULO".PadRight(20), Campo(r, 198, 217))
        Assert.Equal("SP", Campo(r, 218, 219))
        ' DDD 11 becomes 0011, zero-padded to four digits, followed by the 8-digit phone number.
        Assert.Equal("001133334444", Campo(r, 220, 231))
        ' FGTS_Competencia followed by the leading code of lbl411b.
        Assert.Equal("202403115", Campo(r, 292, 300))
        Assert.Equal("1 " & Space(8), Campo(r, 301, 310))
        Assert.Equal("1" & Space(8), Campo(r, 311, 319))
        Assert.Equal("111222333000181", Campo(r, 327, 341))
        ' 10: empresa
        r = wLinhas(1)
        Assert.Equal("10111222333000181" & New String("0"c, 36), Campo(r, 1, 53))
        Assert.Equal("PADARIA BOA VISTA LTDA".PadRight(40), Campo(r, 54, 93))
        Assert.Equal("RUA DAS FLORES 100".PadRight(50), Campo(r, 94, 143))
        Assert.Equal("CENTRO".PadRight(20) & "01001000" & "SAO PAULO".PadRight(20) & "SP" & "001133334444", Campo(r, 144, 205))
        Assert.Equal("N1091102N", Campo(r, 206, 214))
        ' The FPAS 515 and the summed third-party code 0115 sit in this block, and 2100 is the
        ' company's gps_cod_pg.
        Assert.Equal("20" & "0" & "1" & "515" & "0115" & "2100" & "00000", Campo(r, 215, 234))
        Assert.Equal(New String("0"c, 60), Campo(r, 235, 294))
        ' 30: trabalhadores em ordem de PIS (Maria 109..., Ana 110..., José 123...)
        r = wLinhas(2)
        Assert.Equal("30111222333000181" & Space(15) & "10987654321" & "10012024" & "01", Campo(r, 1, 53))
        Assert.Equal("MARIA SOUZA".PadRight(70), Campo(r, 54, 123))
        ' The FGTS base of 155000 cents is written zero-padded to 15 digits.
        Assert.Equal("000000000155000", Campo(r, 168, 182))
        ' Ana: 30 com o 13o da rescisão e 32 da rescisão sem justa causa (I1, FGTS já pela GRRF)
        r = wLinhas(3)
        Assert.Equal("30111222333000181" & Space(15) & "11000000001" & "01062022" & "01", Campo(r, 1, 53))
        ' Both values come from the type R tabtotal row: the rescission base of 150000, then
        ' valor05, 50000, beside it.
        Assert.Equal("000000000150000" & "000000000050000", Campo(r, 168, 197))
        Assert.Equal(New String("0"c, 30) & "000000000050000" & New String("0"c, 15), Campo(r, 202, 261))
        r = wLinhas(4)
        Assert.Equal("32111222333000181" & Space(15) & "11000000001" & "01062022" & "01", Campo(r, 1, 53))
        Assert.Equal("ANA LIMA".PadRight(70), Campo(r, 54, 123))
        Assert.Equal("I1" & "15032024" & "S" & Space(225) & "*", Campo(r, 124, 360))
        r = wLinhas(5)
        Assert.Equal("30111222333000181" & Space(15) & "12345678901" & "15012020" & "01", Campo(r, 1, 53))
        Assert.Equal("JOSE DA SILVA".PadRight(70), Campo(r, 54, 123))
        ' The CTPS number and series are written as stored. The dates are turned around: admission
        ' 20200115 becomes 15012020 and birth 19900520 becomes 20051990. 08483 is "0" followed by
        ' the first four digits of CBO 848305.
        Assert.Equal("00000000001" & "1234567" & "00012" & "15012020" & "20051990" & "08483", Campo(r, 124, 167))
        Assert.Equal("000000000300000" & New String("0"c, 15) & Space(4), Campo(r, 168, 201))
        Assert.Equal(New String("0"c, 60) & Space(98), Campo(r, 202, 359))
        ' 90: totalizador
        Assert.Equal("90" & New String("9"c, 51) & Space(306) & "*", wLinhas(6))
    End Sub

    <Fact>
    Public Sub DIRF_do_ano_base_leva_so_quem_foi_admitido_ate_ele()
        Call Empresa()
        ' AnoBase picks the tabtotal and tabmov periods that are read; the worker admitted after
        ' that year must not appear.
        Declara.AnoDirf = "2024"
        Declara.AnoBase = "2023"
        ' José, 2023: março (base IRRF 2.700,00, INSS 300,00, IRRF 150,00) e 13o (base 2.500,00, INSS 250,00)
        Grava("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_proventos, valor_base_irrf, valor_irrf) VALUES (1, 202303, 'N', 1, 300000, 270000, 15000)", "FOLHAnnn")
        Grava("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_proventos, valor_base_irrf, valor_irrf) VALUES (1, 202312, '1', 1, 275000, 250000, 0)", "FOLHAnnn")
        Grava("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202303, 101, 'N', 1, 30000)", "FOLHAnnn")
        Grava("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202303, 120, 'N', 1, 15000)", "FOLHAnnn")
        Grava("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202312, 101, '1', 1, 25000)", "FOLHAnnn")
        ' Maria foi admitida em 2024: fica fora da DIRF 2024 (ano base 2023)
        Grava("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_proventos, valor_base_irrf) VALUES (2, 202403, 'N', 1, 155000, 155000)", "FOLHAnnn")
        Dim wTela As Frm400 = Declara.Frm400x
        wTela.lbl409b.Text = "123.456.789-09"
        wTela.lbl410b.Text = "CARLOS CONTADOR"
        wTela.lbl411b.Text = "11-33335555"
        wTela.lbl412b.Text = "carlos@contador.com.br"
        wTela.lbl414b.Text = "C:\DIRF\"
        wTela.chk415.Checked = False
        wTela.chk416.Checked = False
        Declara.FrmListx.ListList.Items.Clear()

        ' Só funcionários, o total gravado, e "Sim" ao relatório analítico (o Não volta ao menu).
        Using Responder("OK", "OK", "OK", "Sim")
            Call SR_DIRF.Grava_DIRF()
        End Using

        ' With chk415 and chk416 cleared, no CI file is written; only the main CNPJ file is
        ' written.
        Assert.False(IO.File.Exists("C:\DIRF\DIRF_CI_CNPJ_11222333000181_PADARIA.TXT"))
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\DIRF\DIRF_CNPJ_11222333000181_PADARIA.TXT")
        ' In each RT line, a month value sits in that month's field after the tag and the
        ' 13th-salary value sits in the thirteenth. So the March proventos of 300000 is the third
        ' field and the 275000 of the 13th payroll is the thirteenth. RTPO carries verba 101,
        ' 30000 and 25000, and RTIRF only the 15000 withheld in March.
        Assert.Equal(New String() {
            "Dirf|2024|2023|N||B3VH8RQ|",
            "RESPO|12345678909|CARLOS CONTADOR|11|33335555|||carlos@contador.com.br|",
            "DECPJ|11222333000181|PADARIA BOA VISTA LTDA|0|12345678909|N|N|N|N|N|N|N|N||",
            "IDREC|0561|",
            "BPFDEC|12345678909|JOSE DA SILVA||N|N|",
            "RTRT|||300000||||||||||275000|",
            "RTPO|||30000||||||||||25000|",
            "RTIRF|||15000|||||||||||",
            "FIMDirf|"}, wLinhas)
        ' Qtd_Qtd ends at 1, the one worker written.
        Assert.Equal(1, Declara.Qtd_Qtd)
    End Sub

    <Fact>
    Public Sub Responsavel_SEFIP_gravado_pela_tela_volta_da_tabresp()
        Call Empresa()
        ' Menu 1-7-R: "Sim" to the question opens the form.
        Using Responder("Sim")
            Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.PerformClick()
        End Using
        Dim wTela As FrmResp = Declara.FrmRespx
        Assert.True(wTela.Visible)
        ' Messages raised while the form opened are cleared, so the check after saving sees only
        ' what the save raised.
        Mensagens.Clear()
        Dim wEnder As FrmEnderecoCEP = Declara.FrmEnderecox
        wTela.chkCNPJ.Checked = True
        wTela.chkCEI.Checked = False
        ' The masked CNPJ and CEP are stored as digits only, as the checks on the saved row show.
        wTela.txtCNPJ.Text = "11.444.777/0001-61"
        wTela.txtNome.Text = "ESCRITÓRIO CONTÁBIL ALFA"
        wTela.txtContato.Text = "CARLOS"
        wEnder.txtEndereco.Text = "AV PAULISTA"
        wEnder.txtNumero.Text = "1000"
        wEnder.txtComplemento.Text = "SALA 5"
        ' The neighbourhood and city labels carry "code - name", but the saved row keeps only the
        ' names.
        wEnder.lblBairro1.Text = "000902 - CENTRO"
        wEnder.lblCidade1.Text = "000901 - SÃO PAULO"
        wEnder.txtUF.Text = "SP"
        wEnder.txtCEP.Text = "01310-100"
        wEnder.txtDDD.Text = "11"
        wEnder.txtFoneFixo.Text = "32221111"
        wEnder.txteMail.Text = "alfa@contabil.com.br"

        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using

        Assert.Empty(Mensagens)
        ' The save leaves the written row in xRow_RESP and a count of 1 in QtdReg1_RESP, and the
        ' checks read those globals instead of querying tabresp.
        Assert.Equal(1, Declara.QtdReg1_RESP)
        Dim r As DataRow = Declara.xRow_RESP
        Assert.Equal("1", r("tipo"))
        Assert.Equal("11444777000161", r("cnpj"))
        Assert.Equal("ESCRITÓRIO CONTÁBIL ALFA", r("nome"))
        Assert.Equal("CARLOS", r("contato"))
        Assert.Equal("AV PAULISTA|1000|SALA 5|CENTRO|SÃO PAULO|SP|01310100|11|32221111|alfa@contabil.com.br",
                     String.Join("|", {"endereco", "numero", "complemento", "bairro", "cidade", "estado", "cep", "ddd", "fone", "email"}.Select(Function(c) CStr(r(c)))))
    End Sub

    ' The calculation's row in tabcalculo: company, payroll, active, no seal, the day and hour, one calculation.
    <Fact>
    Public Sub Calculo_gravado_na_tabcalculo_com_empresa_folha_dia_e_hora()
        Call Empresa()
        Call SR_Gravacao.Gravacao_TabCalculo()
        Assert.NotEqual("E", Declara.ERRO)
        ' The columns are joined with "|" in SQL so one regular expression can check them all;
        ' CadastroTestes.Linha returns that single row.
        Dim wLinha = CadastroTestes.Linha("SELECT empresa || '|' || folha || '|' || situacao || '|' || datalacre || '|' || horalacre || '|' || datacalculo || '|' || horacalculo || '|' || qtdcalculo AS texto FROM tabcalculo", "folhafix")
        ' The hour is matched as any four digits because it depends on the clock, while the date
        ' must equal HojeInvertido. An unsealed calculation has 0 in datalacre and horalacre.
        Assert.Matches("^1\|202403\|A\|0\|0\|" & Declara.HojeInvertido & "\|\d{4}\|1$", CStr(wLinha("texto")))
    End Sub
End Class
