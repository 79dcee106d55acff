''' <summary>
''' The reports of menu 6 that had no routine behind Frm400's Iniciar, from the main menu on the
''' calculated payroll of RelatoriosMenuTestes (ANA, BRUNO and CARLOS, March 2024).
''' </summary>
Public Class RelatoriosNovosTestes

    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so every test starts from the
    ''' three-employee March 2024 payroll that this call sets up, and the rows a test inserts do not
    ''' carry over to the others.
    ''' </summary>
    Public Sub New()
        Call Folha_com_Tres_Funcionarios()
    End Sub

    ' PIS 1,00% of the PIS base (5.000,00 + 1.933,33 + 200,00 + 1.500,00 = 8.633,33) due on
    ' 25/04/2024; IRRF withheld (ANA's 335,15) due on the 20th, a Saturday, so on 19/04/2024.
    <Fact>
    Public Sub DARF_PIS_e_IRRF_pelo_menu()
        ' The rate is stored without its decimal point, so pis = 100 gives the 1,00% of the
        ' comment. DDD and phone are set here so that the company block of the DARF has them.
        Gravar("UPDATE tabempresas SET pis = 100, ddd = '11', telefone = '33334444'", "tabempresas", "folhafix")
        ' The UPDATE changes only the table. Reading tabempresas again and putting row 0 back into
        ' xRow_EMP makes the in-memory company row carry the new rate and phone before the menu is
        ' opened.
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_DARF_PIS)
        ' 1,00% of 8.633,33 is 86,3333, expected as 86,33. The CNPJ and CARLOS NUNES come from the
        ' fixture.
        For Each wEsperado In {"8301", "11.222.333/0001-81", "25/04/2024", "8.633,33", "86,33", "CARLOS NUNES"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' The main form is loaded again between the two reports, so the second menu click starts
        ' from a fresh screen rather than from the state the first report left.
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_DARF_IRRF)
        ' 335,15 is the only IRRF withheld. 31/03/2024 is the last day of the payroll's month, and
        ' 19/04/2024 is the due date moved back from Saturday the 20th.
        For Each wEsperado In {"0561", "19/04/2024", "ANA SOUZA", "335,15", "31/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' BRUNO has no share in the 335,15, so he must be absent from the IRRF DARF.
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub
    ' FPAS 20% + RAT 2% (200) = 22% of each INSS base: 1.100,00 + 469,33 + 330,00; FGTS 8% of the
    ' FGTS bases: 400,00 + 170,66 + 120,00; proventos 8.633,33; cost 11.223,32.
    <Fact>
    Public Sub Mapa_de_Custo_pelo_menu()
        ' Rates are stored times 100: gps_fpasper 2000 is 20% and risco 200 is 2%, which gives the
        ' 22,00% expected below.
        Gravar("UPDATE tabempresas SET gps_fpasper = 2000, risco = 200, fap_codigo = 10000", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Gerenciais_Mapa01)
        ' 1.100,00 + 469,33 + 330,00 = 1.899,33 and 400,00 + 170,66 + 120,00 = 690,66. Adding
        ' 8.633,33 + 1.899,33 + 690,66 gives the cost of 11.223,32.
        For Each wEsperado In {"MAPA DE CUSTO DA FOLHA", "SEM CENTRO DE CUSTO", "8.633,33", "1.899,33", "690,66", "11.223,32", "22,00%"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' At 31/03/2024: BRUNO (since 01/08/2023, 2.000,00) 8 avos of vacation 1.333,33 + a third
    ' 444,44, FGTS 142,22; ANA (since 06/01/2020, 5.000,00, no vacation taken) four whole
    ' periods (120 days) and 3 avos: 21.250,00. 13th: 3 avos each, 500,00, 1.250,00 and 375,00.
    <Fact>
    Public Sub Provisoes_de_Ferias_e_13_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Provisao_Ferias)
        ' BRUNO gets 2.000,00 × 8/12 = 1.333,33 plus a third, 444,44, and 8% of 1.777,77 is
        ' 142,22. ANA gets 4 × 5.000,00 + 3/12 × 5.000,00 = 21.250,00, whose third is 7.083,33.
        For Each wEsperado In {"PROVISÃO DE FÉRIAS EM 31/03/2024", "BRUNO LIMA", "1.333,33", "444,44", "142,22", "21.250,00", "7.083,33"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_Provisao13)
        ' 3/12 of 2.000,00, 5.000,00 and 1.500,00 gives 500,00, 1.250,00 and 375,00, which sum to
        ' 2.125,00.
        For Each wEsperado In {"PROVISÃO DO 13o. SALÁRIO", "500,00", "1.250,00", "375,00", "2.125,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ''' <summary>
    ''' The annual summary over the fixture's single month: 6.500,00 of verba 0001 is 5.000,00 +
    ''' 1.500,00. The liquid is proventos minus INSS minus IRRF: 8.633,33 − 803,44 − 335,15 =
    ''' 7.494,74.
    ''' </summary>
    <Fact>
    Public Sub Resumo_Anual_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_ResumoAnual)
        For Each wEsperado In {"RESUMO ANUAL - ANO: 2024", "0001-SALARIO", "6.500,00", "0101-INSS", "803,44", "TOTAL DOS PROVENTOS", "8.633,33", "LIQUIDO", "7.494,74"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-1-5 with the totals 07 and 20 (line 12): ANA's FGTS (8% of 5.000,00) under "Valor FGTS",
    ' her salary under "Salário".
    <Fact>
    Public Sub Relacao_de_n_Verbas_com_totais()
        Dim wMenu = Abrir_Menu_Principal()
        ' The Using block limits the three OK answers to the clicks inside it. The report is
        ' started by hand here instead of through Relatorio, because its lines come straight from
        ' ListPrint.
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Relatorios_FolhaMes_nVerba.PerformClick()
            Clicar(Declara.Frm400x.chk412)
            Digitar("07 20")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        ' The heading must end with the two requested columns in the order typed, Valor FGTS
        ' before Salário, with their fixed spacing.
        Assert.Contains(wLinhas, Function(l) l.TrimEnd().EndsWith("Valor FGTS        Salário"))
        ' 400,00 is 8% of 5.000,00. The line must hold ANA and end with both values, so the check
        ' fails if the columns are swapped or misaligned.
        Assert.Contains(wLinhas, Function(l) l.Contains("ANA SOUZA") And l.TrimEnd().EndsWith("400,00       5.000,00"))
        Fechar_Telas()
    End Sub

    ' A loan to ANA of 5 x 1.000,00 from 02/2024 (verba 17, a loan verba: indicator 18), discounted
    ' in 02/2024 and 03/2024: 3.000,00 left.
    <Fact>
    Public Sub Extrato_da_Conta_Corrente_pelo_menu()
        ' The indicadort string has 'S' in its 18th position, the loan indicator. Verba 17 is
        ' registered only for this test.
        Gravar("INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, receita, indicadort, situacao, formula, verbasbase) VALUES (17, 'EMPRESTIMO INTERNO', 'EMPRESTIMO', '-', 'V', 'NNNNN', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNSN', 'A', '*', '*')", "tabverba", "folhafix")
        ' Amounts are in cents: valor 100000 is 1.000,00 a month, qtd 5 instalments from folhai
        ' 202402 to folhaf 202406, which gives the 5.000,00 total.
        Gravar("INSERT INTO tabfix (situacao, registro, verba, valor, qtd, folhai, folhaf) VALUES ('A', 1, 17, 100000, 5, 202402, 202406)", "tabfix", "FOLHAnnn")
        ' Two monthly discounts of 1.000,00, in February and March, take the balance from 5.000,00
        ' to 4.000,00 and then to 3.000,00.
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor) VALUES ('A', 1, 202402, 'N', 1, 17, 0, 100000)", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor) VALUES ('A', 1, 202403, 'N', 1, 17, 0, 100000)", "tabmov", "FOLHAnnn")
        ' The verba matrix is rebuilt after the INSERT into tabverba; otherwise the report would
        ' not know verba 17 or its loan indicator.
        Call SR_Preenche.Preenche_Matriz_TabVERBA()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato)
        ' The balances are 5.000,00 before any discount, 4.000,00 after February and 3.000,00
        ' after March. Only ANA has a loan, so one loan is listed.
        For Each wEsperado In {"EXTRATO DA CONTA CORRENTE", "ANA SOUZA", "0017-EMPRESTIMO", "5.000,00", "4.000,00", "3.000,00", "Empréstimos Listados: 1"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' BRUNO's pension to MARIA (his first active pension, so verba 281) of 300,00, printed as a
    ' receipt (line 6) with her bank (line 7).
    <Fact>
    Public Sub Recibo_de_Pensionista_pelo_menu()
        ' Registro 2 is BRUNO. The CPF is stored as bare digits, and the bank, agency and account
        ' feed the receipt's bank line.
        Gravar("INSERT INTO tabpensao (registro, pensionista_codigo, nome, cpf, datainicial, datafinal, formula, banco, agencia, conta) VALUES (2, 1, 'MARIA LIMA', '52998224725', '20230101', '0', 1, '104', '0001', '12345-6')", "tabpensao", "FOLHAnnn")
        ' valor 30000 is the 300,00 of pension on verba 281 in the March payroll.
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor) VALUES ('A', 2, 202403, 'N', 1, 281, 0, 30000)", "tabmov", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_ReciboPensionista, Sub()
                                                                                      Clicar(Declara.Frm400x.chk406)
                                                                                      Clicar(Declara.Frm400x.chk407)
                                                                                  End Sub)
        ' The receipt formats the stored digits as 529.982.247-25 and takes the payer's name from
        ' the company row.
        For Each wEsperado In {"RECIBO DE PENSÃO ALIMENTÍCIA", "MARIA LIMA, CPF 529.982.247-25, recebi de PADARIA EXEMPLO LTDA a importância de R$ 300,00", "000002 - BRUNO LIMA", "MARIA LIMA", "Conta: 12345-6"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-1-T with the default lines (all banks, today, remittance 1): the terminal's file with the
    ' company, the three slips and their verbas, and the trailer; the listing shown.
    <Fact>
    Public Sub Contracheque_Terminal_grava_o_arquivo()
        Dim wMenu = Abrir_Menu_Principal()
        ' The listing on screen reports the three slips written, one per employee.
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_ContraCheque_Terminal)
        Assert.Contains("Contracheques Gravados: 3", wTexto)
        ' The file name is built from the company 0001 and remittance 000001, so a different
        ' company or remittance writes another file.
        Dim wArquivo = "C:\Lannelor\ARQUIVOS\BANCOS\CONTRACHEQUE_TERMINAL_0001_999_000001.TXT"
        Dim wLinhas = IO.File.ReadAllLines(wArquivo)
        ' The first record is '0' followed by the 14 digits of CNPJ 11.222.333/0001-81 and the
        ' company name.
        Assert.StartsWith("011222333000181PADARIA EXEMPLO LTDA", wLinhas(0))
        ' ANA's record is '1', her CPF digits, her registration padded to eight digits and her
        ' name; the amount is 15 digits of cents, 4.146,04.
        Assert.Contains(wLinhas, Function(l) l.StartsWith("15299822472500000001ANA SOUZA") And l.Contains("341") And l.EndsWith("000000000414604"))
        ' A verba record of the IRRF carries a negative signed 15-digit amount in cents, −335,15.
        Assert.Contains(wLinhas, Function(l) l.StartsWith("20120IRRF") And l.EndsWith("-000000000033515"))
        ' The trailer starts with '9' and the count 000003, which matches the three slips.
        Assert.Equal("9000003", Mid(wLinhas.Last(), 1, 7))
        ' The trailer's total of 7.494,74 equals the payroll's net in Resumo_Anual_pelo_menu.
        Assert.EndsWith("000000000749474", wLinhas.Last())
        Fechar_Telas()
    End Sub
    ' ANA's address (tabreg 1/61, the fixed columns of the address screen).
    <Fact>
    Public Sub Enderecos_dos_Funcionarios_pelo_menu()
        ' The address is a fixed-width record: street in columns 1–40, number 41–46, complement
        ' 47–66, 12 zeros, CEP 79–86, UF 87–88, DDD 89–90, phone 91–98, mobile 99–107, then the
        ' e-mail. Shifting any width breaks every later field.
        Dim wEndereco = "RUA DAS FLORES".PadRight(40) & "100".PadRight(6) & "APTO 12".PadRight(20) & "000000000000" & "01001000" & "SP" & "11" & "33334444" & "999998888" & "ana@exemplo.com"
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, comentario) VALUES (1, 1, 61, '20200106', '" & wEndereco & "')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Cadastros_Enderecos)
        ' The report trims the padded street, number and complement into one line, inserts the CEP
        ' hyphen, 01001000 to 01001-000, and joins DDD and phone into 1133334444. BRUNO has no
        ' address row but is still listed, so all three employees count.
        For Each wEsperado In {"ANA SOUZA", "RUA DAS FLORES, 100 - APTO 12", "CEP: 01001-000", "1133334444", "ana@exemplo.com", "BRUNO LIMA", "Total de Funcionários: 3"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' BRUNO's 2 fares a day of voucher A1 at 5,50 (tabreg 145 of the company): 11,00 a day.
    <Fact>
    Public Sub Vale_Transporte_dos_Funcionarios_pelo_menu()
        ' The employee row (op2 145) gives voucher A1 with ref1 = 2 fares a day from 01/01/2024.
        ' data1f '0' is the same open end used elsewhere in this class.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, ref1) VALUES (2, 1, 145, '20240101', '0', 'A1', 2)", "tabreg", "FOLHAnnn")
        ' The company row (registro 0, op1 145) prices A1 at ref1 550, that is 5,50. So 2 × 5,50 =
        ' 11,00 a day.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, ref1) VALUES (0, 145, 0, '20240101', '0', 'A1', 550)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Cadastros_VT)
        For Each wEsperado In {"BRUNO LIMA", "A1=2", "11,00", "Funcionários com Vale-Transporte: 1"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' ANA has no voucher row, so she is left out and only one employee is counted.
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
    End Sub

    ' CARLOS has 20% of insalubridade; BRUNO a risco de vida of 200,00, paid in the month (verba 32).
    <Fact>
    Public Sub Insalubridade_Periculosidade_Risco_pelo_menu()
        ' insalubridadew holds a percentage, 20 for 20%.
        Gravar("UPDATE tabcad SET insalubridadew = 20 WHERE registro = 3", "tabcad", "FOLHAnnn")
        ' riscovidaw is in cents: 20000 is 200,00.
        Gravar("UPDATE tabcad SET riscovidaw = 20000 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_ListaSituacoes)
        ' No one has periculosidade, so its count is expected as 0, while the section is still
        ' printed.
        For Each wEsperado In {"INSALUBRIDADE", "CARLOS NUNES", "20%", "RISCO DE VIDA", "BRUNO LIMA", "PADEIRO", "200,00", "Funcionários com PERICULOSIDADE: 0"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-E-1 on the period typed in line 4 (a wrong date first, refused, then the right one):
    ' admitted from 01/01/2022 to 31/03/2024, CARLOS and BRUNO.
    <Fact>
    Public Sub Admitidos_no_periodo_digitado_na_linha_4()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_Admitidos_na_Folha, Sub()
                                                                                        Clicar(Declara.Frm400x.chk404)
                                                                                        ' 31022022 is not a valid date (February has no
                                                                                        ' 31st). The OK answers the refusal message, and the
                                                                                        ' Using scope keeps that answer to this attempt.
                                                                                        Using Responder("OK")
                                                                                            Declara.FrmData2x.txtData2_DataI.Text = "31022022"
                                                                                            Tecla(Declara.FrmData2x, "txtData2_DataI", ChrW(13))
                                                                                        End Using
                                                                                        ' After the refusal the start date is typed again as
                                                                                        ' 01012022 and then the end date. Each needs its own
                                                                                        ' Enter to move on.
                                                                                        Declara.FrmData2x.txtData2_DataI.Text = "01012022"
                                                                                        Tecla(Declara.FrmData2x, "txtData2_DataI", ChrW(13))
                                                                                        Declara.FrmData2x.txtData2_DataF.Text = "31032024"
                                                                                        Tecla(Declara.FrmData2x, "txtData2_DataF", ChrW(13))
                                                                                    End Sub)
        ' Mensagens keeps the texts of the messages shown, and one of them must name the field
        ' refused, Data Inicial.
        Assert.Contains(Mensagens, Function(m) m.Contains("Data Inicial"))
        For Each wEsperado In {"FUNCIONÁRIOS ADMITIDOS NO PERÍODO 01/01/2022 a 31/03/2024", "CARLOS NUNES", "Admissão 01/03/2022", "BRUNO LIMA", "PADEIRO", "Quantidade: 2"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' ANA was admitted on 06/01/2020, before the period, so only CARLOS and BRUNO are counted.
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
    End Sub

    ' CARLOS dismissed on 15/03/2024 (reason 2), BRUNO on vacation 18 to 27/03, ANA away since 05/03.
    <Fact>
    Public Sub Demitidos_e_Admitidos_Demitidos_Ferias_pelo_menu()
        ' situacao 'D' with the dismissal date 15/03/2024 puts CARLOS in March's dismissals, with
        ' his reason code printed as given.
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', motivodemissao = 2 WHERE registro = 3", "tabcad", "FOLHAnnn")
        ' op1 3 is a vacation: enjoyment 18 to 27/03/2024 in data1, and BRUNO's period from his
        ' admission, 01/08/2023 to 31/07/2024, in data2.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, data2i, data2f) VALUES (2, 3, 1, '20240318', '20240327', '20230801', '20240731')", "tabreg", "FOLHAnnn")
        ' op1 6 is an absence. data1f '0' has no end date, which the report prints as "(sem
        ' retorno)", with the comment text LICENCA.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, comentario) VALUES (1, 6, 1, '20240305', '0', 'LICENCA')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_Demitidos_na_Folha)
        For Each wEsperado In {"FUNCIONÁRIOS DEMITIDOS", "CARLOS NUNES", "Demissão 15/03/2024", "Motivo 2", "Quantidade: 1"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha)
        ' The combined report groups dismissals, vacations and absences under their own headings,
        ' in the same run.
        For Each wEsperado In {"DEMITIDOS", "FÉRIAS", "18/03/2024 a 27/03/2024", "AFASTAMENTOS", "05/03/2024 a (sem retorno)", "LICENCA"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' CARLOS transferred on 10/03/2024 to company 2, where he is registration 7.
    <Fact>
    Public Sub Transferidos_pelo_menu()
        ' Besides the dismissal, the transfer date, target company and target registration are
        ' filled in, and they are printed in one sentence.
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240310', motivodemissao = 31, datatransf = '20240310', empresatransf = 2, registrotransf = 7 WHERE registro = 3", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_Transferidos)
        Assert.Contains("Transferido em 10/03/2024 PARA Empresa 2, Registro 7", wTexto)
        ' ANA is active and was never transferred, so she must not appear.
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
    End Sub

    ' BRUNO from GERENTE to PADEIRO on 10/03/2024 (6-E-8, functions); ANA from cost centre 001 to
    ' 002 and to workplace 5 (6-E-9).
    <Fact>
    Public Sub Movimentacao_pelo_menu()
        ' A change of function (op2 1) from ref1 = 1 (GERENTE) to ref2 = 2 (PADEIRO), dated
        ' 10/03/2024.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2) VALUES (2, 1, 1, '20240310', 1, 2)", "tabreg", "FOLHAnnn")
        ' A cost-centre change (op2 11) keeps the old and new codes as text in campotxt16 and
        ' campotxt24.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24) VALUES (1, 1, 11, '20240312', '001', '002')", "tabreg", "FOLHAnnn")
        ' A workplace change (op2 21) uses ref1 and ref2 like the function change: from 0 to 5.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2) VALUES (1, 1, 21, '20240312', 0, 5)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_Movimentacao)
        For Each wEsperado In {"FUNÇÕES", "BRUNO LIMA", "10/03/2024", "1 - GERENTE", "2 - PADEIRO"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT)
        For Each wEsperado In {"CENTROS DE CUSTO", "ANA SOUZA", "001", "002", "LOCAIS DE TRABALHO"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' Function changes belong to 6-E-8 only, so GERENTE must be absent from the branch,
        ' cost-centre and workplace report.
        Assert.DoesNotContain("GERENTE", wTexto)
        Fechar_Telas()
    End Sub

    ' 6-1-G-2 with lines 6 (cost centres) and 8 (functions): BRUNO from GERENTE to PADEIRO and
    ' ANA from cost centre 001 to 002 in March; ANA's workplace (line 7, not chosen) left out.
    <Fact>
    Public Sub Movimentacao_Interna_pelo_menu()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, datagravacao, ref1, ref2) VALUES (2, 1, 1, '20240310', '20240311', 1, 2)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, datagravacao, campotxt16, campotxt24) VALUES (1, 1, 11, '20240312', '20240312', '001', '002')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, datagravacao, ref1, ref2) VALUES (1, 1, 21, '20240312', '20240312', 0, 5)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna, Sub()
                                                                                                 Clicar(Declara.Frm400x.chk406)
                                                                                                 Clicar(Declara.Frm400x.chk408)
                                                                                             End Sub)
        For Each wEsperado In {"000002 - BRUNO LIMA", "FUNÇÃO = 000001-GERENTE", "para 000002-PADEIRO", "000001 - ANA SOUZA", "001 para 002", "Quantidade Movimentações Listadas:   2"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' "LT =" would only appear for a workplace change. The count of 2 covers the function and
        ' cost-centre changes.
        Assert.DoesNotContain("LT =", wTexto)
        Fechar_Telas()
    End Sub

    ' 6-1-G-2 with line 8 (functions) for a name longer than the 41 columns of its field: cut to 41.
    <Fact>
    Public Sub Movimentacao_Interna_com_nome_longo()
        ' The name has 45 characters, four more than the 41 of the field.
        Gravar("UPDATE tabcad SET nome = 'BRUNO LIMA DE ALBUQUERQUE CAVALCANTI FERREIRA' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, datagravacao, ref1, ref2) VALUES (2, 1, 1, '20240310', '20240311', 1, 2)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna, Sub() Clicar(Declara.Frm400x.chk408))
        ' After the 9 characters of "000002 - ", the name is cut at 41 characters, ending in FERR,
        ' and the function part of the line still follows.
        Assert.Contains("000002 - BRUNO LIMA DE ALBUQUERQUE CAVALCANTI FERR", wTexto)
        Assert.Contains("para 000002-PADEIRO", wTexto)
        Fechar_Telas()
    End Sub

    ' BRUNO's contract ended in 2023; CARLOS's extension ends on 20/03/2024, in this payroll.
    <Fact>
    Public Sub Contratos_de_Experiencia_pelo_menu()
        ' BRUNO's first term ran 01/08 to 14/09/2023 and its extension ended 29/10/2023, before
        ' the March 2024 payroll, so it is shown as ENCERRADO.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, data2i, data2f, ref1) VALUES (2, 1, 167, '20230801', '20230914', '20230915', '20231029', 45)", "tabreg", "FOLHAnnn")
        ' CARLOS's extension ends on 20/03/2024, inside March 2024, so it is flagged VENCE NESTA
        ' FOLHA. Both contracts are counted.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, data2i, data2f, ref1) VALUES (3, 1, 167, '20240120', '20240219', '20240220', '20240320', 30)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Eventuais_ContratoExperiencia)
        For Each wEsperado In {"BRUNO LIMA", "01/08/2023 a 14/09/2023", "ENCERRADO", "CARLOS NUNES", "20/02/2024 a 20/03/2024", "VENCE NESTA FOLHA", "Contratos Listados: 2"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ''' <summary>
    ''' The usage log is limited to the payroll's month. horausu '1030' is printed as 10:30 and user
    ''' 1 as ADMIN.
    ''' </summary>
    <Fact>
    Public Sub LOG_da_utilizacao_pelo_menu()
        Gravar("INSERT INTO tablog (datausu, horausu, usuario, registro, folha, menu, historico) VALUES ('20240315', '1030', 1, 2, 202403, '2-7-1', 'ADVERTENCIA INFORMADA')", "tablog", "FOLHAnnn")
        ' This entry belongs to folha 202404, after March, so it is left out and the count stays
        ' at 1.
        Gravar("INSERT INTO tablog (datausu, horausu, usuario, registro, folha, menu, historico) VALUES ('20240415', '0900', 1, 1, 202404, '5-2', 'FORA DO PERIODO')", "tablog", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_LOG)
        For Each wEsperado In {"15/03/2024 10:30", "ADMIN", "2-7-1", "ADVERTENCIA INFORMADA", "Registros do LOG: 1"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("FORA DO PERIODO", wTexto)
        Fechar_Telas()
    End Sub
    ' BRUNO's son JOAO, a dependent for the IRRF and the salário-família: the IRRF declaration and
    ' the salário-família statement, each for BRUNO (line 2), with his signature.
    <Fact>
    Public Sub Declaracao_de_Dependentes_e_Termo_do_Salario_Familia_pelo_menu()
        ' JOAO (relacao 21) has descir and descsf set to 'S', which makes him a dependent both for
        ' IRRF and for salário-família.
        Gravar("INSERT INTO tabdep (situacao, registro, nome, datanasc, relacao, descir, descsf, cpf) VALUES ('A', 2, 'JOAO LIMA', '20150510', 21, 'S', 'S', '11144477735')", "tabdep", "FOLHAnnn")
        ' RITA has 'N' in both flags, so neither form may list her even though she belongs to
        ' BRUNO.
        Gravar("INSERT INTO tabdep (situacao, registro, nome, datanasc, relacao, descir, descsf, cpf) VALUES ('A', 2, 'RITA LIMA', '19950101', 11, 'N', 'N', '')", "tabdep", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF, Sub() Um_Funcionario(2))
        For Each wEsperado In {"DECLARAÇÃO DE DEPENDENTES", "000002 - BRUNO LIMA", "JOAO LIMA", "10/05/2015", "FILHO(A) OU ENTEADO(A)", "Assinatura do Funcionário: BRUNO LIMA"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("RITA LIMA", wTexto)
        ' Only BRUNO is chosen, so ANA's data must be absent.
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade, Sub() Um_Funcionario(2))
        For Each wEsperado In {"TERMO DE RESPONSABILIDADE - SALÁRIO-FAMÍLIA", "JOAO LIMA"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' NIS for CARLOS, who has no PIS (ANA has one), with the civil certificate typed in lines 7
    ' and 8; the transport voucher request for BRUNO with his vouchers A1 (2 a day) in use.
    <Fact>
    Public Sub Cadastramento_NIS_e_Solicitacao_de_Vale_Transporte_pelo_menu()
        ' Giving ANA a PIS keeps her out of the NIS form, which lists only employees without one.
        Gravar("UPDATE tabcad SET pis = '12345678919' WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' The same A1 row as in the vale-transporte test. The request form prints it as code=fares
        ' a day.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, ref1) VALUES (2, 1, 145, '20240101', '0', 'A1', 2)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Formularios_NIS, Sub()
                                                                        ' Each certificate line is typed into its line of
                                                                        ' the report screen and echoed in that line's label.
                                                                        ' The two lines are printed separately on the form.
                                                                        Digitar_Linha(Declara.Frm400x.chk407, "NASCIMENTO 1234 LIVRO A", Declara.Frm400x.lbl407b)
                                                                        Digitar_Linha(Declara.Frm400x.chk408, "FOLHA 56 CARTORIO 1", Declara.Frm400x.lbl408b)
                                                                    End Sub)
        For Each wEsperado In {"CADASTRAMENTO DO TRABALHADOR NO NIS", "CARLOS NUNES", "Data de Nascimento: 01/01/1980", "Certidão Civil: NASCIMENTO 1234 LIVRO A", "FOLHA 56 CARTORIO 1"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' ANA has a PIS, so no NIS form is made for her.
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_Formularios_ValeTransporte_Solicitacao, Sub() Um_Funcionario(2))
        For Each wEsperado In {"SOLICITAÇÃO DE VALE-TRANSPORTE", "BRUNO LIMA", "Vales em uso (código=quantidade por dia): A1=2"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' A line a day of March 2024 for ANA, Sundays marked (line 6).
    <Fact>
    Public Sub Ficha_de_Apontamento_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Formularios_FichaApontamento, Sub()
                                                                                         Um_Funcionario(1)
                                                                                         Clicar(Declara.Frm400x.chk406)
                                                                                     End Sub)
        For Each wEsperado In {"FICHA DE APONTAMENTO DE PRESENÇA", "01/03/2024 a 31/03/2024", "ANA SOUZA", "01/03 SEX", "30/03 SAB", "31/03 DOM", "DESCANSO SEMANAL"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' ANA's raise to 5.000,00 on 01/03/2024 (tabreg 5), on her CTPS label.
    <Fact>
    Public Sub Etiqueta_CTPS_Salario_pelo_menu()
        ' This first salary row holds ref2 450000, 4.500,00, and the label prints it as the
        ' admission salary with ANA's admission date of 06/01/2020.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2, motivo) VALUES (1, 5, 1, '11110101', 0, 450000, 0)", "tabreg", "FOLHAnnn")
        ' The raise row goes from ref1 4.500,00 to ref2 5.000,00 on 01/03/2024, and motivo 1 marks
        ' it as a raise.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2, motivo) VALUES (1, 5, 1, '20240301', 450000, 500000, 1)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Etiquetas_CartaoPonto_Salario, Sub() Um_Funcionario(1))
        For Each wEsperado In {"000001 - ANA SOUZA", "ALTERAÇÃO DE SALÁRIO", "Salário na admissão em 06/01/2020: R$ 4.500,00", "A partir de 01/03/2024: R$ 5.000,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-R for ANA with her salary history (line 6).
    <Fact>
    Public Sub Ficha_de_Registro_pelo_menu()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2, motivo) VALUES (1, 5, 1, '20240301', 450000, 500000, 1)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FichaRegistro, Sub()
                                                                      Um_Funcionario(1)
                                                                      Clicar(Declara.Frm400x.chk406)
                                                                  End Sub)
        For Each wEsperado In {"FICHA DE REGISTRO DO EMPREGADO", "PADARIA EXEMPLO LTDA", "ANA SOUZA", "529.982.247-25", "Admissão: 06/01/2020", "GERENTE", "HISTÓRICO DE SALÁRIOS", "01/03/2024", "R$ 5.000,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' Only ANA was chosen, so BRUNO's registration card must not be printed.
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub
    ' 6-2-1: a new generator defined in FrmGeraR (name and salary columns, a filter on the
    ' situation), saved and printed; then chosen again from the list and printed as saved.
    <Fact>
    Public Sub Gerador_de_Relatorio_definido_gravado_e_reaberto()
        ' CARLOS is made inactive so that the filter SITUACAO = A has something to leave out.
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240310' WHERE registro = 3", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        ' The two OK answers cover the messages raised when the generator menu is opened.
        Using Responder("OK", "OK")
            wMenu.Menu_Relatorios_GeraR_Relatorio.PerformClick()
        End Using
        ' The entry 000000 starts a new definition, where an existing one would be opened instead.
        Escolher_na_Lista("000000")
        Dim wGera = Declara.FrmGeraRx
        Assert.True(wGera.Visible)
        wGera.txtCabecalho.Text = "SALARIOS DOS ATIVOS"
        ' Each column is added by opening the field list and choosing the field, so the print
        ' order is the order of this loop.
        For Each wColuna In {"NOME", "SALARIOW"}
            wGera.cmdCampos.PerformClick()
            Escolher_na_Lista(wColuna)
        Next
        ' The filter takes a field from the list and then a typed value. The list shows it as
        ' "SITUACAO = A".
        wGera.cmdFiltro.PerformClick()
        Escolher_na_Lista("SITUACAO")
        Digitar("A")
        Assert.Equal("SITUACAO = A", wGera.ListFiltros.Items(0))
        ' Checking chkGravar before printing saves the definition, which gets number 000001 in the
        ' list below.
        wGera.chkGravar.Checked = True
        Dim wTexto = PDF_da_Janela(Sub() wGera.cmdImprimir.PerformClick())
        For Each wEsperado In {"SALARIOS DOS ATIVOS", "ANA SOUZA", "5.000,00", "BRUNO LIMA", "2.000,00", "Quantidade de Funcionários: 2"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("CARLOS NUNES", wTexto)

        ' Going back and opening the menu again brings the list of saved definitions.
        Using Responder("OK", "OK")
            wGera.cmdVoltar.PerformClick()
            wMenu.Menu_Relatorios_GeraR_Relatorio.PerformClick()
        End Using
        Escolher_na_Lista("000001 - SALARIOS DOS ATIVOS")
        ' The two columns come back from the saved definition. CARLOS still absent shows that the
        ' filter was restored too.
        Assert.Equal(2, wGera.ListCampos.Items.Count)
        wTexto = PDF_da_Janela(Sub() wGera.cmdImprimir.PerformClick())
        Assert.Contains("BRUNO LIMA", wTexto)
        Assert.DoesNotContain("CARLOS NUNES", wTexto)
        Fechar_Telas()
    End Sub
    ' 6-2-2: a new file generator (name and salary, separated by commas) written to the file typed.
    <Fact>
    Public Sub Gerador_de_Arquivo_grava_o_arquivo()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Relatorios_GeraR_Arquivo.PerformClick()
        End Using
        Escolher_na_Lista("000000")
        Dim wGera = Declara.FrmGeraRx
        Assert.True(wGera.cmdGravar.Visible)
        wGera.txtCabecalho.Text = "SALARIOS"
        For Each wColuna In {"NOME", "SALARIOW"}
            wGera.cmdCampos.PerformClick()
            Escolher_na_Lista(wColuna)
        Next
        ' chkTXT4 chooses the delimited layout. The expected lines use ';' between name and
        ' salary.
        wGera.chkTXT4.Checked = True
        ' The Sim answers the confirmation raised by cmdGravar. The file name and its OK are typed
        ' after that.
        Using Responder("Sim")
            wGera.cmdGravar.PerformClick()
        End Using
        Digitar("SALARIOS.TXT", "OK")
        Dim wLinhas = IO.File.ReadAllLines("SALARIOS.TXT")
        ' The file is read from the working directory by the relative name typed. Salaries keep
        ' the thousands dot and the decimal comma.
        Assert.Contains("ANA SOUZA;5.000,00", wLinhas)
        Assert.Contains("CARLOS NUNES;1.500,00", wLinhas)
        Fechar_Telas()
    End Sub

    ' 6-1-9-1-1 with a loan verba (450, indicator 18): ANA's 5 x 1.000,00 from 02/2024, discounted
    ' in 02 and 03/2024 (opening 4.000,00, closing 3.000,00); BRUNO's 5 x 200,00 from 03/2024,
    ' 200,00 discounted in 03/2024 (a new loan of 1.000,00, closing 800,00).
    <Fact>
    Public Sub Conta_Corrente_Mapa_pelo_menu()
        ' The same loan verba as in the extrato test but with code 450; its 18th indicator
        ' position is 'S' as well.
        Gravar("INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, receita, indicadort, situacao, formula, verbasbase) VALUES (450, 'EMPRESTIMO INTERNO', 'EMPRESTIMO', '-', 'V', 'NNNNN', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNSN', 'A', '*', '*')", "tabverba", "folhafix")
        Gravar("INSERT INTO tabfix (situacao, registro, verba, valor, qtd, folhai, folhaf) VALUES ('A', 1, 450, 100000, 5, 202402, 202406)", "tabfix", "FOLHAnnn")
        ' BRUNO's loan is 5 × 200,00 (20000 cents) from 202403 to 202407, so it is new in March.
        Gravar("INSERT INTO tabfix (situacao, registro, verba, valor, qtd, folhai, folhaf) VALUES ('A', 2, 450, 20000, 5, 202403, 202407)", "tabfix", "FOLHAnnn")
        For Each wMov In {"1, 202402, 100000", "1, 202403, 100000", "2, 202403, 20000"}
            ' Each string is registro, folha and valor. Split on ',' leaves a leading space on the
            ' last two parts, which the SQL text tolerates. These rows also carry lote 1.
            Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor, lote) VALUES ('A', " & Split(wMov, ",")(0) & ", " & Split(wMov, ",")(1) & ", 'N', 1, 450, 0, " & Split(wMov, ",")(2) & ", 1)", "tabmov", "FOLHAnnn")
        Next
        Call SR_Preenche.Preenche_Matriz_TabVERBA()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa)
        Dim wLinhas = wTexto.Split(ChrW(10))
        ' ANA opens at 4.000,00 after February's discount, has 1.000,00 discounted, no new loan
        ' (0,00) and closes at 3.000,00.
        Assert.Contains(wLinhas, Function(l) l.Contains("ANA SOUZA") And l.Contains("4.000,00") And l.Contains("1.000,00") And l.Contains("0,00") And l.TrimEnd().EndsWith("3.000,00"))
        ' BRUNO has a new loan of 1.000,00 and 200,00 discounted, closing at 800,00.
        Assert.Contains(wLinhas, Function(l) l.Contains("BRUNO LIMA") And l.Contains("200,00") And l.Contains("1.000,00") And l.TrimEnd().EndsWith("800,00"))
        ' Discounts total 1.000,00 + 200,00 = 1.200,00 and closing balances total 3.000,00 +
        ' 800,00 = 3.800,00.
        Assert.Contains(wLinhas, Function(l) l.Contains("Quantidade Total") And l.Contains("1.200,00") And l.TrimEnd().EndsWith("3.800,00"))
        Fechar_Telas()
    End Sub

    ' 6-1-9-1-1 with CARLOS's vacation loans (tabreg 201): 300,00 from 02/2024 deducted in
    ' 03/2024, 500,00 granted in 03/2024. Totals: opening 300,00, deductions 300,00, new loans
    ' 500,00, closing 500,00.
    <Fact>
    Public Sub Conta_Corrente_Mapa_com_emprestimo_de_ferias()
        Gravar("INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, receita, indicadort, situacao, formula, verbasbase) VALUES (450, 'EMPRESTIMO INTERNO', 'EMPRESTIMO', '-', 'V', 'NNNNN', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNSN', 'A', '*', '*')", "tabverba", "folhafix")
        ' A vacation loan (op1 201) of ref2 30000, 300,00, granted in folha 202402 with ref1
        ' 202403 as the month it is deducted.
        Gravar("INSERT INTO tabreg (registro, folha, op1, ref1, ref2) VALUES (3, 202402, 201, 202403, 30000)", "tabreg", "FOLHAnnn")
        ' ref1 0 leaves the 500,00 granted in March not yet deducted, so it is both the new loan
        ' and the closing balance.
        Gravar("INSERT INTO tabreg (registro, folha, op1, ref1, ref2) VALUES (3, 202403, 201, 0, 50000)", "tabreg", "FOLHAnnn")
        Call SR_Preenche.Preenche_Matriz_TabVERBA()
        Dim wTexto = Relatorio(Abrir_Menu_Principal().Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa)
        ' The four amounts must follow "Quantidade Total" in the order opening, deductions, new
        ' loans and closing, with the last one ending its line.
        Assert.Matches("Quantidade Total.* 300,00 +300,00 +500,00 +500,00 *(\n|$)", wTexto)
        Fechar_Telas()
    End Sub

    ' 6-1-1 Folha de Pagamento with no vínculo chosen: ANA and CARLOS women, BRUNO a man.
    <Fact>
    Public Sub Folha_de_Pagamento_conta_por_sexo()
        Gravar("UPDATE tabcad SET sexo = 'F'", "tabcad", "FOLHAnnn")
        ' Setting every row to 'F' first and then BRUNO to 'M' gives one man and two women.
        Gravar("UPDATE tabcad SET sexo = 'M' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Folha)
        ' The label is padded with dots, and the count is printed as men / women: 1 / 2.
        Assert.Matches("Qtd por Sexo em .*Masculino/Feminino\.* = +1 / 2", wTexto)
        Fechar_Telas()
    End Sub

    ' 6-4 after the screen of another report (6-R) was opened and left: the page starts with the
    ' company, the title, the date and the column heads.
    <Fact>
    Public Sub Listagem_Simples_com_cabecalho()
        Dim wMenu = Abrir_Menu_Principal()
        ' Opening the 6-R screen and leaving it without starting sets the stage. After reloading
        ' the main form, 6-4 must still print its own heading.
        wMenu.Menu_Relatorios_FichaRegistro.PerformClick()
        Call SR_LOAD.Load_Frm200()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_ListaFuncionario)
        For Each wEsperado In {"PADARIA EXEMPLO LTDA", "Página:0001", "Relação dos Funcionários", "Emissão: " & Format(Now, "dd/MM/yyyy"), "DATA ADMISSAO", "ANA SOUZA", "BRUNO LIMA"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' The column heads must come before the first employee line, that is, at the top of the
        ' page.
        Assert.True(wTexto.IndexOf("DATA ADMISSAO") < wTexto.IndexOf("ANA SOUZA"))
        Fechar_Telas()
    End Sub

    ' 6-4 for client 801 (cost centre column) with BRUNO's cost centre not in the table: listed.
    <Fact>
    Public Sub Listagem_Simples_do_cliente_801_sem_centro_de_custo()
        ' Client 000801 switches the listing to its layout with a cost-centre column.
        Declara.F10Cliente = "000801"
        ' XYZ matches no cost centre in the table, and BRUNO must still be listed.
        Gravar("UPDATE tabcad SET centrocusto = 'XYZ' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_ListaFuncionario)
        For Each wEsperado In {"CENTRO DE CUSTO", "ANA SOUZA", "BRUNO LIMA"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-F-4 in the payroll's period (line 4): the process of 15/03/2024 as 2-F-1 writes it (UF and
    ' vara, author 1, type 2, suspension 01); the one of January left out.
    <Fact>
    Public Sub Listagem_dos_Processos_no_periodo()
        ' Processes are company rows (registro 0, op1 102) tied to folha 202403. The codes in
        ' campotxt16 and the number in campotxt24 are stored as 2-F-1 writes them.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, campotxt24, comentario) VALUES (0, 202403, 102, 2, '20240315', '0', 'PE01  1201N1', '00012345620245170001', 'RECIFE')", "tabreg", "FOLHAnnn")
        ' This process belongs to folha 202401, outside the period taken from the payroll, so its
        ' number must not appear.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, campotxt24, comentario) VALUES (0, 202401, 102, 2, '20240110', '0', 'PE02  2192N1', '00099999920235170002', 'RECIFE')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Eventuais_Esocial_Processos_Listagem)
        ' Author 1 is printed as Contribuinte, type 2 as Judiciário and suspension 01 with its
        ' description, all on the process's own line.
        Assert.Contains(wTexto.Split(ChrW(10)), Function(l) l.Contains("00012345620245170001") And l.Contains("15/03/2024") And l.Contains("Contribuinte") And l.Contains("Judiciário") And l.Contains("01 - Liminar em Mandado de Segurança"))
        Assert.DoesNotContain("00099999920235170002", wTexto)
        Fechar_Telas()
    End Sub

    ' 1-2-4-P-9 with ANA and BRUNO chosen in line 3: both listed, CARLOS not.
    <Fact>
    Public Sub Planos_de_Saude_dos_funcionarios_escolhidos()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.PerformClick()
            Clicar(Declara.Frm400x.chk403)
            With Declara.FrmRegSelx
                For i = 0 To .ListRegs.Items.Count - 1
                    .ListRegs.SetItemChecked(i, Not .ListRegs.Items(i).ToString().Contains("CARLOS"))
                Next
                .cmdSelecao.PerformClick()
            End With
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' The listing is read straight from ListPrint and joined with line feeds for the checks.
        Dim wTexto = String.Join(vbLf, Declara.FrmPRINTx.ListPrint.Items.Cast(Of String))
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.Contains("BRUNO LIMA", wTexto)
        Assert.DoesNotContain("CARLOS NUNES", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-1-5 with the PDF box (offered on this screen, not on 6-1-2): ANA's vacation receipt printed
    ' on the PDF printer (its folder: Impressora_PDF_Pasta) and saved under the report's title in
    ' C:\Lannelor-Relatorios-emPDF, in the company's folder of the month.
    <Fact>
    Public Sub Recibo_de_ferias_salvo_em_PDF()
        Dim wPastaPDF As String = Environment.GetEnvironmentVariable("LANNELOR_PDF")
        ' Without LANNELOR_PDF, the PDF printer's folder defaults to /tmp/pdf.
        If String.IsNullOrEmpty(wPastaPDF) Then wPastaPDF = "/tmp/pdf"
        ' The setting is added to the running configuration and removed in the Finally block, so
        ' no other test sees the PDF printer.
        Configuracao().AppSettings.Settings.Add("Impressora_PDF_Pasta", wPastaPDF)
        Try
            Dim wMenu = Abrir_Menu_Principal()
            ' FeriasTestes calculates ANA's vacation through the same menu. The print window it
            ' leaves is hidden and the main form reloaded before the receipt.
            Call FeriasTestes.Calcular_Ferias_da_Ana(wMenu)
            Declara.FrmPRINTx.Hide()
            Call SR_LOAD.Load_Frm200()
            Using Responder("OK", "OK", "OK")
                wMenu.Menu_Eventuais_FERIAS_RECIBO.PerformClick()
                Assert.True(Declara.Frm400x.chkPDF.Visible)
                Clicar(Declara.Frm400x.chkPDF)
                Declara.Frm400x.cmdIniciar.PerformClick()
            End Using
            ' Single fails unless exactly one PDF matches the folder, the company folder, the
            ' month and the title.
            Dim wArquivo = IO.Directory.GetFiles(".", "*.PDF", IO.SearchOption.AllDirectories).Single(Function(f) f.Contains("Lannelor-Relatorios-emPDF") And f.Contains("0001-PADARIA EXEMPLO") And f.Contains("2024-03") And f.Contains("RECIBO DE FERIAS - 0001-PADARIA EXEMPLO  em "))
            ' The pdftotext tool extracts the text of the saved PDF with its layout kept. "-"
            ' writes it to standard output, which is read to the end before waiting for exit.
            Dim wProcesso = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & wArquivo & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim wTexto As String = wProcesso.StandardOutput.ReadToEnd()
            wProcesso.WaitForExit()
            ' ANA's 20 days from 11 to 30 March are 5.000,00 / 30 × 20 = 3.333,33, and a third of
            ' that is 1.111,11.
            For Each wEsperado In {"RECIBO DE FERIAS", "ANA SOUZA", "11/03/2024 a 30/03/2024", "3.333,33", "1.111,11", "3.793,27"}
                Assert.Contains(wEsperado, wTexto)
            Next
        Finally
            Configuracao().AppSettings.Settings.Remove("Impressora_PDF_Pasta")
        End Try
        ' After the setting is removed, the 6-1-2 screen must not offer the PDF box.
        Call SR_LOAD.Load_Frm200()
        Using Responder("OK", "OK", "OK")
            Declara.Frm200x.Menu_Relatorios_FolhaMes_Resumo.PerformClick()
        End Using
        Assert.False(Declara.Frm400x.chkPDF.Visible)
        Fechar_Telas()
    End Sub
End Class
