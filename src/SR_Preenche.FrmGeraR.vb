Partial Module SR_Preenche

    ''' <summary>
    ''' O gerador de relatório (tabtab 110) ou de arquivo (tabtab 111, Opcao GERADOR_ARQUIVOS) de
    ''' código wCodigo na tela FrmGeraR, pelas linhas que Gravacao_Gerador_Relatorio grava: 01 o
    ''' título, 02 a classificação, 03 a data base, 04-nnn e 44-nnn as colunas, 05 as larguras, 06
    ''' os filtros, 07 o espaço entre as colunas e as marcas (zeros, página, mês/ano, linha em
    ''' branco, tracejada, paisagem) ou, no de arquivo, o separador, e 08 o cabeçalho. O código 0 é
    ''' um gerador novo: a data base é o fim da folha aberta e o espaço 1. wwsNew(183) fica com o
    ''' código, para que a gravação substitua o mesmo gerador.
    ''' </summary>
    Public Sub Preenche_FrmGeraR(ByVal wCodigo As Integer)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmGeraR"

        Dim wTexto As String

        Call Limpa_FrmGeraR()
        FrmGeraRx.txtDataBase.Text = FolhaUSU_DataF_Barras
        FrmGeraRx.txtEspacoEntre.Text = "1"
        wwsNew(183) = ""
        If wCodigo > 0 Then
            Call ZeroAntes(wCodigo, 6)
            wwsNew(183) = CampoZero
            Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = ? AND codigo = ? ORDER BY acesso", "tabtab", "folhafix", IIf(Opcao = "GERADOR_ARQUIVOS", 111, 110), CampoZero)
            For Each wRow As DataRow In xTabTab.Rows
                wTexto = RTrim(Preenche_Campo(wRow, "textomemo"))
                Select Case Mid(Preenche_Campo(wRow, "nome"), 1, 2)
                    Case "01" : FrmGeraRx.txtCabecalho.Text = wTexto
                    Case "02" : FrmGeraRx.lblCla2.Text = wTexto
                    Case "03"
                        Call BarraData(wTexto, "I")
                        FrmGeraRx.txtDataBase.Text = wd
                    Case "04", "44" : FrmGeraRx.ListCampos.Items.Add(wTexto)
                    Case "05"
                        FrmGeraRx.ListEspaco.Items.Add(wTexto)
                        FrmGeraRx.lblTotalEspaco2.Text = Str(Val(FrmGeraRx.lblTotalEspaco2.Text) + Val(wTexto))
                    Case "06" : FrmGeraRx.ListFiltros.Items.Add(wTexto)
                    Case "07"
                        If Opcao = "GERADOR_ARQUIVOS" Then
                            FrmGeraRx.chkTXT1.Checked = (wTexto = "1") : FrmGeraRx.chkTXT2.Checked = (wTexto = "2")
                            FrmGeraRx.chkTXT3.Checked = (wTexto = "3") : FrmGeraRx.chkTXT4.Checked = (wTexto = "4")
                        ElseIf Len(wTexto) >= 6 Then
                            FrmGeraRx.txtEspacoEntre.Text = Mid(wTexto, 1, Len(wTexto) - 6)
                            wTexto = Right(wTexto, 6)
                            FrmGeraRx.chkZero.Checked = (Mid(wTexto, 1, 1) = "S")
                            FrmGeraRx.chkPagina.Checked = (Mid(wTexto, 2, 1) = "S")
                            FrmGeraRx.chkCabecMesAno.Checked = (Mid(wTexto, 3, 1) = "S")
                            FrmGeraRx.chkLinhaBranco.Checked = (Mid(wTexto, 4, 1) = "S")
                            FrmGeraRx.chkLinhaTracos.Checked = (Mid(wTexto, 5, 1) = "S")
                            FrmGeraRx.chkPaisagem.Checked = (Mid(wTexto, 6, 1) = "S")
                        End If
                    Case "08" : FrmGeraRx.chkCabec.Checked = (Mid(wTexto, 1, 1) = "S")
                End Select
            Next
        End If
        If Opcao = "GERADOR_ARQUIVOS" Then
            FrmGeraRx.cmdImprimir.Visible = False
            FrmGeraRx.cmdGravar.Visible = True
            FrmGeraRx.chkCabec.Visible = True
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
