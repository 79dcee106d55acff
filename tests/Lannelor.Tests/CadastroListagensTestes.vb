''' <summary>
''' Frm400's jobs of menus 1-2-4, 1-3 and 1-4 (behind the start's checks): BRUNO's dependants,
''' pension and health plans listed and printed, a plan linked to his son, his retirement written.
''' </summary>
Public Class CadastroListagensTestes
    Implements IDisposable

    ''' <summary>
    ''' Acesso of the health plan inserted into tabtab table 22 by the constructor; the tests write
    ''' it into tabreg op2 and compare it with the op2 the screens write.
    ''' </summary>
    Private ReadOnly Plano As Integer

    ''' <summary>
    ''' The plan is read back right after its insert because its acesso is only known from the row;
    ''' both dependants belong to registro 2, and the main menu opens only after all rows exist.
    ''' </summary>
    Public Sub New()
        Call Empresa_para_Cadastro()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 22, '1', 'UNIMED TOTAL', '30000')", "tabtab", "folhafix")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 22", "tabtab", "folhafix")
        ' Rows(0) is taken, so this expects the table-22 SELECT to return this plan first.
        Plano = CInt(Declara.xTabTab.Rows(0)("acesso"))
        ' PEDRO (relacao 21, descir 'S') is the dependant the IRRF listing must show; JULIA
        ' (relacao 11, descir 'N') is the one it must leave out.
        Gravar("INSERT INTO tabdep (situacao, registro, nome, relacao, datanasc, sexo, descir, descsf) VALUES ('A', 2, 'PEDRO LIMA', 21, '20150101', 'M', 'S', 'S')", "tabdep", "FOLHAnnn")
        Gravar("INSERT INTO tabdep (situacao, registro, nome, relacao, datanasc, sexo, descir, descsf) VALUES ('A', 2, 'JULIA LIMA', 11, '19960101', 'F', 'N', 'N')", "tabdep", "FOLHAnnn")
        Call Abrir_Menu_Principal()
    End Sub

    ''' <summary>
    ''' ELselREG goes back to 0 so the next test's constructor starts with no employee selection
    ''' left over.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
        Declara.ELselREG = 0
    End Sub

    ''' <summary>
    ''' Takes the acesso of the first dependant with that name; a name with no row makes Rows(0)
    ''' throw IndexOutOfRangeException.
    ''' </summary>
    Private Function Dependente(wNome As String) As Integer
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabdep WHERE nome = ?", "tabdep", "FOLHAnnn", wNome)
        Return CInt(Declara.xTabDEP.Rows(0)("acesso"))
    End Function

    ''' <summary>
    ''' The given answers cover only the clicks inside the Using block; the listing is then printed
    ''' to PDF, and its text is returned for the asserts.
    ''' </summary>
    Private Function Iniciar(ParamArray wRespostas() As String) As String
        Using Responder(wRespostas)
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Return Imprimir_em_PDF()
    End Function

    ' 1-3-4 with line 6 (only the IRRF's): his son, not his wife, with kinship and age.
    <Fact>
    Public Sub Dependentes_do_IRRF_listados()
        Declara.Frm200x.Menu_Cadastro_Dependentes_Lista.PerformClick()
        Clicar(Declara.Frm400x.chk406)
        Dim wTexto = Iniciar()
        Assert.Contains("BRUNO LIMA", wTexto)
        ' The trailing 9 is the age: someone born 01/01/2015 is 9 at any date in 2024.
        Assert.Matches("PEDRO LIMA +FILHO.*01/01/2015 +9", wTexto)
        Assert.DoesNotContain("JULIA LIMA", wTexto)
        Assert.Contains("Total de Dependentes: 1", wTexto)
    End Sub

    ' 1-4-7: the pension of 500,00 and its beneficiary; a pension closed before this payroll left out.
    <Fact>
    Public Sub Pensionistas_listadas()
        ' valorfixo is in cents, so 50000 prints as R$ 500,00; datafinal '0' leaves the pension
        ' open.
        Gravar("INSERT INTO tabpensao (registro, nome, cpf, datainicial, datafinal, formula, valorfixo, relacionamento) VALUES (2, 'CARLA LIMA', '52998224725', '20240301', '0', '000000', 50000, '04')", "tabpensao", "FOLHAnnn")
        ' ROSA's pension ended 31/12/2023, before the 03/2024 payroll, so it must not be listed.
        Gravar("INSERT INTO tabpensao (registro, nome, cpf, datainicial, datafinal, formula, valorfixo, relacionamento) VALUES (1, 'ROSA SOUZA', '11144477735', '20200101', '20231231', '000000', 30000, '03')", "tabpensao", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Pensao_Listagem.PerformClick()
        Dim wTexto = Iniciar()
        Assert.Matches("CARLA LIMA +52998224725 +01/03/2024 +R\$ 500,00 +04", wTexto)
        Assert.DoesNotContain("ROSA SOUZA", wTexto)
        Assert.Contains("Total de Pensões: 1", wTexto)
    End Sub

    ' 1-3-5-5: the plan discounts the calculation wrote this month (tabreg 1032), his and his son's.
    <Fact>
    Public Sub Descontos_dos_planos_listados()
        ' BRUNO's own discount: ref1 30000 is 300,00, and ref2 0 means no dependant.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, ref1, ref2, campotxt16) VALUES (2, 202403, 1032, " & Plano & ", 30000, 0, 'C')", "tabreg", "FOLHAnnn")
        ' His son's discount: ref1 12050 is 120,50, and ref2 holds PEDRO's acesso.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, ref1, ref2, campotxt16) VALUES (2, 202403, 1032, " & Plano & ", 12050, " & Dependente("PEDRO LIMA") & ", 'C')", "tabreg", "FOLHAnnn")
        ' A February row of 300,00; it stays out of the March total, which is 300,00 + 120,50 =
        ' 420,50.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, ref1, ref2, campotxt16) VALUES (2, 202402, 1032, " & Plano & ", 30000, 0, 'C')", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Dependentes_PlanoSaude_Listagem.PerformClick()
        Dim wTexto = Iniciar()
        Assert.Matches("03/2024 +UNIMED TOTAL +PEDRO LIMA +120,50", wTexto)
        Assert.Contains("Total dos Descontos: R$ 420,50", wTexto)
        ' ANA has no tabreg 1032 rows, so she must not appear.
        Assert.DoesNotContain("ANA SOUZA", wTexto)
    End Sub

    ' 1-2-4-P-9: his plan, by its acesso, on his line.
    <Fact>
    Public Sub Planos_dos_funcionarios_listados()
        ' Links registro 2 to the plan from 01/01/2024; data1f '0' leaves the link open.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (2, 32, " & Plano & ", '20240101', '0')", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.PerformClick()
        Dim wTexto = Iniciar()
        Assert.Matches("BRUNO LIMA +Plano: UNIMED TOTAL +01/01/2024", wTexto)
        ' An employee without an op1 32 row gets asterisks and NENHUM PLANO on her line.
        Assert.Matches("ANA SOUZA +\*+ +NENHUM PLANO", wTexto)
    End Sub

    ' 1-3-5-1: BRUNO on line 2, his son on line 5, the plan on line 6: the link the calculation reads.
    <Fact>
    Public Sub Plano_vinculado_ao_dependente()
        ' No date is typed here, yet data1i is expected to be 20240301.
        Declara.Frm200x.Menu_Cadastro_Dependentes_PlanoSaude_Registrar.PerformClick()
        Um_Funcionario(2)
        Clicar(Declara.Frm400x.chk405) : Escolher("PEDRO LIMA")
        Clicar(Declara.Frm400x.chk406) : Escolher("UNIMED TOTAL")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 33", "tabreg", "FOLHAnnn")
        ' Exactly one op1 33 row may exist, so a repeated write would fail here.
        Assert.Equal(1, Declara.xTabREG.Rows.Count)
        Assert.Equal(2, CInt(Declara.xTabREG.Rows(0)("registro")))
        Assert.Equal(Plano, CInt(Declara.xTabREG.Rows(0)("op2")))
        Assert.Equal(Dependente("PEDRO LIMA"), CInt(Declara.xTabREG.Rows(0)("ref1")))
        Assert.Equal("20240301", Declara.xTabREG.Rows(0)("data1i"))
    End Sub

    ' 1-2-4-A: an invalid date refused, then the date typed written to his history.
    <Fact>
    Public Sub Aposentadoria_registrada()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Aposentadoria.PerformClick()
        Um_Funcionario(2)
        ' 31/02/2024 is not a date, so the first Iniciar must only raise message 1012 and write
        ' nothing.
        Clicar(Declara.Frm400x.chk405) : Digitar("31022024")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("1012"))
        Clicar(Declara.Frm400x.chk405) : Clicar(Declara.Frm400x.chk405) : Digitar("15032024")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' The retirement is a history row of op1 1 and op2 245; the date typed as DDMMYYYY is
        ' stored as YYYYMMDD.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 245", "tabreg", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabREG.Rows.Count)
        Assert.Equal(2, CInt(Declara.xTabREG.Rows(0)("registro")))
        Assert.Equal("20240315", Declara.xTabREG.Rows(0)("data1i"))
    End Sub

    ' 1-2-4-X: both employees ticked keep their selection on Frm400; the function and schedule
    ' chosen written to each, the previous ones in the history.
    <Fact>
    Public Sub Multiplas_mudancas_gravadas()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Multiplas_Mudancas.PerformClick()
        With Declara.FrmRegSelx
            ' Every employee in the list is ticked; the label at 134 shows there are two.
            For i = 0 To .ListRegs.Items.Count - 1
                .ListRegs.SetItemChecked(i, True)
            Next
            .cmdSelecao.PerformClick()
        End With
        Assert.Equal("2 Funcionário(s) Selecionado(s)", Declara.Frm400x.lbl403b.Text)
        Assert.True(Declara.Frm400x.chk438.Top > Declara.Frm400x.chk437.Top + 10)
        Clicar(Declara.Frm400x.chk437) : Escolher("PADEIRO")
        Clicar(Declara.Frm400x.chk438) : Escolher("09:00")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' Both employees end with função 2 (PADEIRO) and horário 2 (09:00).
        For Each wReg In {1, 2}
            Assert.Equal(2, CInt(Cadastro(wReg)("funcaow")))
            Assert.Equal(2, CInt(Cadastro(wReg)("horariow")))
        Next
        ' ANA's history row for the função: ref1 is the previous one, 1, and ref2 the new one, 2.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 1 AND registro = 1", "tabreg", "FOLHAnnn")
        Assert.Equal(1, CInt(Declara.xTabREG.Rows(0)("ref1")))
        Assert.Equal(2, CInt(Declara.xTabREG.Rows(0)("ref2")))
    End Sub

    ' The history lines the jobs logged for the employee (tablog).
    Private Function Log_do_Funcionario(wRegistro As Integer) As String()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tablog WHERE registro = ?", "tablog", "FOLHAnnn", wRegistro)
        ' One string per tablog row of the employee; with no rows the array is empty.
        Return Declara.xTabLOG.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("historico"))).ToArray()
    End Function

    ' 1-2-4-C: BRUNO (admitted 01/08/2023) on a 45-day contract: its end is written and logged.
    <Fact>
    Public Sub Contrato_de_experiencia_registrado_no_log()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia.PerformClick()
        With Declara.FrmRegSelx
            ' Index 1 is BRUNO, registro 2.
            .ListRegs.SetItemChecked(1, True)
            .cmdSelecao.PerformClick()
        End With
        With Declara.FrmFun5x
            .txtNovo.Text = "45"
            Using Responder("OK", "OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Call SR_Leitura.Leitura_TabREG(2, 1, 167, "", "", "", "", "", "", "", "", "", "acesso")
        ' Admitted 01/08/2023, his 45 days are the 31 days of August plus 14 of September, so the
        ' contract ends 14/09/2023.
        Assert.Equal("20230914", Declara.xTabREG.Rows(0)("data1f"))
        Assert.Contains("Contrato Experiencia:45 dias até 14/09/2023", Log_do_Funcionario(2))
    End Sub

    ' 1-2-4-C for ANA, whose contract is extended (S-2206 queued), and BRUNO, without one: his new
    ' contract row is no record-only row (ref3 1217) and gets no S-2206 of hers.
    <Fact>
    Public Sub Contratos_de_experiencia_de_dois_funcionarios()
        ' ANA's earlier contract: 06/01/2020 to 19/02/2020, which is 26 + 19 = 45 days.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1, ref2) VALUES (1, 1, 167, '20200106', '20200219', 45, 0)", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia.PerformClick()
        With Declara.FrmRegSelx
            .ListRegs.SetItemChecked(0, True) : .ListRegs.SetItemChecked(1, True)
            .cmdSelecao.PerformClick()
        End With
        Declara.FrmFun5x.txtNovo.Text = "45"
        Using Responder("OK", "OK", "OK")
            Declara.FrmFun5x.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.Leitura_TabREG(2, 1, 167, "", "", "", "", "", "", "", "", "", "acesso")
        ' BRUNO's new row must keep ref3 0, not the record-only 1217.
        Assert.Equal("20230914|0", Declara.xTabREG.Rows(0)("data1f") & "|" & Declara.xTabREG.Rows(0)("ref3"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial ORDER BY codigo1", "tabesocial", "FOLHAnnn")
        ' All tabesocial rows are joined, so any extra row, or an S-2206 for BRUNO, breaks the
        ' expected "2206:1".
        Assert.Equal("2206:1", String.Join(";", Declara.xTabeSocial.Rows.Cast(Of DataRow).Select(Function(r) r("layout") & ":" & r("codigo1"))))
    End Sub

    ' 1-2-4-D: the special admission date written for ANA is logged under her registration.
    <Fact>
    Public Sub Data_admissao_especial_registrada_no_log()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial.PerformClick()
        Escolher_Funcionario(1)
        ' Typing the date triggers the write and its message, so Digitar runs inside the Using.
        Using Responder("OK")
            Digitar("01012019")
        End Using
        ' The typed 01012019 is stored as 20190101 in dataats.
        Assert.Equal("20190101", CStr(Cadastro(1)("dataats")))
        Assert.Contains(Log_do_Funcionario(1), Function(l) l.Contains("01/01/2019"))
    End Sub
End Class
