''' <summary>
''' Menu 2-2 (afastamentos) from the main menu, on Folha_de_Teste's company, with the leave motives
''' of table 503 (SEFIP codes) the schema seeds.
''' </summary>
Public Class AfastamentosTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ''' <summary>The leaves (tabreg 6) of an employee: "motivo inicio-retorno os".</summary>
    Private Function Afastamentos(wRegistro As Integer) As List(Of String)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 6 AND registro = ? ORDER BY data1i", "tabreg", "FOLHAnnn", wRegistro)
        Return Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) CStr(RTrim(r("campotxt16")) & " " & r("data1i") & "-" & r("data1f"))).ToList()
    End Function

    Private Sub Afastamento(wMotivo As String, wInicio As String, wRetorno As String, wOS As Integer)
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, comentario, os) VALUES (1, 202403, 6, 1, '" & wInicio & "', '" & wRetorno & "', '" & wMotivo & "', '" & wMotivo & "  - DOENCA', " & wOS & ")", "tabreg", "FOLHAnnn")
    End Sub

    ''' <summary>The motive marked in FrmList, its eSocial motive (table 18) chosen by the screen's
    ''' button from a list that shows its rows whole (it asks 100 px), then the dates typed in
    ''' FrmAfasta and Gravar.</summary>
    Private Sub Motivo_e_Datas(wMotivo As String, wMotivoESocial As String, wInicio As String, wRetorno As String)
        Call Marcar_e_Confirmar(Left(wMotivo & "   ", 3) & " - ")
        Dim wTela = Declara.FrmAfastax
        Assert.True(wTela.Visible, "FrmAfasta not shown")
        Assert.StartsWith(wMotivo, wTela.lblMotivo2.Text)
        wTela.cmdNovosMotivos.PerformClick()
        Dim wLista = Declara.FrmListx.ListSele
        Assert.True(wLista.Items.Count > 0)
        For Each wLinha As Object In wLista.Items
            Dim wLargura = System.Windows.Forms.TextRenderer.MeasureText(wLinha.ToString(), wLista.Font).Width
            Assert.True(wLargura + wLista.ItemHeight <= wLista.ClientSize.Width, wLinha.ToString() & ": " & wLargura & " > " & wLista.ClientSize.Width)
        Next
        Call Marcar_e_Confirmar(wMotivoESocial & " - ")
        Assert.StartsWith(wMotivoESocial, wTela.lblMotivo3.Text)
        wTela.txtDataAfasta.Text = wInicio
        wTela.txtDataRetorno.Text = wRetorno
        wTela.cmdGravar.PerformClick()
    End Sub

    ' 2-2-1: ANA away from 04/03/2024 on unpaid leave (X; eSocial 21), back on 25/03/2024.
    <Fact>
    Public Sub Afastamento_com_retorno()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Motivo_e_Datas("X", "21", "04032024", "25032024")
        End Using
        Assert.Equal({"X 20240304-20240325"}, Afastamentos(1))
        Fechar_Telas()
    End Sub

    ' 2-2-2 and 2-2-3: ANA on unpaid leave (X) from 04/03/2024 without a return, then the return
    ' alone on 20/03/2024; a second leave while away is refused (message 2008).
    <Fact>
    Public Sub Afastamento_e_depois_o_retorno()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta.PerformClick()
            Call Escolher_Funcionario(1)
            Call Motivo_e_Datas("X", "21", "04032024", "")
            Assert.Equal({"X 20240304-0"}, Afastamentos(1))
            Call Fechar_Telas()
            wMenu.Menu_Eventuais_Afasta_Afasta.PerformClick()
            Call Escolher_Funcionario(1)
            Assert.Contains("JÁ ESTÁ AFASTADO", Mensagens.Last())
            Call Fechar_Telas()
            wMenu.Menu_Eventuais_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Dim wTela = Declara.FrmAfastax
            Assert.True(wTela.Visible)
            wTela.txtDataRetorno.Text = "20032024"
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal({"X 20240304-20240320"}, Afastamentos(1))
        Fechar_Telas()
    End Sub

    ' 2-2-5: of ANA's two leaves of March, the one marked is cancelled.
    <Fact>
    Public Sub Afastamento_cancelado()
        Call Afastamento("P3", "20240304", "20240306", 11)
        Call Afastamento("P3", "20240318", "20240320", 12)
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Afasta_Cancelando.PerformClick()
        Call Escolher_Funcionario(1)
        Using Responder("Sim", "OK")
            Call Marcar_e_Confirmar("18/03/2024")
        End Using
        Assert.Equal({"P3 20240304-20240306"}, Afastamentos(1))
        Fechar_Telas()
    End Sub

    ' 2-2-6: the return of the leave chosen moves to 28/03/2024; a return before the leave is
    ' refused.
    <Fact>
    Public Sub Data_de_retorno_alterada()
        Call Afastamento("P1", "20240304", "20240325", 21)
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Afasta_AlteraData.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("04/03/2024")
            Call Digitar_FrmTexto("01032024")
            Assert.Contains("ANTERIOR", Mensagens.Last())
            Call Digitar_FrmTexto("28032024")
        End Using
        Assert.Equal({"P1 20240304-20240328"}, Afastamentos(1))
        Fechar_Telas()
    End Sub

    ' 2-2-7: BRUNO, without leaves, is told so once; ANA's leave P3 that went past 15 days becomes
    ' P1.
    <Fact>
    Public Sub Afastamento_P3_trocado_para_P1()
        Call Afastamento("P3", "20240304", "20240325", 31)
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Afasta_Trocar_P3_P1.PerformClick()
        Call Escolher_Funcionario(2, "OK", "OK")
        Assert.Single(Mensagens, Function(m) m.Contains("NENHUM AFASTAMENTO"))
        Call Escolher_Funcionario(1)
        Assert.EndsWith("ALTERAR Afastamento de P3 para P1", Declara.FrmListx.Text)
        Using Responder("OK")
            Call Marcar_e_Confirmar("04/03/2024")
        End Using
        Assert.Equal({"P1 20240304-20240325"}, Afastamentos(1))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 6", "tabreg", "FOLHAnnn")
        Assert.StartsWith("P1  - Doenca por periodo superior a 15 dias", CStr(Declara.xTabREG.Rows(0)("comentario")))
        Fechar_Telas()
    End Sub
End Class
