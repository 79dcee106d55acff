''' <summary>
''' 1-5-2-4: the contributors' listing of a company with branches.
''' </summary>
Partial Public Class ContribuintesIndividuaisTestes

    ' Parameter 1 = S and a branch: 1-5-2-4, the first listing of the session, reads the movements
    ' in the order of its line 7 and shows CARLOS's.
    <Fact>
    Public Sub Listagem_do_1_5_2_4_com_filiais()
        Gravar("UPDATE tabparat SET resposta = 'S' WHERE codigo = 1", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        Gravar("INSERT INTO tabfilial (situacao, cnpj, nome, endereco, numero) VALUES ('A', '000262', 'FILIAL CENTRO', 'RUA A', '1')", "tabfilial", "FOLHAnnn")
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202403, '20240320', 250000, 27500, 'PINTURA', '0', 'ADM', '0', '39053344705')", "tabcim", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_CI_Movimento.PerformClick()
        Using Responder("OK", "OK", "OK")
            Declara.FrmCImx.Menu_FrmCIm_Listagem.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Contains(Declara.FrmPRINTx.ListPrint.Items.Cast(Of String), Function(l) l.Contains("CARLOS PINTOR") And l.Contains("2.500,00"))
    End Sub

End Class
