''' <summary>
''' Movimento (3), Movimento Fixo (4) and Cálculo (5) from the main menu, on the company of
''' Empresa_com_Dois_Funcionarios (ANA 1, BRUNO 2; March 2024 open).
''' </summary>
Public Class MovimentoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' ANA at R$ 4.800,00 with 2 days' absence (verba 90, 320,00): INSS on 4.480,00 = 105,90 +
    ' 112,92 + 160,00 + 479,97 x 14% (67,19) = 446,01; the simplified base 4.480,00 - 564,80 =
    ' 3.915,20 is below 4.480,00 - 446,01, so IRRF 3.915,20 x 22,5% - 662,77 = 218,15.
    <Fact>
    Public Sub IRRF_desconto_simplificado_sobre_o_salario_com_faltas()
        Gravar("UPDATE tabcad SET salariow = 480000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' The day verbas' base (i20's seed fix): the day's salary alone.
        Gravar("UPDATE tabverba SET verbasbase = '*' WHERE codigo = 90", "tabverba", "folhafix")
        Call SR_Preenche.Preenche_Matriz_TabVERBA()
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 90, 'N', 1, 0, 2, 0, 0, 'M')", "tabmov", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wAna = Verbas(1, "N")
        Assert.Equal(32000L, wAna(90))
        Assert.Equal(44601L, wAna(101))
        Assert.Equal(21815L, wAna(120))
    End Sub

    ' 3-2: the employee chosen in FrmFun1, his movements shown; the first marked gets a new value,
    ' the second is deleted.
    <Fact>
    Public Sub Movimento_3_2_altera_e_exclui()
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 32, 'N', 1, 0, 0, 15000, 0, 'M')", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 111, 'N', 1, 0, 0, 5000, 0, 'M')", "tabmov", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_Alteracao.PerformClick()
        Call Escolher_Funcionario(1)
        Dim wTela = Declara.FrmMovAx
        Assert.True(wTela.Visible)
        Assert.Equal("00000001 - ANA SOUZA", wTela.ListREGS.Items(0))
        wTela.cmdMostrar.PerformClick()
        Assert.Equal(2, wTela.ListChkMOV.Items.Count)
        wTela.ListChkMOV.SetItemChecked(0, True)
        wTela.lblMOV_Valor.Text = "R$ 250,00"
        wTela.cmdAlterarValor.PerformClick()
        wTela.ListChkMOV.SetItemChecked(1, True)
        Using Responder("Sim")
            wTela.cmdExcluir.PerformClick()
        End Using
        Assert.Equal(New Dictionary(Of Integer, Long) From {{32, 25000}}, Verbas(1, "N"))
        Call Fechar_Telas()
    End Sub
End Class

''' <summary>The steps of the screens the menu opens, as a user does them.</summary>
Public Module Telas_do_Movimento

    ''' <summary>FrmFun1: the registration typed and Enter; its timer opens the job's screen.</summary>
    Public Sub Escolher_Funcionario(wRegistro As Integer)
        Dim wTela = Declara.FrmFun1x
        Assert.True(wTela.Visible, "FrmFun1 not shown")
        wTela.TxtRegistro.Text = CStr(wRegistro)
        Dim wTecla = GetType(FrmFUN1).GetMethod("TxtRegistro_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        wTecla.Invoke(wTela, {wTela.TxtRegistro, New System.Windows.Forms.KeyPressEventArgs(ChrW(13))})
        Assert.Equal(10201, CInt(Declara.Resposta))
        For wEspera As Integer = 1 To 100
            If Declara.Resposta <> 10201 Then Exit For
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Module
