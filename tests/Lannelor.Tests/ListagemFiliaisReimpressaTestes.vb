''' <summary>
''' 1-7-2's branch listing printed again: the listing starts on its own first page.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-7-2-5 printed, its print window left, then printed again: page 1 is "Página:0001" with the
    ' listing's title.
    <Fact>
    Public Sub Listagem_das_filiais_de_novo_na_pagina_1_pelo_menu_1_7_2()
        Gravar("INSERT INTO tabfilial (situacao, empresa, cnpj, nome, endereco, numero, complemento, bairro, cidade, estado, cep) VALUES ('A', 0, '000262', 'FILIAL CENTRO', 'RUA DIREITA', '200', ' ', '902', '901', 'SP', '01002000')", "tabfilial", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Declara.FrmFilialx.Menu_FILIAL_Lista.PerformClick()
        Declara.FrmPRINTx.cmdSair.PerformClick()
        Declara.FrmFilialx.Menu_FILIAL_Lista.PerformClick()
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Matches("^PADARIA EXEMPLO.*Página:0001$", wLinhas(0))
        Assert.StartsWith("Relação das  FILIAIS", wLinhas(1))
    End Sub

    ' 1-7-2-5 with two branches, each with its own FAP (tabreg 34, op2 its CNPJ's 6 digits): each
    ' branch's line shows its own FAP, not the latest of any branch.
    <Fact>
    Public Sub Listagem_das_filiais_com_o_FAP_de_cada_uma()
        For Each wFilial In {"000262', 'FILIAL CENTRO", "000343', 'FILIAL NORTE"}
            Gravar("INSERT INTO tabfilial (situacao, empresa, cnpj, nome, endereco, numero, complemento, bairro, cidade, estado, cep) VALUES ('A', 0, '" & wFilial & "', 'RUA DIREITA', '200', ' ', '902', '901', 'SP', '01002000')", "tabfilial", "FOLHAnnn")
        Next
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24) VALUES (0, 34, 262, '2024', '10000')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24) VALUES (0, 34, 343, '2023', '05000')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Declara.FrmFilialx.Menu_FILIAL_Lista.PerformClick()
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Contains("000262  FILIAL CENTRO     FAP = 1,0000 no Ano= 2024", wLinhas)
        Assert.Contains("000343  FILIAL NORTE     FAP = 0,5000 no Ano= 2023", wLinhas)
    End Sub
End Class
