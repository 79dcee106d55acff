''' <summary>The checks run before a save: a good record passes, a bad one leaves ERRO = "E".</summary>
Public Class VerificacoesTestes
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs again before every test and
    ''' each one starts from the environment Novo_Ambiente leaves.
    ''' </summary>
    Public Sub New()
        Call Novo_Ambiente()
        ' The user and group the login leaves, and the menu window (not shown: its Load is the licence check).
        Call SR_Leitura.Leitura_TABUSU("A", "acesso")
        ' Rows(0) requires each read to return at least one row; an empty user or group table
        ' fails every test here.
        Declara.xRow_USU = Declara.xTabUSU.Rows(0)
        Call SR_Leitura.Leitura_TABGRUPOUSU("", "")
        Declara.xRow_gUSU = Declara.xTabGusu.Rows(0)
        Declara.Frm200x = New Frm200
        ' The open payroll month and its first and last days are set together, 202403 with
        ' 20240301 and 20240331, so the month and its bounds agree.
        Declara.FolhaUSU = 202403
        Declara.FolhaUSU_DataI = "20240301"
        Declara.FolhaUSU_DataF = "20240331"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied with ToArray because closing a form removes it from that collection,
        ' which would break a loop over it directly.
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            wForm.Close()
        Next
        ' Frm200x was never shown, so it is not among OpenForms and is disposed on its own.
        Declara.Frm200x.Dispose()
    End Sub

    Private Function Conta(wSQL As String, wTabela As String) As Integer
        ' The count is read from xTabCC whatever table is named, so it is only right for queries
        ' on tabcc, as both callers pass.
        Call SR_Leitura.ACCESS_DATASET(wSQL, wTabela, "FOLHAnnn")
        Return Declara.xTabCC.Rows.Count
    End Function

    <Fact>
    Public Sub Centro_de_custo_sem_codigo_e_recusado_e_o_completo_e_gravado()
        ' Menu 1-7-3 opens the form; its menu Incluir prepares the inclusion.
        Declara.mPara1(2) = "S"
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_CentroCusto.PerformClick()
        Dim wTela As FrmCC = Declara.FrmCCx
        wTela.Menu_CC_INC.PerformClick()
        Assert.Equal("CAD_CC_INC", Declara.Opcao)
        ' A name and lotação are given with an empty code, so the refusal can only come from the
        ' missing code.
        wTela.txtCodigo.Text = ""
        wTela.txtNome.Text = "ADMINISTRACAO"
        wTela.lblEsocial_Tab10_TipoLotacao2.Text = "01 - Classificação da atividade econômica"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("E", Declara.ERRO)
        Assert.Single(Mensagens)
        Assert.Contains("Código do Centro de Custo", Mensagens(0))
        Assert.Equal(0, Conta("SELECT * FROM tabcc", "tabcc"))

        ' The retry reuses the same form without pressing Incluir again, so a refused Gravar must
        ' leave the inclusion open.
        wTela.txtCodigo.Text = "ADM"
        wTela.txtNome.Text = "ADMINISTRACAO"
        wTela.lblEsocial_Tab10_TipoLotacao2.Text = "01 - Classificação da atividade econômica"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.NotEqual("E", Declara.ERRO)
        Assert.Equal(1, Conta("SELECT * FROM tabcc WHERE codigo = 'ADM'", "tabcc"))
        Assert.Equal("ADMINISTRACAO", Declara.xTabCC.Rows(0)("nome"))
        ' The lotação label "01 - Classificação..." is stored as its leading code "01".
        Assert.Equal("01", Declara.xTabCC.Rows(0)("esocial_tablotacao"))
    End Sub

    ' Funcionário 7 já tem um afastamento de 10/03 (retorno 20/03: afastado até 19/03) e férias de
    ' 01/04 a 30/04.  Passo 5 do Teste_Erro_FrmAFASTA: afastamento sobreposto; passo 9: férias.
    <Theory>
    <InlineData(5, "15/03/2024", "", True)>
    <InlineData(5, "01/03/2024", "12/03/2024", True)>
    <InlineData(5, "20/03/2024", "", False)>
    <InlineData(9, "30/04/2024", "", True)>
    <InlineData(9, "25/03/2024", "31/03/2024", False)>
    Public Sub Afastamento_sobre_periodo_ja_registrado_e_recusado(wPasso As Short, wAfasta As String, wRetorno As String, wRecusa As Boolean)
        ' With these rows, step 5 refuses 15/03 inside the leave and 01/03–12/03 reaching into it,
        ' but accepts 20/03, the return day; step 9 refuses 30/04 in the vacation and accepts
        ' 25/03–31/03, which ends before 01/04.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16) VALUES (7, 6, 1, '20240310', '20240320', 'P1')", "tabreg", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, data2i, data2f) VALUES (7, 3, 0, '20240401', '20240430', '20230101', '20231231')", "tabreg", "FOLHAnnn")
        ' Outro funcionário no mesmo período não conta.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16) VALUES (8, 6, 1, '20240320', '0', 'P1')", "tabreg", "FOLHAnnn")
        Declara.Opcao = "EVENTOS_AFASTA"
        ' Employee 7 matches the registro of the rows above, so the check runs against that
        ' history.
        Declara.Acesso_TabCAD = 7
        Declara.FrmAfastax.txtDataAfasta.Text = wAfasta
        Declara.FrmAfastax.txtDataRetorno.Text = wRetorno

        Using Responder("OK")
            Call TestErro.Teste_Erro_FrmAFASTA(wPasso)
        End Using

        Assert.Equal(If(wRecusa, "E", ""), Declara.ERRO)
        Assert.Equal(If(wRecusa, 1, 0), Mensagens.Count)
    End Sub

    ' Folha aberta 03/2024: o pagamento vai de 01/03/2024 a 30/04/2024.
    <Theory>
    <InlineData("30/04/2024", False)>
    <InlineData("01/03/2024", False)>
    <InlineData("29/02/2024", True)>
    <InlineData("01/05/2024", True)>
    <InlineData("31/04/2024", True)>
    <InlineData("", True)>
    Public Sub Data_de_pagamento_fora_da_folha_aberta_e_recusada(wData As String, wRecusa As Boolean)
        ' 31/04/2024 is refused although it lies inside the period, since April has no 31st; an
        ' empty date is refused too.
        Declara.FrmTextox.txtTexto.Text = wData
        Using Responder("OK")
            Call TestErro.Teste_Erro_Data_PG_Folha(999)
        End Using
        Assert.Equal(If(wRecusa, "E", ""), Declara.ERRO)
        Assert.Equal(If(wRecusa, 1, 0), Mensagens.Count)
    End Sub
End Class
