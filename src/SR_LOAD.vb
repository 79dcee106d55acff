' Builds and shows two screens from shared module state. Load_FrmMSG renders a message dialog from
' the arrays mFrmMsgL and mFrmMsgB. Index 0 of mFrmMsgL is a type header, and indexes 1 to 5 each
' pair a label with a button; every entry is a coded string whose first character "S" switches it
' on, whose second and third digits pick back and fore colors, and whose text starts at position
' 4. Load_Frm200 hides the entry form, resets shared counters, and counts the companies. When
' Frm200_Unload is 0 it also runs start-up checks, clears the screen named by Opcao and rebuilds
' the main menu. It then fills the same message arrays with a licence notice, and it pushes and
' pops a trace entry in LocalPro around its work.
Imports CDados
Imports System.Math
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Imaging

Partial Module SR_LOAD

    Public Sub Load_FrmMSG()

        ' All five labels and five buttons start hidden and the OK button goes back to its base
        ' height, so nothing from an earlier message carries over unless the arrays switch it on
        ' again.
        FrmMSGx.Label1.Visible = False
        FrmMSGx.Label2.Visible = False
        FrmMSGx.Label3.Visible = False
        FrmMSGx.Label4.Visible = False
        FrmMSGx.Label5.Visible = False

        FrmMSGx.cmdOK.Visible = False
        FrmMSGx.cmdSIM.Visible = False
        FrmMSGx.cmdNAO.Visible = False
        FrmMSGx.cmd4.Visible = False
        FrmMSGx.cmd5.Visible = False

        FrmMSGx.cmdOK.Top = 124

        FrmMSGx.Text = "Lannelor - " & Frases(2)

        FrmMSGx.lblTipo.Visible = True

        ' The header reads only mFrmMsgL(0): the first two letters, in any case, pick the style,
        ' and the five characters from position 4 are appended; "AV=10006" gives "AVISO: 10006" in
        ' green, while an unknown prefix hides the header.
        If UCase$(Mid$(mFrmMsgL(0), 1, 2)) = "AL" Then
            FrmMSGx.lblTipo.Text = "ALERTA: " & Mid$(mFrmMsgL(0), 4, 5)
            FrmMSGx.lblTipo.BackColor = Color.LightYellow
            FrmMSGx.lblTipo.ForeColor = Color.Black
        ElseIf UCase$(Mid$(mFrmMsgL(0), 1, 2)) = "ER" Then
            FrmMSGx.lblTipo.Text = "ERRO: " & Mid$(mFrmMsgL(0), 4, 5)
            FrmMSGx.lblTipo.BackColor = Color.LightCoral
            FrmMSGx.lblTipo.ForeColor = Color.White
        ElseIf UCase$(Mid$(mFrmMsgL(0), 1, 2)) = "AV" Then
            FrmMSGx.lblTipo.Text = "AVISO: " & Mid$(mFrmMsgL(0), 4, 5)
            FrmMSGx.lblTipo.BackColor = Color.LightGreen
            FrmMSGx.lblTipo.ForeColor = Color.White
        Else
            FrmMSGx.lblTipo.Visible = False
        End If


        ' Index x drives both the x-th label and the x-th button, so mFrmMsgL(x) and mFrmMsgB(x)
        ' are read in the same pass; cmdOK's position depends only on the labels, not on which
        ' buttons are shown.
        For x = 1 To 5
            If Mid$(mFrmMsgL(x), 1, 1) = "S" Then
                If x = 1 Then FrmMSGx.Label1.Visible = True
                If x = 2 Then
                    FrmMSGx.Label2.Visible = True
                    ' Each visible label from 2 to 5 pushes cmdOK down 15 units from its base of
                    ' 124, so showing labels 1 to 4 puts it at 124 + 45 = 169; label 1 never moves
                    ' it.
                    FrmMSGx.cmdOK.Top = FrmMSGx.cmdOK.Top + 15
                End If
                If x = 3 Then
                    FrmMSGx.Label3.Visible = True
                    FrmMSGx.cmdOK.Top = FrmMSGx.cmdOK.Top + 15
                End If
                If x = 4 Then
                    FrmMSGx.Label4.Visible = True
                    FrmMSGx.cmdOK.Top = FrmMSGx.cmdOK.Top + 15
                End If
                If x = 5 Then
                    FrmMSGx.Label5.Visible = True
                    FrmMSGx.cmdOK.Top = FrmMSGx.cmdOK.Top + 15
                End If
            End If

            ' A button appears only when its own mFrmMsgB entry starts with "S", independent of
            ' whether the matching label is shown.
            If Mid$(mFrmMsgB(x), 1, 1) = "S" Then
                If x = 1 Then FrmMSGx.cmdOK.Visible = True
                If x = 2 Then FrmMSGx.cmdSIM.Visible = True
                If x = 3 Then FrmMSGx.cmdNAO.Visible = True
                If x = 4 Then FrmMSGx.cmd4.Visible = True
                If x = 5 Then FrmMSGx.cmd5.Visible = True
            End If

            If Mid$(mFrmMsgL(x), 1, 1) = "S" Then

                ' Second character of a label entry is the back color: "0" leaves it as it is, "1"
                ' white, "2" black, "3" red; any other character also leaves it unchanged.
                If Mid$(mFrmMsgL(x), 2, 1) = "0" Then
                End If
                If Mid$(mFrmMsgL(x), 2, 1) = "1" Then
                    If x = 1 Then FrmMSGx.Label1.BackColor = Color.White
                    If x = 2 Then FrmMSGx.Label2.BackColor = Color.White
                    If x = 3 Then FrmMSGx.Label3.BackColor = Color.White
                    If x = 4 Then FrmMSGx.Label4.BackColor = Color.White
                    If x = 5 Then FrmMSGx.Label5.BackColor = Color.White
                End If
                If Mid$(mFrmMsgL(x), 2, 1) = "2" Then
                    If x = 1 Then FrmMSGx.Label1.BackColor = Color.Black
                    If x = 2 Then FrmMSGx.Label2.BackColor = Color.Black
                    If x = 3 Then FrmMSGx.Label3.BackColor = Color.Black
                    If x = 4 Then FrmMSGx.Label4.BackColor = Color.Black
                    If x = 5 Then FrmMSGx.Label5.BackColor = Color.Black
                End If
                If Mid$(mFrmMsgL(x), 2, 1) = "3" Then
                    'RED = Critica
                    If x = 1 Then FrmMSGx.Label1.BackColor = Color.Red
                    If x = 2 Then FrmMSGx.Label2.BackColor = Color.Red
                    If x = 3 Then FrmMSGx.Label3.BackColor = Color.Red
                    If x = 4 Then FrmMSGx.Label4.BackColor = Color.Red
                    If x = 5 Then FrmMSGx.Label5.BackColor = Color.Red
                End If


                ' Third character is the fore color with the same codes, so "S02..." keeps the
                ' back color and writes in black.
                If Mid$(mFrmMsgL(x), 3, 1) = "0" Then
                End If
                If Mid$(mFrmMsgL(x), 3, 1) = "1" Then
                    If x = 1 Then FrmMSGx.Label1.ForeColor = Color.White
                    If x = 2 Then FrmMSGx.Label2.ForeColor = Color.White
                    If x = 3 Then FrmMSGx.Label3.ForeColor = Color.White
                    If x = 4 Then FrmMSGx.Label4.ForeColor = Color.White
                    If x = 5 Then FrmMSGx.Label5.ForeColor = Color.White
                End If
                If Mid$(mFrmMsgL(x), 3, 1) = "2" Then
                    If x = 1 Then FrmMSGx.Label1.ForeColor = Color.Black
                    If x = 2 Then FrmMSGx.Label2.ForeColor = Color.Black
                    If x = 3 Then FrmMSGx.Label3.ForeColor = Color.Black
                    If x = 4 Then FrmMSGx.Label4.ForeColor = Color.Black
                    If x = 5 Then FrmMSGx.Label5.ForeColor = Color.Black
                End If
                If Mid$(mFrmMsgL(x), 3, 1) = "3" Then
                    'RED = Critica
                    If x = 1 Then FrmMSGx.Label1.ForeColor = Color.Red
                    If x = 2 Then FrmMSGx.Label2.ForeColor = Color.Red
                    If x = 3 Then FrmMSGx.Label3.ForeColor = Color.Red
                    If x = 4 Then FrmMSGx.Label4.ForeColor = Color.Red
                    If x = 5 Then FrmMSGx.Label5.ForeColor = Color.Red
                End If


                ' Text is taken only when positions 4 to 49 hold something other than spaces, but
                ' then up to 100 characters from position 4 are copied; an entry of just "S02"
                ' leaves the label with whatever text it already had.
                If RTrim$(Mid$(mFrmMsgL(x), 4, 46)) <> "" Then
                    If x = 1 Then FrmMSGx.Label1.Text = RTrim$(Mid$(mFrmMsgL(x), 4, 100))
                    If x = 2 Then FrmMSGx.Label2.Text = RTrim$(Mid$(mFrmMsgL(x), 4, 100))
                    If x = 3 Then FrmMSGx.Label3.Text = RTrim$(Mid$(mFrmMsgL(x), 4, 100))
                    If x = 4 Then FrmMSGx.Label4.Text = RTrim$(Mid$(mFrmMsgL(x), 4, 100))
                    If x = 5 Then FrmMSGx.Label5.Text = RTrim$(Mid$(mFrmMsgL(x), 4, 100))
                End If

            End If


            If Mid$(mFrmMsgB(x), 1, 1) = "S" Then

                If Mid$(mFrmMsgL(x), 2, 1) = "0" Then
                End If
                ' Button entries in mFrmMsgB use the same digit scheme as labels, position 2 for
                ' back color and position 3 for fore color; "S02" shows the button with black text
                ' and its current back color.
                If Mid$(mFrmMsgB(x), 2, 1) = "1" Then
                    If x = 1 Then FrmMSGx.cmdOK.BackColor = Color.White
                    If x = 2 Then FrmMSGx.cmdSIM.BackColor = Color.White
                    If x = 3 Then FrmMSGx.cmdNAO.BackColor = Color.White
                    If x = 4 Then FrmMSGx.cmd4.BackColor = Color.White
                    If x = 5 Then FrmMSGx.cmd5.BackColor = Color.White
                End If
                If Mid$(mFrmMsgB(x), 2, 1) = "2" Then
                    If x = 1 Then FrmMSGx.cmdOK.BackColor = Color.Black
                    If x = 2 Then FrmMSGx.cmdSIM.BackColor = Color.Black
                    If x = 3 Then FrmMSGx.cmdNAO.BackColor = Color.Black
                    If x = 4 Then FrmMSGx.cmd4.BackColor = Color.Black
                    If x = 5 Then FrmMSGx.cmd5.BackColor = Color.Black
                End If
                If Mid$(mFrmMsgB(x), 2, 1) = "3" Then
                    If x = 1 Then FrmMSGx.cmdOK.BackColor = Color.Red
                    If x = 2 Then FrmMSGx.cmdSIM.BackColor = Color.Red
                    If x = 3 Then FrmMSGx.cmdNAO.BackColor = Color.Red
                    If x = 4 Then FrmMSGx.cmd4.BackColor = Color.Red
                    If x = 5 Then FrmMSGx.cmd5.BackColor = Color.Red
                End If

                If Mid$(mFrmMsgB(x), 3, 1) = "0" Then

                End If
                If Mid$(mFrmMsgB(x), 3, 1) = "1" Then
                    If x = 1 Then FrmMSGx.cmdOK.ForeColor = Color.White
                    If x = 2 Then FrmMSGx.cmdSIM.ForeColor = Color.White
                    If x = 3 Then FrmMSGx.cmdNAO.ForeColor = Color.White
                    If x = 4 Then FrmMSGx.cmd4.ForeColor = Color.White
                    If x = 5 Then FrmMSGx.cmd5.ForeColor = Color.White
                End If
                If Mid$(mFrmMsgB(x), 3, 1) = "2" Then
                    If x = 1 Then FrmMSGx.cmdOK.ForeColor = Color.Black
                    If x = 2 Then FrmMSGx.cmdSIM.ForeColor = Color.Black
                    If x = 3 Then FrmMSGx.cmdNAO.ForeColor = Color.Black
                    If x = 4 Then FrmMSGx.cmd4.ForeColor = Color.Black
                    If x = 5 Then FrmMSGx.cmd5.ForeColor = Color.Black
                End If
                If Mid$(mFrmMsgB(x), 3, 1) = "3" Then
                    If x = 1 Then FrmMSGx.cmdOK.ForeColor = Color.Red
                    If x = 2 Then FrmMSGx.cmdSIM.ForeColor = Color.Red
                    If x = 3 Then FrmMSGx.cmdNAO.ForeColor = Color.Red
                    If x = 4 Then FrmMSGx.cmd4.ForeColor = Color.Red
                    If x = 5 Then FrmMSGx.cmd5.ForeColor = Color.Red
                End If

            End If

        Next x


        ' Shown only after every property is set, then made visible and focused so it comes up in
        ' front of the calling screen.
        FrmMSGx.Show()
        FrmMSGx.Visible = True
        FrmMSGx.Focus()

    End Sub
    Public Sub Load_Frm200()

        ' ELLocal is a depth counter into LocalPro: this entry is pushed here and popped at the
        ' end of the method, where the counter is also kept from going below zero.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_LOAD = Load_Frm200"

        ' The entry form is moved, disabled and sent back, and Frm001 is disabled too, so only the
        ' main menu can take input afterwards.
        Frm001x.Top = 2000
        Frm001x.Visible = False
        Frm001x.Enabled = False
        Frm001x.Hide()
        Frm001x.SendToBack()
        Frm001.Visible = False
        Frm001.Enabled = False

        ' Counters, message line and progress bars are hidden and the message text emptied,
        ' clearing traces of a job that may have been running before the return to the menu.
        Frm200x.lblContador.Visible = False
        Frm200x.lblContador2.Visible = False
        Frm200x.LBLMENSAG.Visible = False
        Frm200x.LBLMENSAG.Text = ""
        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False
        Frm400x.Top = 0
        Frm400x.Visible = False

        Frm200x.chkMenuBotoes.Checked = True
        Frm200x.chkMenuBotoes.Visible = True


        mParaForm(333) = ""

        ELop = 0
        ' Back on the main menu no table screen is open: the table kept for FrmTabTab's sub-screens
        ' (plano de saúde, vale-transporte) is not carried into the next one.
        TabTabG = 0

        ' The active companies, for the all-companies boxes of the jobs (those marked
        ' 550000000000 in fax are skipped by EvitaDUP_Todas_Empresas).
        nTabEMP = 2
        ' nTabEMP is 2 only for the duration of this read and goes back to 0 right after it, so
        ' later reads see it at 0.
        Call Leitura_TabEmpresas(0, "codigo")
        nTabEMP = 0
        QtdEmpresas_Ativas = 0
        For Each wEmpresa As DataRow In xTabEmpresas2.Rows
            ' Appending "" turns a null fax into an empty string before RTrim, so a company with
            ' no fax counts as active.
            If RTrim(wEmpresa("fax") & "") <> "550000000000" Then QtdEmpresas_Ativas += 1
        Next
        ' The total counts every row, inactive ones included; with three rows and one marked,
        ' QtdEmpresas_Ativas is 2 and QtdReg1_Empresas is 3, which still shows the company button
        ' below.
        QtdReg1_Empresas = xTabEmpresas2.Rows.Count

        ' The whole menu rebuild runs only when Frm200_Unload is 0; otherwise the method skips
        ' straight to showing Frm200x again.
        If Frm200_Unload = 0 Then
            ' Timers 1 and 2 are stopped and timer 3 is started with the main-screen label before
            ' the in-progress notice is cleared.
            Timer1x = 0
            Timer2x = 0
            Timer3x = 1
            wwTimer3x = "Tela Principal"
            EvitaDUP_Aviso_em_Processamento(0, "")

            Limpa_Frm400()
            Ordem_Servico()

            If F10CliN = 690 And HojeInvertido < 20240430 Then Frm200x.cmdCoral.Visible = True

            If Computador_Gartenor = False And (F10CliN = 690 Or F10CliN = 450) Then
                ' The first two characters of LocalDB are compared in both cases, so a database
                ' path on drive C turns the background light green for the listed client numbers.
                If Mid$(LocalDB, 1, 2) = "C:" Or Mid$(LocalDB, 1, 2) = "c:" Then
                    Frm200x.BackColor = Color.LightGreen
                End If
            End If

            ' The last eSocial lot is looked up only while eSocial_Lote is still 0; the pending
            ' search then needs a lot above 1, so a value of 1 skips it.
            If eSocial_Lote = 0 Then Localiza_eSocial_Ultimo_Lote_Remessa()
            If eSocial_Lote > 1 And Passando1 = 0 Then

                ' db_Flag is raised and a status message shown before the two daily reads, and
                ' Frm200_Mensagem2 runs only after both have finished.
                db_Flag = 1
                Frm200_Mensagem1("Pesquisando Pendencias de Remessa eSocial e Contratos de Experiencia")
                ' Passando1 is set before the reads, so the search runs at most once while
                ' Passando1 stays 1, not on every return to the menu.
                Passando1 = 1
                Leitura_TabeSocial_Remessa_Hoje()
                Leitura_TabREG_Contratos_Hoje()
                Frm200_Mensagem2()

            End If

            Frm200x.PBar1.Value = 0
            Frm200x.PBar2.Value = 0
            Frm200x.Text = "Lannelor - Menu Principal"


            ' Opcao names the screen the user came from; most tests compare only a prefix, so
            ' "CAD_DEPENDENTE" matches "CAD_DEP", while the VERBA and EVENTOS options must match
            ' exactly.
            If Mid$(Opcao, 1, 6) = "CI_MOV" Then Posicao_FrmCIm(0)
            If Mid$(Opcao, 1, 10) = "CAD_BAIRRO" Then
                Limpa_FrmTABTAB()
                Posicao_FrmTabTab(0)
            End If

            If Mid$(Opcao, 1, 10) = "CAD_CIDADE" Then
                Limpa_FrmTABTAB()
                Posicao_FrmTabTab(0)
            End If

            If Mid$(Opcao, 1, 7) = "CAD_DEP" Then
                Limpa_FrmDEP()
                Posicao_FrmDEP(0)
            End If

            If Mid$(Opcao, 1, 11) = "CAD_FERIADO" Then
                Limpa_FrmFeriado()
                Posicao_FrmFeriado(0)
            End If

            If Mid$(Opcao, 1, 10) = "CAD_FUNCAO" Then
                Limpa_FrmFuncao()
                Posicao_FrmFuncao(0)
            End If

            If Mid$(Opcao, 1, 6) = "CAD_LT" Then
                Limpa_FrmTABTAB()
                Posicao_FrmTabTab(0)
            End If

            If Mid$(Opcao, 1, 8) = "CAD_SIND" Then
                Limpa_FrmSind()
                Posicao_FrmSind(0)
            End If

            If Mid$(Opcao, 1, 9) = "CAD_VERBA" Then
                Limpa_FrmVerba()
                FrmVerba0x.TxtVerba.Text = ""
            End If

            If Mid$(Opcao, 1, 8) = "MOV_FIXO" Then
                Limpa_FrmMFixo()
                Limpa_FrmMFixo_Vinculos()
            End If

            If Mid$(Opcao, 1, 7) = "MOV_ALT" Then
                Limpa_FrmMovA()
            End If

            If Mid$(Opcao, 1, 7) = "MOV_INC" Then
                Limpa_FrmMovI()
                FrmMovIx.Visible = False
            End If

            If Opcao = "VERBA_DESATIVAR" Then
                Limpa_FrmVerba()
                FrmVerba0x.TxtVerba.Text = ""
            End If

            If Opcao = "VERBA_REATIVAR" Then
                Limpa_FrmVerba()
                FrmVerba0x.TxtVerba.Text = ""
            End If

            If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                FrmFun5x.lblData12.Visible = False
                FrmFun5x.lblData22.Visible = False
                FrmFun5x.cmdOutra_Data2.Visible = False
            End If


            ' Opcao, Cabec_Tipo and ELmLinhas are cleared after the cleanup, so a later return to
            ' the menu does not clear the same screen again.
            Opcao = ""
            Cabec_Tipo = 0
            ELmLinhas = 0

            Frm200x.Enabled = True
            Frm200x.ListINFO.Items.Clear()
            Frm200x.ListINFO.Refresh()

            ' All menu groups are switched back on, as a job screen may have hidden them, and the
            ' info list is emptied.
            Frm200x.Menu_Cadastro.Visible = True
            Frm200x.Menu_Eventuais.Visible = True
            Frm200x.Menu_Movimento.Visible = True
            Frm200x.Menu_MovFixo.Visible = True
            Frm200x.Menu_Calculo.Visible = True
            Frm200x.Menu_Relatorios.Visible = True
            Frm200x.Menu_Conexoes.Visible = True
            Frm200x.Menu_Verificacoes.Visible = True
            Frm200x.Menu_Diversos.Visible = True
            Frm200x.gbMenu.Visible = True

            If Computador_Gartenor <> 0 Then
                Frm200x.gb_Extra.Visible = True
            Else
            End If

            ' With one company or none, the company button is hidden; with more it opens another.
            If QtdReg1_Empresas > 1 Then
                Frm200x.cmdEmpresas.Visible = True : Frm200x.cmdEmpresas.Enabled = True
            Else
                Frm200x.cmdEmpresas.Visible = False
            End If
            ' Exit is shown and the back-to-menu button hidden, since the user is already on the
            ' main menu.
            Frm200x.cmdSaida.Visible = True
            Frm200x.cmdMenu.Visible = False
            Frm200x.gbMenu_Cad_Folha.Visible = True
            Frm200x.gbMenu_Cad_Funcionario.Visible = True
            Frm200x.chkMenuBotoes.Visible = True

            If F10CliN = 430 Then
                Frm200x.Menu_Conexoes_ESPECIAIS_MEGA_FALTAS.Visible = True
            End If

            If Flag(1) = 0 Then

                If xTabEmpresas.Rows.Count > 0 Then
                    ' The tunnel labels are handled only when Flag(1) is 0, companies exist, and
                    ' codigo is at least 13; Val gives 0 for non-numeric text, so such a codigo
                    ' skips the labels.
                    If Val(xRow_TABTABx!codigo) >= 13 Then

                        ' A null or "0" lannelornet hides both tunnel labels. Any other value is
                        ' shown as the text.
                        If xRow_EMP.IsNull("lannelornet") = True Then
                            Frm200.lblTunelTempo1.Visible = False
                            Frm200.lblTunelTempo2.Visible = False
                        Else
                            If RTrim(xRow_EMP!lannelornet) = "0" Then
                                Frm200.lblTunelTempo1.Visible = False
                                Frm200.lblTunelTempo2.Visible = False
                            Else
                                Frm200.lblTunelTempo1.Visible = True
                                Frm200.lblTunelTempo2.Visible = True
                                Frm200.lblTunelTempo2.Text = xRow_EMP!lannelornet
                            End If
                        End If

                    End If
                End If
            End If

            Verifica_eSocial_s1299_noMes()
            Frm200x.Frm200_Funcionarios_Cadastrados()

            Frm200x.Enabled = True
            Frm200x.Visible = True
            Frm200x.Focus()

            mFrmMsgL(0) = "AV=10006"
            Frases(2) = "Lannelor - Sistema de Folha de Pagamento"

            ' wd is appended as is, so the first line shows whatever text it holds when the menu
            ' loads.
            mFrmMsgL(1) = "S02Lannelor Liberado até " & wd
            mFrmMsgL(2) = "S02Quando quiser Contratar a Licença do Lannelor:"
            mFrmMsgL(3) = "S021- Entre em contato com nosso suporte para receber seu Código de Cliente"
            mFrmMsgL(4) = "S022- Pelo Menu 9-C do Lannelor faça a sua Contratação sob medida."

            mFrmMsgB(1) = "S02"

        End If

        ' Runs whatever the value of Frm200_Unload, so the main menu always ends enabled, visible
        ' and focused.
        Frm200x.Enabled = True
        Frm200x.Visible = True
        Frm200x.Focus()

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub

End Module
