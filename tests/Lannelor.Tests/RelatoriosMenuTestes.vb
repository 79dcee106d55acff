''' <summary>
''' The calculated payroll of Folha_de_Teste with a third employee, CARLOS, who has no função, no
''' bank and no cost centre; and the steps the report tests take from the main menu to the PDF.
''' </summary>
Public Module Relatorios_de_Teste

    Public Sub Folha_com_Tres_Funcionarios()
        Call Empresa_com_Dois_Funcionarios()
        Gravar("UPDATE tabcad SET banco_numerow = 341, banco_agenciaw = '1234', banco_contaw = '56789' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf) VALUES ('A', 3, 1, 'CARLOS NUNES', 0, 0, 'M', 150000, 220, 1, 10, '19800101', '20220301', '39053344705')", "tabcad", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
    End Sub

    ''' <summary>The menu item, then Frm400's Iniciar (after wLinhas fills lines); the PDF's text.</summary>
    Public Function Relatorio(wItem As System.Windows.Forms.MenuItem, Optional wLinhas As Action = Nothing) As String
        Using Responder("OK", "OK", "OK")
            wItem.PerformClick()
            If wLinhas IsNot Nothing Then wLinhas()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Return Imprimir_em_PDF()
    End Function

    ''' <summary>The button wMostrar fills the print window; its text printed to the PDF printer.</summary>
    Public Function PDF_da_Janela(wMostrar As Action) As String
        Using Responder("OK", "OK", "OK")
            wMostrar()
        End Using
        Return Imprimir_em_PDF()
    End Function

    ''' <summary>The text of the PDFs that wImprimir sends straight to the printer (no print window),
    ''' one a page, once no new one comes for three seconds.</summary>
    Public Function PDF_Impresso(wImprimir As Action) As String
        Dim wPasta As String = Environment.GetEnvironmentVariable("LANNELOR_PDF")
        If String.IsNullOrEmpty(wPasta) Then wPasta = "/tmp/pdf"
        Dim wAntes As New HashSet(Of String)(IO.Directory.GetFiles(wPasta, "*.pdf"))
        wImprimir()
        Dim wNovos As New List(Of String)
        Dim wParado As Integer = 0
        For wEspera As Integer = 1 To 120
            Threading.Thread.Sleep(500)
            Dim wAgora = IO.Directory.GetFiles(wPasta, "*.pdf").Where(Function(f) Not wAntes.Contains(f) AndAlso New IO.FileInfo(f).Length > 0).OrderBy(Function(f) IO.File.GetLastWriteTime(f)).ToList()
            If wAgora.Count > wNovos.Count Then wNovos = wAgora : wParado = 0 Else wParado += 1
            If wNovos.Count > 0 And wParado >= 6 Then Exit For
        Next
        Assert.True(wNovos.Count > 0, "No PDF in " & wPasta & " " & String.Join(" | ", Mensagens))
        Dim wTexto As String = ""
        For Each wArquivo In wNovos
            Dim wProcesso = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & wArquivo & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            wTexto &= wProcesso.StandardOutput.ReadToEnd()
            wProcesso.WaitForExit()
        Next
        Return wTexto
    End Function

    ''' <summary>Line 2 of Frm400: the employee typed in FrmFun1, back on Frm400.</summary>
    Public Sub Um_Funcionario(wRegistro As Integer)
        Clicar(Declara.Frm400x.chk402)
        Escolher_Funcionario(wRegistro)
    End Sub

    ''' <summary>A typed line of Frm400 (FrmTexto), confirmed with Enter.</summary>
    Public Sub Digitar_Linha(wCaixa As System.Windows.Forms.CheckBox, wValor As String, wRotulo As System.Windows.Forms.Label)
        Clicar(wCaixa)
        Digitar(wValor)
        Assert.Equal(wValor, wRotulo.Text)
    End Sub
End Module

''' <summary>
''' The reports of menu 6 from the main menu, behind the start's checks, on the calculated payroll
''' of Folha_de_Teste with a third employee, CARLOS, who has no função, no bank and no cost centre:
''' the menu item opens Frm400 with the lines of the report, Iniciar fills the print window, and
''' the listing is printed to the PDF printer.
''' </summary>
Public Class RelatoriosMenuTestes

    Public Sub New()
        Call Folha_com_Tres_Funcionarios()
    End Sub

    <Fact>
    Public Sub Folha_de_Pagamento_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Folha)
        For Each wEsperado In {"FOLHA DE PAGAMENTO", "ANA SOUZA", "BRUNO LIMA", "CARLOS NUNES", "GERENTE", "PADEIRO", "5.000,00", "4.146,04", "1.962,52", "Vínculos", "TODOS"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' CARLOS with a rescisão total in the month beside his normal one: the descontos
    ' total adds the rescisão descontos to the net already paid, so the totals balance with the
    ' normal net; the 9999 line keeps his admission date beside it.
    <Fact>
    Public Sub Folha_com_rescisao_soma_os_descontos_da_rescisao()
        Dim wNormal = Total(3, "N")
        Gravar("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, vinculo, valor_proventos, valor_descontos, valor_liquido) VALUES (3, 202403, 'R', 1, 10, 100000, 20000, 80000)", "tabtotal", "FOLHAnnn")
        Call SubRot.PONTUA(CLng(wNormal("valor_descontos")) + 20000 + 80000, 2)
        Dim wDescontos As String = Declara.wwsNew(1)
        Dim wTexto = Relatorio(Abrir_Menu_Principal().Menu_Relatorios_FolhaMes_Folha)
        Assert.Contains(wDescontos, wTexto)
        Assert.Contains(wTexto.Split({vbLf}, StringSplitOptions.None), Function(l) l.Contains("9999-Desconto Liquido da Rescis") And l.Contains("Data da Admissao: 01/03/2022"))
        Fechar_Telas()
    End Sub

    ' Line 1 (classificação) of the Folha: by função and name, CARLOS (no função) comes first.
    <Fact>
    Public Sub Folha_classificada_pela_linha_1()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Folha, Sub()
                                                                       Clicar(Declara.Frm400x.chk401)
                                                                       Escolher_na_Lista("21")
                                                                   End Sub)
        Assert.Contains("21 - Funcao/Nome do Funcionario", wTexto)
        Assert.True(wTexto.IndexOf("CARLOS NUNES") < wTexto.IndexOf("ANA SOUZA"))
        Assert.True(wTexto.IndexOf("ANA SOUZA") < wTexto.IndexOf("BRUNO LIMA"))
        Fechar_Telas()
    End Sub

    ' Lines 5 and 6 of the Folha chosen in their lists: BRUNO's link, 012 (apprentice), and the
    ' normal payroll: only BRUNO is listed.
    <Fact>
    Public Sub Folha_com_vinculo_e_tipo_escolhidos()
        Gravar("UPDATE tabtotal SET vinculo = 12 WHERE registro = 2", "tabtotal", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Folha, Sub()
                                                                       Clicar(Declara.Frm400x.chk405)
                                                                       Escolher_na_Lista("012")
                                                                       Clicar(Declara.Frm400x.chk406)
                                                                       Escolher_na_Lista("N")
                                                                   End Sub)
        Assert.Contains("BRUNO LIMA", wTexto)
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Assert.Contains("012", wTexto)
        Fechar_Telas()
    End Sub

    ' 6-4 with line 6 (situação) chosen in its list: all, so the dismissed CARLOS is listed too.
    <Fact>
    Public Sub Listagem_Simples_com_a_situacao_escolhida()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240220' WHERE registro = 3", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_ListaFuncionario)
        Assert.DoesNotContain("CARLOS NUNES", wTexto)
        Call SR_LOAD.Load_Frm200() ' back to the main menu
        wTexto = Relatorio(wMenu.Menu_Relatorios_ListaFuncionario, Sub()
                                                                       Clicar(Declara.Frm400x.chk406)
                                                                       Escolher_na_Lista("T")
                                                                   End Sub)
        Assert.Contains("Demitido em 20/02/2024", wTexto)
        For Each wEsperado In {"ANA SOUZA", "BRUNO LIMA", "CARLOS NUNES"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' Frm400 of the Resumo with a second active company (a copy of this one's base): the
    ' all-companies box, no PDF box (it acts on 2-1-5 only) and the help button with the menu's text; both companies
    ' chosen in the list, a resumo for each.
    <Fact>
    Public Sub Frm400_todas_as_empresas_PDF_e_ajuda()
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, folhaatual, folhatipo, folhaseq) VALUES (2, 'CONFEITARIA DOIS LTDA', 'CONFEITARIA', 202403, 'N', 1)", "tabempresas", "folhafix")
        IO.File.Copy(Declara.Base_Local & "\F999999_0001.ACCDB", Declara.Base_Local & "\F999999_0002.ACCDB")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Resumo, Sub()
                                                                        Assert.True(Declara.Frm400x.chkTodasEmpresas.Visible)
                                                                        Assert.False(Declara.Frm400x.chkPDF.Visible)
                                                                        Declara.Frm400x.cmdHelp1.PerformClick()
                                                                        Assert.True(Declara.FrmHelpx.Visible)
                                                                        Assert.Contains(Declara.FrmHelpx.ListHelp.Items.Cast(Of Object), Function(i) i.ToString().Contains("FPAS, RAT e terceiros"))
                                                                        Clicar(Declara.Frm400x.chkTodasEmpresas)
                                                                        Declara.FrmListx.cmdFinal.PerformClick()
                                                                        Esperar_Tela()
                                                                    End Sub)
        Assert.Contains("PADARIA EXEMPLO LTDA", wTexto)
        Assert.Contains("CONFEITARIA DOIS LTDA", wTexto)
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub Liquidos_pelo_menu_por_banco()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Liquido)
        For Each wEsperado In {"ANA SOUZA", "BRUNO LIMA", "CARLOS NUNES", "4.146,04", "1.962,52"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' Bank 341 only: ANA.
        wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Liquido, Sub() Digitar_Linha(Declara.Frm400x.chk411, "341", Declara.Frm400x.lbl411b))
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Assert.Contains("4.146,04", wTexto)
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub N_Verbas_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_nVerba, Sub() Digitar_Linha(Declara.Frm400x.chk410, "0101 0120", Declara.Frm400x.lbl410b))
        For Each wEsperado In {"0101 0120", "ANA SOUZA", "BRUNO LIMA", "518,81", "335,15", "170,81"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub Ficha_Financeira_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FF, Sub() Um_Funcionario(1))
        For Each wEsperado In {"FICHA FINANCEIRA - ANO: 2024", "ANA SOUZA", "5.000,00", "518,81"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' A reversal (negative) of verba 32 in February before ANA's INSS of that month: the
    ' INSS keeps its own 123,45, not less the reversal.
    <Fact>
    Public Sub Ficha_Financeira_com_estorno_nao_passa_para_a_verba_seguinte()
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202402, 32, 'N', 1, 0, 0, -2000, 0, 'M')", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202402, 101, 'N', 1, 0, 0, 12345, 0, 'M')", "tabmov", "FOLHAnnn")
        Dim wTexto = Relatorio(Abrir_Menu_Principal().Menu_Relatorios_FF, Sub() Um_Funcionario(1))
        Assert.Contains("123,45", wTexto)
        Assert.DoesNotContain("103,45", wTexto)
        Fechar_Telas()
    End Sub

    ' 6-1-3 with line 10 (Modelo 2016): each slip drawn and sent to the printer; CARLOS has no função,
    ' ANA's is longer than the 26 characters before the CBO.
    <Fact>
    Public Sub Contracheques_modelo_2016_pelo_menu()
        Gravar("UPDATE tabfuncao SET nome = 'GERENTE ADMINISTRATIVO FINANCEIRO' WHERE acesso = 1", "tabfuncao", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = PDF_Impresso(Sub()
                                      Using Responder("OK", "OK", "OK")
                                          wMenu.Menu_Relatorios_FolhaMes_ContraCheque.PerformClick()
                                          Clicar(Declara.Frm400x.chk410)
                                          Declara.Frm400x.cmdIniciar.PerformClick()
                                      End Using
                                  End Sub)
        For Each wEsperado In {"RECIBO DE PAGAMENTO", "ANA SOUZA", "GERENTE ADMINISTRATIVO FINANCEIRO", "5.000,00", "4.146,04", "BRUNO LIMA", "CARLOS NUNES", "1.386,18"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-F-E-P for CARLOS, with no função and no cost centre.
    <Fact>
    Public Sub Etiqueta_Cartao_de_Ponto_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_Etiquetas_CartaoPonto, Sub() Um_Funcionario(3))
        For Each wEsperado In {"000003 - CARLOS NUNES", "Funçao:", "CentroCusto:", "01/03/2024 até 31/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-F-E-C-A for BRUNO, dismissed on 15/03/2024 with 30 + 3 days of notice (verbas 61 and 69):
    ' projected date 17/04/2024, last day worked 15/03/2024.
    <Fact>
    Public Sub Etiqueta_CTPS_Aviso_Previo_com_o_ultimo_dia()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor) VALUES ('A', 2, 202403, 'R', 1, 61, 30, 200000)", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor) VALUES ('A', 2, 202403, 'R', 1, 69, 3, 20000)", "tabmov", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = PDF_Impresso(Sub()
                                      Using Responder("OK", "OK", "OK")
                                          wMenu.Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio.PerformClick()
                                          Um_Funcionario(2)
                                          Declara.Frm400x.cmdIniciar.PerformClick()
                                      End Using
                                  End Sub)
        For Each wEsperado In {"BRUNO LIMA", "17/04/2024 E A DATA DO ÚLTIMO DIA", "EFETIVAMENTE TRABALHADO FOI", "15/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 6-F-E-C-A, 6-F-E-C-G and 6-F-E-C-F for wTotal employees (the three and more, admitted and
    ' with a vacation in 03/2024): the position (across, down) of the first line of each label
    ' on the last sheet.
    Private Function Etiquetas(wItem As System.Windows.Forms.MenuItem, wTotal As Integer, wLinhasEtiqueta As Integer) As String()
        For wReg = 4 To wTotal
            Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf) VALUES ('A', " & wReg & ", 1, 'FUNCIONARIO " & wReg & "', 0, 0, 'M', 150000, 220, 1, 10, '19800101', '20220301', '39053344705')", "tabcad", "FOLHAnnn")
        Next
        Gravar("UPDATE tabcad SET datademissao = '20240315'", "tabcad", "FOLHAnnn")
        For wReg = 1 To wTotal
            Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (" & wReg & ", 202403, 3, 1, '20240301', '20240330', '20230301', '20240229')", "tabreg", "FOLHAnnn")
        Next
        Using Responder("OK", "OK", "OK")
            wItem.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Fechar_Telas()
        Dim wLinhas = Declara.FrmPRINTx.Linhas_Impressao
        Return Enumerable.Range(0, wLinhas.Count \ wLinhasEtiqueta).Select(Function(i) Mid(wLinhas(i * wLinhasEtiqueta), 231, 10)).ToArray()
    End Function

    ' The notice labels of one row start at the same height, 260 apart.
    <Fact>
    Public Sub Etiquetas_de_Aviso_Previo_de_uma_linha_na_mesma_altura()
        Assert.Equal({"0002500025", "0028500025", "0054500025"}, Etiquetas(Abrir_Menu_Principal().Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio, 3, 8))
    End Sub

    ' Past a full sheet of 21 tip or notice labels, the next sheet's first row holds three labels
    ' again, at the same height.
    <Fact>
    Public Sub Etiquetas_apos_a_primeira_folha_completam_a_linha()
        Assert.Equal({"0002500020", "0028500020"}, Etiquetas(Abrir_Menu_Principal().Menu_Relatorios_Etiquetas_CTPS_Gorjeta, 23, 11))
        Call SR_LOAD.Load_Frm200()
        Assert.Equal({"0002500025", "0028500025"}, Etiquetas(Abrir_Menu_Principal().Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio, 0, 8))
    End Sub

    ' Past a full sheet of 63 vacation labels, the next row holds three labels again.
    <Fact>
    Public Sub Etiquetas_de_Ferias_apos_a_primeira_folha_completam_a_linha()
        Assert.Equal({"0002500010", "0029500010"}, Etiquetas(Abrir_Menu_Principal().Menu_Relatorios_Etiquetas_CartaoPonto_Ferias, 65, 5))
    End Sub

    ' 2-Q-2-5 with two employees: ANA's and BRUNO's EPI receipts, each on a page of its own.
    <Fact>
    Public Sub Recibos_de_EPI_de_dois_funcionarios_cada_um_na_sua_pagina()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 1, '2611606', 'RECIFE')", "tabtab", "folhafix")
        Gravar("UPDATE tabempresas SET cidade = (SELECT acesso FROM tabtab WHERE tabela = 1) WHERE codigo = 1", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome, textomemo) VALUES (9444, 'A', 444, '12345', '202601010060', 'LUVA DE RASPA')", "tabtab", "folhafix")
        For Each wReg In {1, 2}
            Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, ref1) VALUES (" & wReg & ", 202403, 250, 1, '20240305', '20260101', '20310101', 9444)", "tabreg", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK")
            wMenu.Menu_Eventuais_EPI_Registro_Recibo.PerformClick()
            Dim wSel = Declara.FrmRegSelx
            For i = 0 To wSel.ListRegs.Items.Count - 1
                wSel.ListRegs.SetItemChecked(i, Not wSel.ListRegs.Items(i).ToString().Contains("CARLOS"))
            Next
            wSel.cmdSelecao.PerformClick()
            Call Marcar_e_Confirmar("ANA", "BRUNO")
        End Using
        Dim wPaginas = Imprimir_em_PDF().Split(ChrW(12)).Where(Function(p) p.Contains("RECIBO DE ENTREGA DE EPI")).ToArray()
        Assert.Equal(2, wPaginas.Length)
        Assert.True(wPaginas(0).Contains("ANA SOUZA") And Not wPaginas(0).Contains("BRUNO LIMA"), wPaginas(0))
        Assert.True(wPaginas(1).Contains("BRUNO LIMA") And Not wPaginas(1).Contains("ANA SOUZA"), wPaginas(1))
        For Each wPagina In wPaginas
            Assert.Contains("05/03/2024", wPagina)
            Assert.Contains("LUVA DE RASPA", wPagina)
        Next
        Fechar_Telas()
    End Sub

    ' BEM "Listagem 1/3 Férias 12/2020": ANA, suspended in 2020, with two vacations of 2020, the 1/3
    ' of the first left for 12/2020 (lote 202008), the second's paid with it; BRUNO, with a
    ' vacation of 2020 and its 1/3 in 12/2020 but no BEM agreement, is not listed.
    <Fact>
    Public Sub BEM_Listagem_do_um_terco_de_ferias_de_12_2020()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, motivo) VALUES (1, 202006, 6, 1, '20200601', '20200731', 'X', 60)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202008, 3, 1, '20200803', '20200901', '20200106', '20210105')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202011, 3, 1, '20201102', '20201111', '20210106', '20220105')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (2, 202010, 3, 1, '20201001', '20201030', '20190801', '20200731')", "tabreg", "FOLHAnnn")
        For Each wMov In {"1, 202008, 'F', 166667, 0", "1, 202012, 'N', 166667, 202008", "1, 202011, 'F', 50000, 0", "2, 202012, 'N', 66667, 202010"}
            Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, folhatipo, valor, lote, verba, folhaseq, origem) VALUES (1, 'A', " & wMov & ", 42, 1, 'M')", "tabmov", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = PDF_da_Janela(Sub()
                                       Clicar(wMenu.cmdBEM_ListaFerias202012)
                                       Declara.Frm400x.cmdIniciar.PerformClick()
                                   End Sub)
        Assert.Contains("1/3 das Férias para 12/2020", wTexto)
        Assert.Matches("000001 +ANA SOUZA +03/08/2020 a 01/09/2020 +06/01/2020 a 05/01/2021 +1\.666,67 +1\.666,67", wTexto)
        Assert.Matches("ANA SOUZA +02/11/2020 a 11/11/2020 +06/01/2021 a 05/01/2022 +500,00 +0,00", wTexto)
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Assert.Matches("Quantidade de Férias: 2 +Total do 1/3 em 12/2020: 1\.666,67", wTexto)
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub Memoria_de_Calculo_pelo_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_MEMORIA, Sub() Um_Funcionario(2))
        For Each wEsperado In {"MEMÓRIA DE CÁLCULO", "BRUNO LIMA", "1.933,33", "170,66"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub
End Class
