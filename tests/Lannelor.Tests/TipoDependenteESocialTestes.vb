''' <summary>
''' S-2200 / S-2205: each dependant goes with its eSocial type (tpDep), looked up by its
''' kinship in tabtabx 501.
''' </summary>
Partial Public Class ESocialGerenciaTestes

    ' ANA's son PEDRO (kinship 21, FILHO(A) OU ENTEADO(A)) in her admission sent by A (s2200): tpDep 03.
    <Fact>
    Public Sub Admissao_com_o_filho_e_seu_tipo_de_dependente()
        Gravar("INSERT INTO tabdep (situacao, registro, nome, datanasc, dataentrega, relacao, sexo, descir, descsf, especial, cpf) VALUES ('A', 1, 'PEDRO SOUZA', '20200110', '20261103', 21, 'M', 'N', 'S', 'N', '11144477735')", "tabdep", "FOLHAnnn")
        Call Admissao_da_ANA_Enviada(Painel_eSocial())
        Assert.Equal("03", Valor(Eventos_Assinados("2200").Single(), "tpDep"))
        Call Fechar_Telas()
    End Sub
End Class
