''' <summary>
''' The S-2210 of the CAT screen: what the screen saves (the place's description, the
''' diagnosis, the street and number of the address, its UF, a death CAT) is sent, and the screen
''' starts empty for each employee. Part of ESocialRemessasTestes (its company of Empresa_no_eSocial).
''' </summary>
Partial Public Class ESocialRemessasTestes

    ' ANA's accident of 10/03/2024 with a death CAT (type 3) on a street of Rio de Janeiro, the
    ' place described and the diagnosis typed (records 6/1, 6/101 and 6/102 as the accident
    ' screen's Gravar writes them, the address as the address screen puts it in one line), queued
    ' by the manual control for her and sent by D.
    <Fact>
    Public Sub S2210_envia_local_diagnostico_logradouro_uf_e_obito_da_CAT()
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (3304, 'A', 1, '3304557', 'RIO DE JANEIRO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, campotxt24, os) VALUES (1, 6, 1, '20240310', '20240320', 'O1', '01', 55)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24, comentario, os) VALUES (1, 6, 101, '20240310', '13NNNS0', '0000000   1003202415301', '" & "DR JOSE PEREIRA".PadRight(39) & "1" & "123456".PadRight(8) & "RJ" & "0930" & "0004" & Space(42) & "702000000 " & "FRATURA DO PUNHO" & "', 55)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref3, campotxt16, comentario, os) VALUES (1, 6, 102, '20240310', 3304, 4, '005S610    3', '" & "200004300753030000303065000" & Space(43) & "AV RIO BRANCO, 156 - CENTRO - RIO DE JANEIRO/RJ  CEP: 20040003".PadRight(160) & "CALCADA EM FRENTE A LOJA" & "', 55)", "tabreg", "FOLHAnnn")

        Dim wPainel As Frm300 = Painel_eSocial()
        Call Remessa_Manual(wPainel, "2210", 1)
        wPainel.Menu_F300_Remessa_s2210.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")

        Dim wCAT = Eventos_Assinados("2210").Single()
        For Each wPar In {({"tpCat", "3"}), ({"indCatObito", "S"}), ({"dscLocal", "CALCADA EM FRENTE A LOJA"}), ({"dscLograd", "AV RIO BRANCO"}), ({"nrLograd", "156"}),
                          ({"codMunic", "3304557"}), ({"uf", "RJ"}), ({"diagProvavel", "FRATURA DO PUNHO"})}
            Assert.Equal(wPar(1), Valor(wCAT, wPar(0)))
        Next
        Call Com_Recibo(Remessas("2210"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' 2-2-1 for ANA: accident (O1), the CAT screen opened and the doctor's class body chosen, then
    ' back to the menu; 2-2-1 for BRUNO, and BRUNO again by the leave screen's employee box
    ' (chkSele): his CAT screen opens empty, without the choice before.
    <Fact>
    Public Sub Tela_da_CAT_vazia_para_o_segundo_funcionario()
        Dim wCAT = Declara.FrmAfastaAcidentex
        For Each wVez In {1, 2, 3}
            Using Responder("OK", "OK", "OK")
                If wVez < 3 Then Abrir_Menu_Principal().Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick() Else Clicar(Declara.FrmAfastax.chkSele)
                Call Escolher_Funcionario(Math.Min(wVez, 2))
                Call Marcar_e_Confirmar("O1  - ")
                Declara.FrmAfastax.txtDataAfasta.Text = "10032024"
                Declara.FrmAfastax.cmdEsocial.PerformClick()
            End Using
            Assert.True(wCAT.Visible, "FrmAfastaAcidente not shown " & String.Join(" | ", Mensagens))
            Assert.Equal("", wCAT.lblAtestado_Medico_OC_Tipo2.Text)
            Call Clicar(wCAT.lblAtestado_Medico_OC_Tipo2)
            Call Escolher_na_Lista("1 - ")
            Assert.StartsWith("1 - ", wCAT.lblAtestado_Medico_OC_Tipo2.Text)
            wCAT.cmdVoltar.PerformClick()
            If wVez = 1 Then Declara.FrmAfastax.cmdVoltar.PerformClick()
        Next
        Assert.Equal(3, wCAT.ListTipoCAT.Items.Count)
        Call Fechar_Telas()
    End Sub
End Class
