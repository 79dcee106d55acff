''' <summary>
''' The BEM button "Perda de Férias por Suspensão Covid" from the main menu, on Folha_de_Teste's
''' company with BEM suspensions (TABREG 6, campotxt16 X).
''' </summary>
Public Class BEMPerdaFeriasTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' ANA, suspended 45 days (01/06/2021, back on 16/07/2021) in her period from 06/01/2021 (the one
    ' of 2020 still to be enjoyed), loses it: TABREG 3 as FrmFeriasAjuste's Perda, up to the day before the return. BRUNO's 20 days
    ' (no return date: motivo days) don't. A second run finds ANA's new period and records nothing.
    <Fact>
    Public Sub Perda_de_ferias_gravada_para_suspensao_de_mais_de_30_dias()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, motivo) VALUES (1, 202106, 6, 1, '20210601', '20210716', 'X', 1)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, motivo) VALUES (2, 202310, 6, 1, '20231001', '0', 'X', 20)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Call Clicar(wMenu.cmdBEM_Ferias_Perda)
        Dim wTela = Declara.Frm400x
        Call Clicar(wTela.chk405)
        Assert.Equal("SIM - Gravar as Perdas de Férias", wTela.lbl405b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Matches("ANA SOUZA +06/01/2021 a 05/01/2022 +45 +PERDE - GRAVADA", wTexto)
        Assert.Matches("BRUNO LIMA +01/08/2023 a 31/07/2024 +20 +NÃO PERDE", wTexto)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3", "tabreg", "FOLHAnnn")
        Dim wPerda = Declara.xTabREG.Rows.Cast(Of DataRow).Single()
        Assert.Equal({"1", "1", "99999999", "99999999", "20210106", "20210715", "AJ"}, {"registro", "op2", "data1i", "data1f", "data2i", "data2f", "campotxt16"}.Select(Function(c) RTrim(CStr(wPerda(c)))))

        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3", "tabreg", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabREG.Rows.Count)
        Fechar_Telas()
    End Sub
End Class
