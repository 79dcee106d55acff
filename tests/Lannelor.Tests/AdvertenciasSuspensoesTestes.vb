''' <summary>
''' Menus 2-6 (faltas), 2-7 (advertências) and 2-8 (suspensões) from the main menu, on
''' Folha_de_Teste's company (whose city is named here, for the letters' place and date).
''' </summary>
Public Class AdvertenciasSuspensoesTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 1, '2611606', 'RECIFE')", "tabtab", "folhafix")
        Gravar("UPDATE tabempresas SET cidade = (SELECT acesso FROM tabtab WHERE tabela = 1 AND codigo = '2611606') WHERE codigo = 1", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
    End Sub

    ' 2-7-4: of the two warnings given on 12/03/2024 with the same reason, only BRUNO's (the one
    ' chosen) is printed, with the city's name.
    <Fact>
    Public Sub Imprimir_a_advertencia_escolhida()
        For Each wReg In {1, 2}
            Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, comentario) VALUES (" & wReg & ", 202403, 22, 1, '20240312', 'ATRASO REITERADO')", "tabreg", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Advertencias_Imprimir1.PerformClick()
        Call Marcar_e_Confirmar("BRUNO")
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"ADVERTÊNCIA DISCIPLINAR", "BRUNO LIMA", "ATRASO REITERADO", "RECIFE, 12/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Fechar_Telas()
    End Sub

    ''' <summary>Menu 2-8-1 for BRUNO: start, days and reason typed, Gravar.</summary>
    Private Sub Informar_Suspensao(wMenu As Frm200, wInicio As String, wDias As String)
        wMenu.Menu_Eventuais_Suspensoes_Informar.PerformClick()
        Dim wSel = Declara.FrmRegSelx
        For i = 0 To wSel.ListRegs.Items.Count - 1
            wSel.ListRegs.SetItemChecked(i, wSel.ListRegs.Items(i).ToString().Contains("BRUNO"))
        Next
        wSel.cmdSelecao.PerformClick()
        Dim wTela = Declara.FrmFun5x
        Call Digitar_FrmTexto(wInicio)
        wTela.cmdOutra_Data2.PerformClick()
        Call Digitar_FrmTexto(wDias)
        wTela.txtNovo.Text = "BRIGA NO SERVIÇO"
        wTela.cmdGravar.PerformClick()
    End Sub

    ' 2-8-1: BRUNO (whose schedule 1 is not registered: every day is a working day) suspended
    ' for 2 days: from 11/03/2024 it falls on his absence of 12/03 and is refused; from 13/03/2024
    ' it is recorded to 14/03/2024.
    <Fact>
    Public Sub Suspensao_informada_sem_horario_cadastrado()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK")
            Call Informar_Suspensao(wMenu, "11032024", "2")
            Assert.Contains("coincide com FALTA", Mensagens.Last())
            Declara.FrmFun5x.cmdOutra_Data.PerformClick()
            Call Digitar_FrmTexto("13032024")
            Declara.FrmFun5x.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 23", "tabreg", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabREG.Rows.Count)
        Assert.Equal({"2", "20240313", "20240314", "BRIGA NO SERVIÇO"}, {"registro", "data1i", "data1f", "comentario"}.Select(Function(c) RTrim(CStr(Declara.xTabREG.Rows(0)(c)))))
        Fechar_Telas()
    End Sub

    ' 2-8-4: the letter of the suspension chosen: days, period, return and reason.
    <Fact>
    Public Sub Imprimir_uma_suspensao()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, comentario) VALUES (2, 202403, 23, 1, '20240311', '20240312', 'BRIGA NO SERVIÇO')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Suspensao_Imprimir1.PerformClick()
        Call Marcar_e_Confirmar("BRUNO")
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"SUSPENSÃO DISCIPLINAR", "BRUNO LIMA", "2 dia(s), de 11/03/2024 a 12/03/2024", "retornar em 13/03/2024", "BRIGA NO SERVIÇO", "RECIFE, 11/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-6-1, the first absences typed in a run of the program (FrmFun5 shown for the first time):
    ' ANA's 13/03 and 14/03/2024 are both recorded.
    <Fact>
    Public Sub Faltas_informadas()
        Declara.FrmFun5x.Dispose()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Faltas_Informar.PerformClick()
            Call Escolher_Funcionario(1)
            Call Digitar_FrmTexto("13032024")
            Dim wTela = Declara.FrmFun5x
            Assert.Equal(1, wTela.ListDados.Items.Count)
            wTela.cmdOutra.PerformClick()
            Call Digitar_FrmTexto("14032024")
            Assert.Equal(2, wTela.ListDados.Items.Count)
            wTela.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 21 AND registro = 1 ORDER BY data1i", "tabreg", "FOLHAnnn")
        Assert.Equal({"20240313", "20240314"}, Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("data1i"))))
        Fechar_Telas()
    End Sub
End Class
