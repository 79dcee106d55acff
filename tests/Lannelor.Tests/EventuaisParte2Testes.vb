''' <summary>
''' Eventuais part 2 (stability, processes, EPI, selection, s2500 ...) from the main menu, on
''' Folha_de_Teste's company (its city named here, for the receipts' place).
''' </summary>
Public Class EventuaisParte2Testes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        ' What the start leaves beside HojeInvertido.
        Declara.Hoje_com_Barras = Format(Now, "dd/MM/yyyy")
        ' The city goes into table 1 of tabtab so the company row below can point to it through
        ' the row's acesso.
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 1, '2611606', 'RECIFE')", "tabtab", "folhafix")
        ' The subselect stores the acesso of the RECIFE row in cidade; the receipts and printed
        ' texts later show RECIFE from it.
        Gravar("UPDATE tabempresas SET cidade = (SELECT acesso FROM tabtab WHERE tabela = 1 AND codigo = '2611606') WHERE codigo = 1", "tabempresas", "folhafix")
        ' The in-memory company row is read again after the UPDATE; otherwise Declara.xRow_EMP
        ' would still carry the old cidade.
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
    End Sub

    ''' <summary>
    ''' Any SELECT is loaded into Declara.xTabREG under the name tabreg, whatever table it reads; a
    ''' later call replaces that table, so read what you need before calling again.
    ''' </summary>
    Private Function Linhas(wSQL As String, Optional wBase As String = "FOLHAnnn") As DataRow()
        Call SR_Leitura.ACCESS_DATASET(wSQL, "tabreg", wBase)
        Return Declara.xTabREG.Rows.Cast(Of DataRow).ToArray()
    End Function

    ''' <summary>FrmRegSel: the employees whose line has wNome ticked, then Final da Seleção.</summary>
    Private Sub Selecionar_na_FrmRegSel(wNome As String)
        ' The screen must already be open; the message log is added to the assertion so a refused
        ' step shows why.
        Dim wSel = Declara.FrmRegSelx
        Assert.True(wSel.Visible, "FrmRegSel not shown " & String.Join(" | ", Mensagens))
        For i = 0 To wSel.ListRegs.Items.Count - 1
            ' Each line is set, not only ticked: the lines without wNome are unticked, so earlier
            ' ticks never stay behind. With " " every line with a space in it is ticked, which
            ' here means both employees.
            wSel.ListRegs.SetItemChecked(i, wSel.ListRegs.Items(i).ToString().Contains(wNome))
        Next
        wSel.cmdSelecao.PerformClick()
        ' DoEvents lets the work queued by Final da Seleção run before the test looks at the next
        ' screen.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' 2-E-2: BRUNO's stability (key at column 201 of the list) ends on the date typed; ANA's
    ' stays open.
    <Fact>
    Public Sub Estabilidade_finalizada_na_data_digitada()
        ' Both employees get the same open stability (data1f '0'), so only the tick can tell them
        ' apart.
        For Each wReg In {1, 2}
            Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, comentario) VALUES (" & wReg & ", 202403, 103, 1, '20240301', '0', 'CIPA')", "tabreg", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Estabilidade_Finalizar.PerformClick()
            Call Marcar_e_Confirmar("BRUNO")
            ' The date is typed as ddMMyyyy; it is written as yyyyMMdd, as the assertion below
            ' shows.
            Call Digitar_FrmTexto("31032024")
        End Using
        ' Ordered by registro: ANA (1) keeps '0', the open end, and BRUNO (2) gets 20240331.
        Assert.Equal({"0", "20240331"}, Linhas("SELECT * FROM tabreg WHERE op1 = 103 ORDER BY registro").Select(Function(r) CStr(r("data1f"))))
        Fechar_Telas()
    End Sub

    ' 2-S-2: the employee chosen stays chosen after the return to the main menu, and the next
    ' listing (2-E-5, stabilities) lists only him.
    <Fact>
    Public Sub Selecao_de_funcionarios_vale_para_a_listagem_seguinte()
        For Each wReg In {1, 2}
            Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, comentario) VALUES (" & wReg & ", 202403, 103, 1, '20240301', '0', 'CIPA')", "tabreg", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK")
            wMenu.Menu_Eventuais_Selecao_Selecao.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
        End Using
        ' The count in the message shows that only BRUNO's line stayed ticked.
        Assert.Contains(Mensagens, Function(m) m.Contains("1 Funcionário(s) Selecionado(s)"))
        wMenu.Menu_Eventuais_Estabilidade_Listagem.PerformClick()
        ' The listing's label already shows the choice made in 2-S-2, before Iniciar.
        Assert.Equal("1 Funcionário(s) Selecionado(s)", Declara.Frm400x.lbl403b.Text)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("BRUNO LIMA", wTexto)
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
        ' 2-S-1 ends the choice, which the main menu keeps for later jobs.
        Using Responder("OK")
            wMenu.Menu_Eventuais_Selecao_Limpar.PerformClick()
        End Using
    End Sub

    ' 2-Q-2-1, 2-Q-2-3 and 2-Q-2-5: an EPI given to BRUNO on the date offered (today), returned
    ' on a day of the open payroll (only the return date written) and its receipt printed.
    <Fact>
    Public Sub EPI_entregue_devolvido_e_recibo()
        ' The EPI item of table 444 has the code 12345 and its description in textomemo; both
        ' appear on the receipt.
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 444, '12345', '202601010060', 'LUVA DE RASPA')", "tabtab", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_EPI_Registro_Registro.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
            ' The date offered is today's and is kept unchanged, so data1i below is today.
            Assert.Equal(Format(Now, "dd/MM/yyyy"), Declara.FrmFun5x.lblData2.Text)
            Declara.FrmFun5x.cmdGravar.PerformClick()
        End Using
        Dim wEntrega = Linhas("SELECT * FROM tabreg WHERE op1 = 250").Single()
        ' registro 2 is BRUNO; only data1i comes from the screen, the other dates are not typed in
        ' this test.
        Assert.Equal({"2", Format(Now, "yyyyMMdd"), "20260101", "20310101"}, {"registro", "data1i", "data1f", "data2i"}.Select(Function(c) CStr(wEntrega(c))))

        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_EPI_Registro_Retorno.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
            ' His only delivery is the one line offered for return.
            Assert.Equal(1, Declara.FrmFun5x.ListREG.Items.Count)
            Declara.FrmFun5x.cmdOutra_Data.PerformClick()
            ' Outra_Data replaces the offered date with 20/03/2024, inside the payroll 202403 that
            ' the rows of this class use.
            Call Digitar_FrmTexto("20032024")
            Declara.FrmFun5x.cmdGravar.PerformClick()
        End Using
        ' The return is written in data2f of the same row, which stays the single op1 250 row.
        Assert.Equal("20240320", CStr(Linhas("SELECT * FROM tabreg WHERE op1 = 250").Single()("data2f")))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 2", "tabcad", "FOLHAnnn")
        ' The return leaves BRUNO's register row, registro 2, with his name.
        Assert.Equal("BRUNO LIMA", RTrim(Declara.xTabCAD.Rows(0)("nome")))

        Using Responder("OK")
            wMenu.Menu_Eventuais_EPI_Registro_Recibo.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
            ' FrmRegSel picks the employee, then the list of his deliveries is ticked and
            ' confirmed.
            Call Marcar_e_Confirmar("BRUNO")
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        ' RECIFE comes from the company's cidade set in the constructor.
        For Each wEsperado In {"RECIBO DE ENTREGA DE EPI", "BRUNO LIMA", Format(Now, "dd/MM/yyyy"), "12345", "LUVA DE RASPA", "RECIFE"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-F-2 and 2-F-3: the company's process (registro 0, as 2-F-1 writes it) is chosen in the
    ' list, changed in FrmProcessos, then deleted.
    <Fact>
    Public Sub Processo_alterado_e_excluido()
        ' registro 0 makes it the company's process; campotxt16 begins with the UF "PE" that the
        ' screen shows back.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, campotxt24, comentario) VALUES (0, 202403, 102, 2, '20240110', '0', 'PE01  11010N1', '00012345620245170001', 'RECIFE')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Esocial_Processos_Alterar.PerformClick()
            Call Marcar_e_Confirmar("00012345620245170001")
            Dim wTela = Declara.FrmProcessosx
            Assert.True(wTela.Visible, "FrmProcessos not shown " & String.Join(" | ", Mensagens))
            Assert.Equal("PE", wTela.txtUF.Text)
            ' Typed without slashes; stored as 20240115.
            wTela.txtData.Text = "15012024"
            wTela.txtCodIndSusp.Text = "01"
            wTela.cmdGravar.PerformClick()
        End Using
        ' Still a single op1 102 row, so Alterar rewrote the row instead of adding one.
        Assert.Equal("20240115", CStr(Linhas("SELECT * FROM tabreg WHERE op1 = 102").Single()("data1i")))

        ' "Sim" answers the confirmation of the deletion, "OK" the message after it.
        Using Responder("Sim", "OK")
            wMenu.Menu_Eventuais_Esocial_Processos_Excluir.PerformClick()
            Call Marcar_e_Confirmar("00012345620245170001")
        End Using
        Assert.Empty(Linhas("SELECT * FROM tabreg WHERE op1 = 102"))
        Fechar_Telas()
    End Sub
    ' 8-2 on the calculated payroll: the totals agree with the entries, until ANA's total of
    ' proventos is changed by hand.
    <Fact>
    Public Sub Totais_da_folha_conferidos()
        Using Responder("OK", "OK", "OK")
            ' The three answers cover the messages of the calculation of 03/2024.
            Call Calcular_Folha()
        End Using
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Verificacoes_Totais_Folha.PerformClick()
        ' On the freshly calculated payroll the check prints its message of agreement.
        Assert.Contains("Totais da Folha conferem", Imprimir_em_PDF())
        ' ANA's proventos elsewhere in this class come to 500000 (5.000,00); 510000 puts her total
        ' 100,00 away from her entries.
        Gravar("UPDATE tabtotal SET valor_proventos = 510000 WHERE registro = 1", "tabtotal", "FOLHAnnn")
        wMenu.Menu_Verificacoes_Totais_Folha.PerformClick()
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.Contains("DIFERENÇA: PROVENTOS LIQUIDO", wTexto)
        Fechar_Telas()
    End Sub

    ' 8-3 on the calculated payroll: the FGTS base is compared with the full INSS base; only
    ' BRUNO, whose FGTS base is changed by hand, is listed.
    <Fact>
    Public Sub Bases_FGTS_x_INSS_so_a_diferenca_listada()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        ' 200000 is 2.000,00, BRUNO's salary as the BEM file below prints it; only his FGTS base
        ' changes, ANA's bases stay equal.
        Gravar("UPDATE tabtotal SET valor_base_fgts = 200000 WHERE registro = 2", "tabtotal", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Verificacoes_Bases_INSS_FGTS.PerformClick()
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("BRUNO LIMA", wTexto)
        ' The difference printed is BRUNO's, the only employee listed.
        Assert.Contains("-133,33", wTexto)
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
    End Sub
    ' 2-Z-1 on the calculated payroll of 03/2024 (ANA's IRRF withheld): base year 2024 on line 5,
    ' DIRF 2025, the file written in the folder of line 14 with both employees' months (ANA's
    ' income, INSS and IRRF).
    <Fact>
    Public Sub DIRF_do_ano_base_gravada()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_RotinasAnuais_DIRF.PerformClick()
        ' The base year offered is the year of the open payroll 03/2024.
        Assert.Equal("2024", Declara.Frm400x.lbl405b.Text)
        Using Responder("OK", "OK", "OK", "Não", "OK")
            ' The five answers follow the routine's questions; the "Não" answers one of them with
            ' no.
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' The file name is built from the company's CNPJ and name, in a fixed folder.
        Dim wArquivo As String = "C:\Lannelor\DIRF\DIRF_CNPJ_11222333000181_PADARIA EXEMPLO.TXT"
        Assert.True(IO.File.Exists(wArquivo), String.Join(" | ", Mensagens))
        Dim wTexto As String = IO.File.ReadAllText(wArquivo).Replace(vbCr, "")
        ' The declaration year comes first, then the base year: 2025 for 2024.
        Assert.StartsWith("Dirf|2025|2024|", wTexto)
        ' Amounts carry no separator: 500000 is 5.000,00 of income, 51881 the INSS and 33515 the
        ' IRRF, the same 335,15 that the ficha test prints.
        Assert.Contains("BPFDEC|52998224725|ANA SOUZA||N|N|" & vbLf & "RTRT|||500000|||||||||||" & vbLf & "RTPO|||51881|||||||||||" & vbLf & "RTIRF|||33515|", wTexto)
        ' Both employees are written, though only ANA has IRRF withheld.
        Assert.Contains(Mensagens, Function(m) m.Contains("Quantidade de Funcionários Gravados = 2"))

        ' ANA's two earlier registrations (same CPF and name, dismissed in 01/2024), the first with
        ' January's pay: the three go out as one record, January included.
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, dataadmissao, datademissao, cpf) VALUES ('D', 3, 1, 'ANA SOUZA', '20150105', '20240110', '52998224725')", "tabcad", "FOLHAnnn")
        ' Registrations 3 and 4 share ANA's CPF and name, so the DIRF must join them with registro
        ' 1 into one record.
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, dataadmissao, datademissao, cpf) VALUES ('D', 4, 1, 'ANA SOUZA', '20170105', '20240120', '52998224725')", "tabcad", "FOLHAnnn")
        ' Only registration 3 has a payroll, January 2024 (202401), with proventos of 1.000,00.
        Gravar("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_proventos, valor_base_irrf) VALUES (3, 202401, 'N', 1, 100000, 100000)", "tabtotal", "FOLHAnnn")
        wMenu.Menu_Eventuais_RotinasAnuais_DIRF.PerformClick()
        Using Responder("OK", "OK", "OK", "Não", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' January's 100000 now fills the first slot and March's 500000 the third, in the single
        ' record under her CPF.
        Assert.Contains("BPFDEC|52998224725|ANA SOUZA||N|N|" & vbLf & "RTRT|100000||500000|||||||||||", IO.File.ReadAllText(wArquivo).Replace(vbCr, ""))
        Fechar_Telas()
    End Sub
    ' 2-G-1: BRUNO's labour lawsuit typed in FrmES2500 (a sentence, the court, the contract type
    ' and the period in the visible MM/AAAA boxes) is saved and its S-2500 queued; an empty
    ' period is refused.
    <Fact>
    Public Sub Processo_trabalhista_s2500_salvo()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir.PerformClick()
        Call Escolher_Funcionario(2)
        Dim wTela = Declara.FrmES2500X
        Assert.True(wTela.Visible, "FrmES2500 not shown " & String.Join(" | ", Mensagens))
        ' Only the first origin is ticked; the second is cleared in case the screen opens with it
        ' set.
        wTela.chkOrigem1.Checked = True
        wTela.chkOrigem2.Checked = False
        wTela.txtNumProcesso.Text = "00012345620245060001"
        wTela.txtDtSentenca.Text = "20/02/2024"
        wTela.txtVaraUF.Text = "PE"
        wTela.txtCodMunic.Text = "2611606"
        wTela.txtVaraID.Text = "12"
        ' The contract type label is set directly, as its list would leave it.
        wTela.lblTipoContrato2.Text = "1 - Trabalhador com vínculo formalizado"
        ' With the start of the period empty, Gravar refuses and names the field, and nothing is
        ' written.
        wTela.txtMesAnoI.Text = ""
        wTela.txtMesAnoF.Text = "12/2023"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Período (MM/AAAA)", Mensagens.Last())
        Assert.Empty(Linhas("SELECT * FROM tabreg WHERE op1 = 400"))

        ' The screen stays open, so only the missing month is filled in before the second Gravar.
        wTela.txtMesAnoI.Text = "06/2023"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wProcesso = Linhas("SELECT * FROM tabreg WHERE op1 = 400 AND op2 = 1").Single()
        ' The op2 1 row keeps the sentence date, 20/02/2024 as 20240220, and the process number.
        Assert.Equal({"2", "20240220", "00012345620245060001"}, {"registro", "data1i", "campotxt24"}.Select(Function(c) RTrim(CStr(wProcesso(c)))))
        ' The op2 100 row keeps the period as yyyyMM: 06/2023 and 12/2023 become 202306 and
        ' 202312.
        Assert.Equal({"202306", "202312"}, {"data1i", "data1f"}.Select(Function(c) CStr(Linhas("SELECT * FROM tabreg WHERE op1 = 400 AND op2 = 100").Single()(c))))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = '2500' AND codigo1 = 2", "tabesocial", "FOLHAnnn")
        ' One S-2500 is queued for BRUNO, codigo1 2.
        Assert.Equal(1, Declara.xTabeSocial.Rows.Count)
        Fechar_Telas()
    End Sub
    ' 2-X: BRUNO transferred on 20/03/2024 to company 0002, chosen in the simple list of line 5
    ' with OK (as Enter hands it on), under registration 7 there.
    <Fact>
    Public Sub Transferencia_para_a_empresa_escolhida()
        ' Company 2 has the same open payroll, 202403, so BRUNO can join it in March.
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, folhaatual, folhatipo, folhaseq) VALUES (2, 'CONFEITARIA DOIS LTDA', 'CONFEITARIA', '1', '11222333000262', 202403, 'N', 1)", "tabempresas", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Transferencia.PerformClick()
        Dim wTela = Declara.Frm400x
        ' Ticking chk402 opens the choice of employee; chk405 then opens the simple list of
        ' companies.
        Call Clicar(wTela.chk402)
        Call Escolher_Funcionario(2)
        Call Clicar(wTela.chk405)
        Dim wLista = Declara.FrmListx.ListList
        Assert.True(wLista.Visible, "simple list not shown")
        wLista.SelectedIndex = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().StartsWith("0002 - "))
        ' cmdFinal confirms the chosen line, as Enter on the list does.
        Declara.FrmListx.cmdFinal.PerformClick()
        Call Esperar_Tela()
        Assert.StartsWith("0002 - CONFEITARIA", wTela.lbl405b.Text)
        Call Clicar(wTela.chk406)
        Call Digitar_FrmTexto("20032024")
        Call Clicar(wTela.chk407)
        ' 7 is the registration BRUNO gets in company 0002.
        Call Digitar_FrmTexto("7")
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        ' A refused transfer writes a message with CANCELADA.
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("CANCELADA"))
        ' The FOLHAnnn reads now go to company 0002's base; BANCODADOS_FECHAR_2022 is called after
        ' each switch so the next read follows NomeBaseFOLHA.
        Declara.NomeBaseFOLHA = "F999999_0002"
        Call SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad", "tabcad", "FOLHAnnn")
        ' Company 0002 holds only BRUNO, under registration 7.
        Assert.Equal({"7 BRUNO LIMA"}, Declara.xTabCAD.Rows.Cast(Of DataRow).Select(Function(r) r("registro") & " " & RTrim(r("nome"))))
        ' The base of company 0001 is restored so the rest of the run reads the company this class
        ' set up.
        Declara.NomeBaseFOLHA = "F999999_0001"
        Call SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        Fechar_Telas()
    End Sub
    ' 2-5-1, 2-5-3 and 2-5-2: BRUNO's CIPA mandate from 01/03/2024 (stability to 28/02/2026, an
    ' empty end refused with the box kept for it) is recorded, listed, then cancelled today.
    <Fact>
    Public Sub CIPA_mandato_informado_listado_e_cancelado()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Cipa_Informar.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
            ' Three boxes are typed in turn: the start, an empty end that is refused while its box
            ' stays open, then the end.
            Call Digitar_FrmTexto("01032024")
            Call Digitar_FrmTexto("")
            Call Digitar_FrmTexto("28022026")
        End Using
        Dim wMandato = Linhas("SELECT * FROM tabreg WHERE op1 = 8").Single()
        ' op2 1 and data2f '0': the mandate is recorded and not cancelled.
        Assert.Equal({"2", "1", "20240301", "20260228", "0"}, {"registro", "op2", "data1i", "data1f", "data2f"}.Select(Function(c) CStr(wMandato(c))))

        wMenu.Menu_Eventuais_Cipa_Listagem.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("BRUNO LIMA", wTexto)
        Assert.Contains("01/03/2024", wTexto)

        Using Responder("OK")
            wMenu.Menu_Eventuais_Cipa_Cancelar.PerformClick()
            Call Marcar_e_Confirmar("BRUNO")
        End Using
        ' Cancelling writes today's date in data2f of the same row.
        Assert.Equal(Format(Now, "yyyyMMdd"), CStr(Linhas("SELECT * FROM tabreg WHERE op1 = 8").Single()("data2f")))
        Fechar_Telas()
    End Sub

    ' 2-I-1 and 2-I-5: a call ending 30/02/2024 is refused with the box kept for it; ANA and BRUNO
    ' called from 04/03/2024 to 08/03/2024 (TABREG 2260) are listed in the payroll's month.
    <Fact>
    Public Sub Convocacao_intermitente_registrada_e_listada()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Trab_Intermitente_Registro.PerformClick()
            ' " " ticks every line with a space, here both ANA SOUZA and BRUNO LIMA.
            Call Selecionar_na_FrmRegSel(" ")
            Call Digitar_FrmTexto("04032024")
            Call Digitar_FrmTexto("30022024")
            ' Checked inside the Using, while the box is still open: 30/02 is refused and nothing
            ' is written yet.
            Assert.Contains("DATA INVÁLIDA", Mensagens.Last()) : Assert.Empty(Linhas("SELECT * FROM tabreg WHERE op1 = 2260"))
            ' The end typed again into the same box.
            Call Digitar_FrmTexto("08032024")
        End Using
        ' One row for each employee, both with op2 1 and the same period.
        Assert.Equal({"1 1 20240304 20240308", "2 1 20240304 20240308"}, Linhas("SELECT * FROM tabreg WHERE op1 = 2260 ORDER BY registro").Select(Function(r) String.Join(" ", {"registro", "op2", "data1i", "data1f"}.Select(Function(c) CStr(r(c))))))

        wMenu.Menu_Eventuais_Trab_Intermitente_Listagem.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.True(Declara.FrmPRINTx.Visible, String.Join(" | ", Mensagens))
        ' The screen lines keep two spaces between the start and end dates.
        Assert.Contains(Declara.FrmPRINTx.ListPrint.Items.Cast(Of String), Function(l) l.Contains("ANA SOUZA") And l.Contains("04/03/2024  08/03/2024"))
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("Convocações do Trabalho Intermitente", wTexto)
        ' " +" lets the columns be padded with any number of spaces in the PDF.
        Assert.Matches("BRUNO LIMA +04/03/2024 +08/03/2024", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-Q-3-1: BRUNO, with a name of 40 characters (as long as the register keeps), is listed with
    ' his EPI beside him; ANA, without one, with the notice.
    <Fact>
    Public Sub EPI_por_funcionario_com_nome_longo()
        ' The name is 40 characters long, the longest the register keeps.
        Gravar("UPDATE tabcad SET nome = 'BRUNO LIMA DE ALBUQUERQUE SOUZA CARVALHO' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 444, '12345', '202601010060', 'LUVA DE RASPA')", "tabtab", "folhafix")
        Call SR_Leitura.ACCESS_DATASET("SELECT acesso FROM tabtab WHERE tabela = 444", "tabtab", "folhafix")
        ' ref1 holds the acesso of the EPI item, which links the delivery to its description.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1) VALUES (2, 202403, 250, 1, '20240305', '20240101', '20260101', '0', " & Declara.xTabTab.Rows(0)("acesso") & ")", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        ' The end of the long name, "SOUZA CARVALHO", must still appear on the line with the
        ' delivery date and the EPI.
        Assert.Contains(wLinhas, Function(l) l.Contains("SOUZA CARVALHO") And l.Contains("05/03/2024") And l.Contains("LUVA DE RASPA"))
        Assert.Contains(wLinhas, Function(l) l.Contains("ANA SOUZA") And l.Contains("NENHUM EPI REGISTRADO"))
        Fechar_Telas()
    End Sub

    ' 2-Q-2-2: of the two deliveries of March, the one ticked is cancelled.
    <Fact>
    Public Sub EPI_entrega_cancelada()
        For Each wReg In {1, 2}
            ' The two deliveries differ only in registro, so only the tick decides which one goes.
            Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1) VALUES (" & wReg & ", 202403, 250, 1, '20240305', '20240101', '20260101', '0', 1)", "tabreg", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_EPI_Registro_Cancelamento.PerformClick()
        ' "Sim" confirms the cancellation after BRUNO's line is ticked.
        Using Responder("Sim", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
            Call Marcar_e_Confirmar("BRUNO")
        End Using
        ' Only ANA's delivery, registro 1, remains.
        Assert.Equal({"1"}, Linhas("SELECT * FROM tabreg WHERE op1 = 250").Select(Function(r) CStr(r("registro"))))
        Fechar_Telas()
    End Sub
    ' 2-R-1: a course without a name is refused, the complete one is recorded in TABTAB 450; 2-R-2
    ' registers it for BRUNO on 14/03/2024 (an empty date refused with the box kept for it) and
    ' 2-R-3 lists it.
    <Fact>
    Public Sub Curso_cadastrado_treinamento_registrado_e_listado()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Treina_Cursos.PerformClick()
        Dim wCursos = Declara.FrmCursosx
        ' Inclusão puts FrmCursos in the mode in which Gravar adds a course.
        wCursos.InclusãoToolStripMenuItem.PerformClick()
        wCursos.txtCargaH.Text = "8"
        wCursos.txtNome.Text = ""
        Using Responder("OK")
            wCursos.cmdGravar.PerformClick()
        End Using
        ' The course without a name is refused with the field named, and the screen stays open for
        ' the name.
        Assert.Contains("Nome do Curso", Mensagens.Last())
        wCursos.txtNome.Text = "NR-35 TRABALHO EM ALTURA"
        wCursos.txtDescricao.Text = "RECICLAGEM"
        Using Responder("OK")
            wCursos.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 450", "tabtab", "folhafix")
        ' The row's codigo reads 8, the value typed in txtCargaH, with the name and the
        ' description in textomemo.
        Assert.Equal({"8", "NR-35 TRABALHO EM ALTURA", "RECICLAGEM"}, {"codigo", "nome", "textomemo"}.Select(Function(c) RTrim(CStr(Declara.xTabTab.Rows.Cast(Of DataRow).Single()(c)))))
        wCursos.cmdVoltar.PerformClick()

        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Treina_Treina.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
            Dim wLista = Declara.FrmListx.ListList
            wLista.SelectedIndex = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().Contains("NR-35"))
            ' Enter on the list picks the course, as a user does.
            Call Tecla(Declara.FrmListx, "ListList", ChrW(13))
            Call Esperar_Tela()
            ' An empty date is refused and its box stays open for the next one.
            Call Digitar_FrmTexto("")
            Call Digitar_FrmTexto("14032024")
        End Using
        Dim wTreino = Linhas("SELECT * FROM tabreg WHERE op1 = 450").Single()
        ' The training row keeps the course's name in comentario.
        Assert.Equal({"2", "20240314", "NR-35 TRABALHO EM ALTURA"}, {"registro", "data1i", "comentario"}.Select(Function(c) RTrim(CStr(wTreino(c)))))

        wMenu.Menu_Eventuais_Relatorios.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("Treinamentos", wTexto)
        Assert.Matches("BRUNO LIMA +14/03/2024 .*NR-35 TRABALHO EM ALTURA", wTexto)
        Fechar_Telas()
    End Sub
    ' 2-9-1: BRUNO chosen in FrmFun1, the date clicked and typed, the intensity, Gravar: TABREG 105.
    <Fact>
    Public Sub Condicao_diferenciada_incluida()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Condicoes_Incluir.PerformClick()
        Call Escolher_Funcionario(2)
        Dim wTela = Declara.FrmCondTrabx
        Assert.True(wTela.Visible, "FrmCondTrab not shown " & String.Join(" | ", Mensagens))
        ' The screen shows the employee as a six-digit register number and name.
        Assert.Equal("000002 - BRUNO LIMA", wTela.lblFuncionario.Text)
        ' Clicking the date label opens the typing box that Digitar_FrmTexto fills.
        Call Clicar(wTela.lblData2)
        Call Digitar_FrmTexto("01032024")
        wTela.txtIntensidade.Text = "85 DB(A)"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wCondicao = Linhas("SELECT * FROM tabreg WHERE op1 = 105").Single()
        ' data1f '0': the condition stays open.
        Assert.Equal({"2", "20240301", "0", "85 DB(A)"}, {"registro", "data1i", "data1f", "comentario"}.Select(Function(c) RTrim(CStr(wCondicao(c)))))
        Fechar_Telas()
    End Sub
    ' 2-L-1 for BRUNO (selected first): exposure from 01/03/2024 to two agents, the responsible
    ' engineer; its S-2240 queued. 2-L-2 closes it on 31/03/2024, 2-L-5 lists it, 2-L-3 deletes it.
    <Fact>
    Public Sub Agentes_nocivos_incluido_fechado_listado_e_excluido()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_AG_Nocivo_Incluir.PerformClick()
        Call Selecionar_na_FrmRegSel("BRUNO")
        Dim wTela = Declara.FrmES2240x
        Assert.True(wTela.Visible, "FrmES2240 not shown " & String.Join(" | ", Mensagens))
        wTela.txtDataI.Text = "01/03/2024"
        wTela.txt_DescLocal.Text = "FORNOS DA PADARIA"
        ' Codes are added with two leading spaces, as the list shows them; campotxt16 keeps them
        ' trimmed and joined by one space.
        wTela.ListAgNoc.Items.Add("  02.01.003")
        wTela.ListAgNoc.Items.Add("  09.01.001")
        wTela.txt_Medico_Nome.Text = "CARLOS ENGENHEIRO"
        wTela.lbl_Medico_OC_Tipo2.Text = "4 - CREA"
        wTela.txt_Medico_CRM.Text = "123456"
        wTela.txt_Medico_CRM_UF.Text = "PE"
        wTela.txt_Medico_CPF.Text = "52998224725"
        Using Responder("OK")
            ' Enter in the CPF box saves the exposure, with no Gravar click.
            Call Tecla(wTela, "txt_Medico_CPF", ChrW(13))
        End Using
        Dim wExposicao = Linhas("SELECT * FROM tabreg WHERE op1 = 301 AND op2 = 10").Single()
        Assert.Equal({"2", "20240301", "0", "02.01.003 09.01.001"}, {"registro", "data1i", "data1f", "campotxt16"}.Select(Function(c) RTrim(CStr(wExposicao(c)))))
        ' From column 101 of comentario: the CPF (11 characters), the register number padded to 8
        ' ("123456  ") and the UF, 21 characters in all.
        Assert.Equal("52998224725123456  PE", Mid(CStr(wExposicao("comentario")), 101, 21))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = '2240' AND codigo1 = 2", "tabesocial", "FOLHAnnn")
        ' One S-2240 is queued for BRUNO.
        Assert.Equal(1, Declara.xTabeSocial.Rows.Count)

        wMenu.Menu_Eventuais_AG_Nocivo_Fechar.PerformClick()
        ' chk410 takes the end date of the exposures to close.
        Call Clicar(Declara.Frm400x.chk410)
        Call Digitar_FrmTexto("31032024")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
            Call Marcar_e_Confirmar("BRUNO")
        End Using
        ' Closing writes the end date in data1f of the same row.
        Assert.Equal("20240331", CStr(Linhas("SELECT * FROM tabreg WHERE op1 = 301").Single()("data1f")))

        wMenu.Menu_Eventuais_AG_Nocivo_Listagem.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' The listing shows the period and the place typed in the screen.
        Assert.Matches("BRUNO LIMA +01/03/2024 +31/03/2024 .*FORNOS DA PADARIA", Imprimir_em_PDF())

        Using Responder("Sim", "OK")
            wMenu.Menu_Eventuais_AG_Nocivo_Excluir.PerformClick()
            Call Marcar_e_Confirmar("BRUNO")
        End Using
        Assert.Empty(Linhas("SELECT * FROM tabreg WHERE op1 = 301"))
        Fechar_Telas()
    End Sub
    ' 2-Z-3 on the calculated payroll of 03/2024: the year of line 5 (2024) gives ANA's ficha with
    ' March's income and IRRF, once when it is listed again after leaving the print window.
    <Fact>
    Public Sub Ficha_anual_do_IRRF_do_ano()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wMenu = Abrir_Menu_Principal()
        ' The ficha is listed twice, leaving the print window after the first, to show the second
        ' listing starts over.
        For wVez As Integer = 1 To 2
            wMenu.Menu_Eventuais_RotinasAnuais_Ficha_IRRF.PerformClick()
            Assert.Equal("2024", Declara.Frm400x.lbl405b.Text)
            Using Responder("OK", "OK", "OK")
                Declara.Frm400x.cmdIniciar.PerformClick()
            End Using
            If wVez = 1 Then Declara.FrmPRINTx.cmdSair.PerformClick()
        Next
        Dim wTexto As String = Imprimir_em_PDF()
        ' ANA appears exactly once, so the first listing's lines were not carried into the second.
        Assert.Single(System.Text.RegularExpressions.Regex.Matches(wTexto, "ANA SOUZA"))
        ' 335,15 is the 33515 of IRRF that the DIRF writes for ANA.
        Assert.Contains("335,15", wTexto)
        Fechar_Telas()
    End Sub
    ' 2-C-9: the contract chosen in line 5's list, printed for BRUNO (chosen in line 2) with his
    ' data.
    <Fact>
    Public Sub Texto_impresso_com_os_dados_do_funcionario()
        ' The row with nome 000000 gives the text's title, shown in lbl405b; the row with nome
        ' 00001 is a line of its body.
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', '200', '000005', '000000', 'CONTRATO DE EXPERIENCIA')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', '200', '000005', '00001', 'O EMPREGADO CUMPRIRA 90 DIAS DE EXPERIENCIA.')", "tabtab", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Texto_Imprimir.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Clicar(wTela.chk405)
        Call Marcar_e_Confirmar("CONTRATO DE EXPERIENCIA")
        Assert.Equal("000005 - CONTRATO DE EXPERIENCIA", wTela.lbl405b.Text)
        Call Clicar(wTela.chk402)
        Call Escolher_Funcionario(2)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        ' BRUNO's CPF, admission date and function come from his register; the city from the
        ' company's cidade.
        For Each wEsperado In {"CONTRATO DE EXPERIENCIA", "000002 - BRUNO LIMA", "111.444.777-35", "01/08/2023", "PADEIRO", "O EMPREGADO CUMPRIRA 90 DIAS DE EXPERIENCIA.", "RECIFE"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
    End Sub
    ' 2-V: Enter on the voucher 01 and its new fare typed: recorded from the open payroll (TABREG
    ' 145, registro 0), as the calculation reads it.
    <Fact>
    Public Sub Vale_transporte_novo_valor_gravado()
        ' The company row is read again so the screen sees the new pervalet.
        Gravar("UPDATE tabempresas SET pervalet = 600 WHERE codigo = 1", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        ' Voucher 01 is listed in FrmVT with its current fare, 450, in textomemo.
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 21, '01', 'URBANO RECIFE', '450')", "tabtab", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_VT_Valores.PerformClick()
        Dim wTela = Declara.FrmVTx
        Assert.True(wTela.Visible, "FrmVT not shown " & String.Join(" | ", Mensagens))
        wTela.ListValeT.SelectedIndex = 0
        Call Tecla(wTela, "ListValeT", ChrW(13))
        Using Responder("OK")
            ' "5,50" is stored as 550 in ref1, without the separator.
            Call Digitar_FrmTexto("5,50")
        End Using
        Dim wValor = Linhas("SELECT * FROM tabreg WHERE op1 = 145").Single()
        ' The row starts on 20240301, the first day of the open payroll, and stays open (data1f
        ' '0').
        Assert.Equal({"0", "01", "550", "20240301", "0"}, {"registro", "campotxt16", "ref1", "data1i", "data1f"}.Select(Function(c) RTrim(CStr(wValor(c)))))
        Fechar_Telas()
    End Sub
    ' BEM "REDUÇÃO": Iniciar with nobody chosen writes no employee (message 0900); with BRUNO
    ' (line 3), agreement of 01/03/2024, 50% for 60 days: his CSV line has the date, percent, days
    ' and salaries in reais, and the reduction is recorded (TABREG 19), which the listing shows
    ' with its percent (line 5 TUDO, then Redução: a listing of its own from page 1) and
    ' "CANCELAR" lists.
    <Fact>
    Public Sub BEM_reducao_gravada_e_cancelavel()
        Dim wMenu = Abrir_Menu_Principal()
        Call Clicar(wMenu.cmdBEM1)
        Dim wTela = Declara.Frm400x
        Using Responder("OK")
            ' With nobody chosen, Iniciar writes no employee and its message carries 0900.
            wTela.cmdIniciar.PerformClick()
        End Using
        Assert.Contains("Arquivo BEM", Mensagens.Last())
        Assert.Contains("0900", Mensagens.Last())
        ' chk403 opens FrmRegSel; chk406, chk407 and chk408 take the date, the percent and the
        ' days.
        Call Clicar(wTela.chk403)
        Call Selecionar_na_FrmRegSel("BRUNO")
        Call Clicar(wTela.chk406)
        Call Digitar_FrmTexto("01032024")
        Call Clicar(wTela.chk407)
        Call Digitar_FrmTexto("50")
        Call Clicar(wTela.chk408)
        Call Digitar_FrmTexto("60")
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wLinha = IO.Directory.GetFiles(".", "C:\LANNELOR_Covid19\COVID19_REDUCAO_*.CSV").SelectMany(Function(f) IO.File.ReadAllLines(f)).Single(Function(l) l.Contains("BRUNO"))
        ' The fields are picked by their position in the line; the salaries are in reais, 2000,00
        ' each.
        Assert.Equal({"'BRUNO LIMA'", "1", "'01/03/2024'", "50", "60", "2000,00", "2000,00", "2000,00"}, wLinha.Split(";"c).Where(Function(c, i) {6, 9, 10, 11, 12, 19, 20, 21}.Contains(i)))
        Dim wReducao = Linhas("SELECT * FROM tabreg WHERE op1 = 19").Single()
        ' op2 keeps the percent and ref1 the salary without the separator: 2000,00 becomes 200000.
        Assert.Equal({"2", "50", "20240301", "20240430", "200000"}, {"registro", "op2", "data1i", "data1f", "ref1"}.Select(Function(c) CStr(wReducao(c))))

        Call Clicar(wMenu.cmdBEM_Listagem)
        ' The listing opens with TUDO, so the first run lists every kind.
        Assert.Equal("TUDO", wTela.lbl405b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        ' The print window is left before the second listing, which must start again from page 1.
        Declara.FrmPRINTx.cmdSair.PerformClick()
        Call Clicar(wMenu.cmdBEM_Listagem)
        Call Clicar(wTela.chk405)
        ' Two clicks on chk405 move the choice to "Redução".
        Call Clicar(wTela.chk405)
        Assert.Equal("Redução", wTela.lbl405b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wListagem As String = Imprimir_em_PDF()
        ' BRUNO's reduction appears exactly once, so nothing of the first listing carries over.
        Assert.Single(System.Text.RegularExpressions.Regex.Matches(wListagem, "BRUNO LIMA +--->Redução 50% +01/03/2024 +29/04/2024"))
        Assert.Contains("Página:0001", wListagem)

        Call Clicar(wMenu.cmdBEM_Cancela)
        ' The cancel list offers BRUNO's recorded reduction.
        Assert.Contains(Declara.FrmListx.ListSele.Items.Cast(Of Object), Function(i) i.ToString().Contains("BRUNO LIMA"))
        Fechar_Telas()
    End Sub
    ' "TRANSFERE 1/3 Férias para Folha 13" opens the movement transfer (3-3) with its origin
    ' payroll and verbas to choose.
    <Fact>
    Public Sub BEM_transfere_um_terco_de_ferias_abre_a_transferencia()
        Dim wMenu = Abrir_Menu_Principal()
        Call Clicar(wMenu.cmdBEM_Ferias2012_F13)
        Assert.True(Declara.FrmMovTx.Visible, "FrmMovT not shown " & String.Join(" | ", Mensagens))
        ' A missing screen or option would show up as a message with 0999.
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("0999"))
        Fechar_Telas()
    End Sub
    ' 2-A-1: BRUNO's periodic examination of 05/03/2024 (a type outside the table refused), fit,
    ' procedure 0295, with the doctor: TABREG 106 as the listings and 2-A-3 read it, S-2220 queued;
    ' 2-A-4 lists it with its type and result named.
    <Fact>
    Public Sub ASO_incluido()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_ASO_Incluir.PerformClick()
        Call Escolher_Funcionario(2)
        Dim wTela = Declara.FrmASOx
        Assert.True(wTela.Visible, "FrmASO not shown " & String.Join(" | ", Mensagens))
        Assert.Equal("000002 - BRUNO LIMA", wTela.lblFuncionario.Text)
        wTela.txtData.Text = "05032024"
        ' Type 7 is refused with the field named and the screen stays open; the second Gravar uses
        ' type 1.
        wTela.txtTipo.Text = "7"
        wTela.txtProcedimento.Text = "295"
        wTela.txtResultado.Text = "1"
        wTela.txtMedico.Text = "MARIA MEDICA"
        wTela.txtCRM.Text = "12345"
        wTela.txtUF.Text = "PE"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Tipo do Exame", Mensagens.Last())
        wTela.txtTipo.Text = "1"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wASO = Linhas("SELECT * FROM tabreg WHERE op1 = 106").Single()
        ' The procedure 295 is kept as "0295" in campotxt16, followed by the result.
        Assert.Equal({"2", "1", "20240305", "1", "0295   1"}, {"registro", "op2", "data1i", "campotxt24", "campotxt16"}.Select(Function(c) RTrim(CStr(wASO(c)))))
        ' comentario has fixed places: the doctor in columns 1 to 40, the CRM from column 51 and
        ' the UF at column 71.
        Assert.Equal({"MARIA MEDICA", "12345", "PE"}, {Trim(Mid(CStr(wASO("comentario")), 1, 40)), Trim(Mid(CStr(wASO("comentario")), 51, 8)), Mid(CStr(wASO("comentario")), 71, 2)})
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = '2220' AND codigo1 = 2", "tabesocial", "FOLHAnnn")
        ' The queued S-2220 carries the ASO row's os in codigo2, which ties the event to that row.
        Assert.Equal(CStr(wASO("os")), Trim(CStr(Declara.xTabeSocial.Rows.Cast(Of DataRow).Single()("codigo2"))))
        wMenu.Menu_Eventuais_ASO_Lista_Exames.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLista As String = Imprimir_em_PDF()
        Assert.Contains("1 - EXAME PERIODICO", wLista) : Assert.Contains("1 - APTO", wLista)
        Fechar_Telas()
    End Sub
    ' 2-P-1: the workplace FORNOS chosen in the list, its PPP data typed and saved (TABREG 151).
    <Fact>
    Public Sub PPP_local_de_trabalho_gravado()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 9, '01', 'FORNOS')", "tabtab", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_PPP_LocalTrabalho.PerformClick()
        ' FrmPPPCAD is found among the open forms; exactly one must be open.
        Dim wTela = System.Windows.Forms.Application.OpenForms.OfType(Of FrmPPPCAD)().Single()
        wTela.Menu_PPP_Inclusao.PerformClick()
        ' Inclusão first asks for the workplace, chosen in the list of table 9.
        Call Marcar_e_Confirmar("FORNOS")
        Assert.True(wTela.gbForm.Visible, "PPP form not shown " & String.Join(" | ", Mensagens))
        wTela.ListTipoRisco.SelectedIndex = 0
        wTela.txtFatorRisco.Text = "CALOR"
        wTela.txtDataI.Text = "01/03/2024"
        wTela.txtIntensidade.Text = "28 IBUTG"
        wTela.txtTecnica.Text = "NHO 06"
        wTela.chkEPIsim.Checked = True
        wTela.chkEPPnao.Checked = True
        wTela.txtCertificado01.Text = "12345"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 9", "tabtab", "folhafix")
        Dim wLocal = CStr(Declara.xTabTab.Rows(0)("acesso"))
        Dim wPPP = Linhas("SELECT * FROM tabreg WHERE op1 = 151").Single()
        ' registro 0 and ref1 the acesso of FORNOS: the PPP belongs to the workplace, not to an
        ' employee; campotxt24 ends with the certificate typed.
        Assert.Equal({"0", "1", wLocal, "20240301", "0", "28 IBUTG", "NS 12345"}, {"registro", "op2", "ref1", "data1i", "data1f", "campotxt16", "campotxt24"}.Select(Function(c) RTrim(CStr(wPPP(c)))))
        ' comentario keeps the risk factor in its first 40 characters and the technique after
        ' them.
        Assert.Equal("CALOR", Trim(Mid(CStr(wPPP("comentario")), 1, 40)))
        Assert.Equal("NHO 06", Trim(Mid(CStr(wPPP("comentario")), 41)))
        Fechar_Telas()
    End Sub
    ' 2-Z-2-1 on the calculated payroll of 03/2024: the RAIS of 2024 in the folder of line 15,
    ' records 0, 1, one 2 for each employee (ANA: CPF, admission, weekly hours, CBO, March's
    ' remuneration) and 9, each of the layout's 584 columns; BRUNO, of nationality 21 arrived
    ' 01/02/2020 (his 1/223 by the foreigner's writer), with his arrival year, ANA's (10) blank.
    <Fact>
    Public Sub RAIS_gravada_do_ano_base()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Gravar("UPDATE tabcad SET horastrabsemanaw = 44 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' BRUNO gets nationality 21 and ANA 10, the values the RAIS prints beside the arrival
        ' year.
        Gravar("UPDATE tabcad SET nacionalidade = CASE registro WHEN 2 THEN 21 ELSE 10 END", "tabcad", "FOLHAnnn")
        ' Acesso_TabCAD picks BRUNO as the owner of the foreigner's data, which the writer takes
        ' from FrmEstrang's fields as 1-2-1 leaves them.
        Declara.Acesso_TabCAD = 2
        Declara.FrmEstrangx.lblNacion2.Text = "063 - ARGENTINA"
        Declara.FrmEstrangx.lblCondEntrada2.Text = "4 - BENEFICIADO PELO ACORDO ENTRE PAISES DO MERCOSUL"
        Declara.FrmEstrangx.txtDataChegada.Text = "01/02/2020"
        Call SR_EvitaDUP.EvitaDUP_TabREG_Grava_Estrangeiro()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_RotinasAnuais_RAIS_Gravacao.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = IO.File.ReadAllLines("C:\Lannelor\RAIS\RAIS_11222333000181_2024.TXT")
        ' The character at offset 22 is the record type: 0, 1, one 2 for each employee, then 9.
        Assert.Equal({"0", "1", "2", "2", "9"}, wLinhas.Select(Function(l) l.Substring(22, 1)))
        ' Every line is padded to the layout's 584 columns.
        Assert.All(wLinhas, Sub(l) Assert.Equal(584, l.Length))
        Dim wAna = wLinhas.Single(Function(l) l.Contains("ANA SOUZA"))
        Assert.Equal("52998224725", wAna.Substring(102, 11))
        ' ANA's admission date is written as ddMMyyyy.
        Assert.Equal("06012020", wAna.Substring(126, 8))
        Assert.Equal("44", wAna.Substring(146, 2))
        Assert.Equal("142105", wAna.Substring(148, 6))
        ' March's remuneration of 5.000,00 without a separator, zero-padded to nine digits.
        Assert.Equal("000500000", wAna.Substring(180, 9))
        ' Nationality and arrival year side by side: ANA's 10 with the year blank, BRUNO's 21 with
        ' 2020.
        Assert.Equal("10    ", wAna.Substring(94, 6))
        Assert.Equal("212020", wLinhas.Single(Function(l) l.Contains("BRUNO LIMA")).Substring(94, 6))
        ' The 9 record carries 000002 at offset 29, the same as the two employee records.
        Assert.Equal("000002", wLinhas.Last().Substring(29, 6))
        Fechar_Telas()
    End Sub
    ' 2-Z-2-2: ANA, dismissed on 15/03/2024 with an FGTS balance of 10.000,00 in her GRRF, has a
    ' fine of 4.000,00; BRUNO, not dismissed, is not listed; listed again, from page 1.
    <Fact>
    Public Sub RAIS_multa_rescisoria_listada()
        ' ANA is dismissed on 15/03/2024; BRUNO stays active and must not be listed.
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', motivodemissao = 11 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' ref1 1000000 is the FGTS balance of 10.000,00 read for the fine.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1) VALUES (1, 1, 156, '0', '0', 1000000)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        For wVez As Integer = 1 To 2
            wMenu.Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria.PerformClick()
            Assert.Equal("2024", Declara.Frm400x.lbl405b.Text)
            Using Responder("OK")
                Declara.Frm400x.cmdIniciar.PerformClick()
            End Using
            If wVez = 1 Then Declara.FrmPRINTx.cmdSair.PerformClick()
        Next
        Dim wTexto As String = Imprimir_em_PDF()
        ' The fine printed, 4.000,00, is 40% of the 10.000,00 balance.
        Assert.Matches("00000001 +ANA SOUZA +15/03/2024 +10\.000,00 +4\.000,00", wTexto)
        ' The second listing, after cmdSair, numbers its pages from 0001 again.
        Assert.Contains("Página:0001", wTexto)
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub
End Class
