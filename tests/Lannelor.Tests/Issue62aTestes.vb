''' <summary>
''' Issue 62 (first part): a 1-2-1 after a 1-2-2 saves the new employee with only what was typed for him.
''' </summary>
Partial Public Class CadastroFuncionariosTestes

    ' 1-2-2 alters BRUNO (his CTPS; his address has a phone and e-mail), then 1-2-1 includes EDSON
    ' without opening "2- Documentos" or typing a phone: EDSON gets neither BRUNO's documents nor
    ' his phone and e-mail.
    <Fact>
    Public Sub Inclusao_depois_da_alteracao_sem_documentos_nem_contatos_do_alterado()
        ' BRUNO's address in the only neighbourhood and city (tabtab 2 and 1).
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela < 3 ORDER BY tabela DESC", "tabtab", "folhafix")
        Dim wBairro_Cidade As String = String.Join("", Declara.xTabTab.Rows.Cast(Of DataRow).Select(Function(r) Format(CInt(r("acesso")), "000000")))
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, comentario) VALUES (2, 202403, 1, 61, '20240301', '" & "RUA DO BRUNO".PadRight(66) & wBairro_Cidade & "01001000SP1133334444912345673bruno@exemplo.com.br')", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Alteracao.PerformClick()
        Call Alterar_BRUNO()

        Using Responder("OK", "OK")
            Declara.Frm200x.Menu_Cadastro_Funcionarios_Inclusao.PerformClick()
        End Using
        Call Incluir_Dados_e_Endereco("10", "EDSON DIAS", "39053344705")
        Dim wFun2 = Declara.FrmFun2x
        wFun2.Menu_Cadastro_Variaveis_CC.PerformClick() : Escolher("PROD")
        wFun2.Menu_Cadastro_Variaveis_Horario.PerformClick() : Escolher("09:00")
        wFun2.Menu_Cadastro_Variaveis_Funcao.PerformClick() : Escolher("PADEIRO")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab.PerformClick() : Escolher("220")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab_Semanal.PerformClick() : Escolher("44")
        wFun2.Menu_Cadastro_Vinculo.PerformClick() : Escolher("010 ")
        wFun2.Menu_Cadastro_Variaveis_eSocial_Categoria.PerformClick() : Escolher("101 ")
        wFun2.Menu_Cadastro_Variaveis_Salario.PerformClick() : Digitar_Valor("2500,00")
        Using Responder("OK", "OK", "OK")
            wFun2.cmdGravar.PerformClick()
        End Using

        Dim wCad = Cadastro(10)
        For Each wCampo In {"nome=EDSON DIAS", "ctps_numero=0", "ctps_serie=0", "ctps_uf=0", "ctps_data=0"}
            Assert.Equal(wCampo, Split(wCampo, "=")(0) & "=" & RTrim(CStr(wCad(Split(wCampo, "=")(0)))))
        Next
        Call SR_Leitura.Leitura_TabREG(10, 1, 61, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.StartsWith("RUA DAS FLORES", Declara.xTabREG.Rows(0)("comentario"))
        Assert.EndsWith("01001000SP", RTrim(Declara.xTabREG.Rows(0)("comentario")))
    End Sub
End Class
