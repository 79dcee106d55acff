' Copies stored company settings into the eSocial and INSS form fields. Preenche_FrmEmpEsocial
' reads registry rows through Leitura_TabREG, then cuts fixed-position codes out of the
' campotxt16, campotxt24 and comentario fields. It matches those codes against lookup lists in
' mEsocial to set labels and checkboxes on FrmEmpESocialx and FrmEmpESocial2x.
' Preenche_FrmEmp_INSS2 needs xRow_EMP to be set before it is called, and passes each rate through
' PONTUA. Both subs push their name onto LocalPro at ELLocal on entry and pop it on exit, and both
' use wwsNew(1) and wd as scratch results, so each value must be read before the next helper call
' replaces it.
Partial Module SR_Preenche

    Public Sub Preenche_FrmEmpEsocial()
        Dim I As Short
        ' Pushes this routine's name onto the LocalPro trace stack; the matching pop sits just
        ' before Exit Sub.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche: Preenche_FrmEmpEsocial"
        ' Results land in xTabREG and only its first row is used; the next read replaces this
        ' table.
        Call Leitura_TabREG("0", 24, 1, "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            If xRow_REG.IsNull("campotxt24") Then
            Else
                ' Val gives 0 for blank or non-numeric text, so the transmitter fields stay hidden
                ' unless campotxt24 starts with a positive number.
                If Val(xRow_REG("campotxt24")) > 0 Then
                    FrmEmpESocialx.lblIdeTransmissor.Visible = True
                    FrmEmpESocialx.txtIdeTransmissor.Visible = True
                    FrmEmpESocialx.txtIdeTransmissor.Text = Trim(xRow_REG("campotxt24"))
                End If
            End If
        End If
        ' Projeto eSocial
        FrmEmpESocialx.txtDataInfo.Text = FolhaUSU_DataI_Barras
        Call Leitura_TabREG("0", 101, 1, "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            ' BarraData returns its result in wd, which the next line reads at once.
            Call BarraData(xRow_REG("data1i"), "I")
            FrmEmpESocialx.txtDataInfo.Text = wd
            TabEsocial = 8
            ' Lookup lists load lazily: ELeSocial(t) holds the entry count for list t, and a count
            ' of 0 means it has not been filled yet.
            If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)
            For I = 1 To ELeSocial(TabEsocial)
                ' campotxt16 is fixed-position; for "14 20623 0 1", Mid(,1,2) gives "14" here,
                ' Mid(,4,5) gives "20623", Mid(,10,1) gives "0" and Mid(,12,1) gives "1". A label
                ' is only changed when an entry's prefix matches, otherwise it keeps its previous
                ' text.
                If Mid(xRow_REG("campotxt16"), 1, 2) = Mid(mEsocial(TabEsocial, I), 1, 2) Then
                    FrmEmpESocialx.lblEsocial_Tab08_ClassTrib2.Text = mEsocial(TabEsocial, I)
                    Exit For
                End If
            Next I
            TabEsocial = 90
            If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)
            For I = 1 To ELeSocial(TabEsocial)
                If Mid(xRow_REG("campotxt16"), 4, 5) = Mid(mEsocial(TabEsocial, I), 1, 5) Then
                    FrmEmpESocialx.lblEsocial_Tabela_Natureza_Juridica2.Text = mEsocial(TabEsocial, I)
                    Exit For
                End If
            Next I
            ' "0" at position 10 means not a cooperative, and the label is left as it was. Any
            ' other character is looked up in list 94.
            If Mid(xRow_REG("campotxt16"), 10, 1) = "0" Then
                FrmEmpESocialx.chkIndCooperativa.Checked = False
            Else
                FrmEmpESocialx.chkIndCooperativa.Checked = True
                TabEsocial = 94
                If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)
                For I = 1 To ELeSocial(TabEsocial)
                    If Mid(xRow_REG("campotxt16"), 10, 1) = Mid(mEsocial(TabEsocial, I), 1, 1) Then
                        FrmEmpESocialx.lblIndCooperativa.Text = mEsocial(TabEsocial, I)
                        Exit For
                    End If
                Next I
            End If
            If Mid(xRow_REG("campotxt16"), 12, 1) = "0" Then
                FrmEmpESocialx.chkIndConstrutora.Checked = False
                FrmEmpESocialx.lblIndConstrutora.Text = "0 = NÃO É UMA CONSTRUTORA"
            Else
                FrmEmpESocialx.chkIndConstrutora.Checked = True
                FrmEmpESocialx.lblIndConstrutora.Text = "1 = SIM É UMA CONSTRUTORA"
            End If
            TabEsocial = 98
            If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)
            ' chkDesonera is only ever set to True here, never cleared, so a previous True state
            ' survives a code other than "1".
            For I = 1 To ELeSocial(TabEsocial)
                If Mid(xRow_REG("campotxt16"), 14, 1) = Mid(mEsocial(TabEsocial, I), 1, 1) Then
                    If Mid(mEsocial(TabEsocial, I), 1, 1) = "1" Then
                        FrmEmpESocialx.chkDesonera.Checked = True
                    End If
                    FrmEmpESocialx.lblIndDesoneracao2.Text = mEsocial(TabEsocial, I)
                    Exit For
                End If
            Next I
            TabEsocial = 101
            If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)
            ' Placeholder text that stays when position 16 matches no entry in list 101.
            FrmEmpESocialx.lblAmbiente.Text = "Clique aqui para Informar o Ambiente de Processamento"
            For I = 1 To ELeSocial(TabEsocial)
                If Mid(xRow_REG("campotxt16"), 16, 1) = Mid(mEsocial(TabEsocial, I), 1, 1) Then
                    FrmEmpESocialx.lblAmbiente.Text = mEsocial(TabEsocial, I)
                    Exit For
                End If
            Next I
            FrmEmpESocialx.chkIndRegEletronico.Checked = False
            Call Preenche_Matriz_eSocial(89)
            FrmEmpESocialx.lblIndRegEletronico.Text = "????"
            ' Any character other than "0" at position 15, including a blank, counts as opted in.
            If Mid(xRow_REG("campotxt16"), 15, 1) = "0" Then
                FrmEmpESocialx.lblIndRegEletronico.Text = "0 - NÃO optou pelo Ponto Eletronico de Funcionários"
                FrmEmpESocialx.chkIndRegEletronico.Checked = False
            Else
                FrmEmpESocialx.lblIndRegEletronico.Text = "1 - SIM optou pelo Ponto Eletronico de Funcionários"
                FrmEmpESocialx.chkIndRegEletronico.Checked = True
            End If
            ' A campotxt24 that starts with "NÃO" means no RAT process; otherwise its whole text,
            ' trailing spaces removed, is shown as the process description.
            If Mid(xRow_REG("campotxt24"), 1, 3) = "NÃO" Then
                FrmEmpESocialx.chkProcessoRAT.Checked = False
                FrmEmpESocialx.lblProcessoRAT.Text = "NÃO tem Processo para Redução da RAT (Risco do INSS)"
            Else
                FrmEmpESocialx.chkProcessoRAT.Checked = True
                FrmEmpESocialx.lblProcessoRAT.Text = RTrim(xRow_REG("campotxt24"))
            End If
            If Mid(xRow_REG("comentario"), 1, 3) = "NÃO" Then
                FrmEmpESocialx.chkProcessoFAP.Checked = False
                FrmEmpESocialx.lblProcessoFAP.Text = "NÃO tem Processo para Suspensão da FAP (Fator Previdenciário)"
            Else
                FrmEmpESocialx.chkProcessoFAP.Checked = True
                ' Only the first 24 characters of comentario hold the FAP process text.
                FrmEmpESocialx.lblProcessoFAP.Text = RTrim(Mid(xRow_REG("comentario"), 1, 24))
            End If
            ' Columns 31–40 hold the exempting body; blank or the "Click" placeholder means the
            ' company is not exempt.
            If RTrim(Mid(xRow_REG("comentario"), 31, 10)) = "" Or RTrim(Mid(xRow_REG("comentario"), 31, 10)) = "Click" Then
                FrmEmpESocialx.chkEmpresaIsenta.Checked = False
                FrmEmpESocialx.lblIsento.Visible = False
            Else
                FrmEmpESocialx.chkEmpresaIsenta.Checked = True
                ' Exemption layout in comentario: portaria at 41–80, dates at 81–88, 91–98 and
                ' 101–108, DOU page at 111–114.
                FrmEmpESocial2x.lblIsenta_Quem2.Text = RTrim(Mid(xRow_REG("comentario"), 31, 10))
                wwsNew(1) = RTrim(Mid(xRow_REG("comentario"), 31, 10))
                FrmEmpESocial2x.txtIsenta_Portaria.Text = RTrim(Mid(xRow_REG("comentario"), 41, 40))
                ' wwsNew(1) builds the one-line summary, for example "X - Portaria: 12 - Data
                ' Incial: " followed by the issue date.
                wwsNew(1) = wwsNew(1) + " - Portaria: " + RTrim(Mid(xRow_REG("comentario"), 41, 40))
                ' Each BarraData call overwrites wd, so every date is copied out before the next
                ' date is converted.
                Call BarraData(RTrim(Mid(xRow_REG("comentario"), 81, 8)), "I")
                FrmEmpESocial2x.txtIsenta_DataEmissao.Text = wd
                wwsNew(1) = wwsNew(1) + " - Data Incial: " + wd
                Call BarraData(RTrim(Mid(xRow_REG("comentario"), 91, 8)), "I")
                FrmEmpESocial2x.txtIsenta_DataVencimento.Text = wd
                Call BarraData(RTrim(Mid(xRow_REG("comentario"), 101, 8)), "I")
                FrmEmpESocial2x.txtIsenta_DataPublicacao.Text = wd
                FrmEmpESocial2x.txtIsenta_PaginaDOU.Text = RTrim(Mid(xRow_REG("comentario"), 111, 4))
                FrmEmpESocialx.lblIsento.Visible = True
                FrmEmpESocialx.lblIsento.Text = wwsNew(1)
            End If
            ' Mid returns "" when comentario is shorter than 151 characters, so a short field
            ' reads as "NÃO".
            If Mid(xRow_REG("comentario"), 151, 1) = "" Or UCase(Mid(xRow_REG("comentario"), 151, 1)) = "N" Then
                FrmEmpESocialx.chkIndEntidadeEducativa.Checked = False
                FrmEmpESocialx.lblIndEntidadeEducativa.Text = "NÃO"
            Else
                FrmEmpESocialx.chkIndEntidadeEducativa.Checked = True
                FrmEmpESocialx.lblIndEntidadeEducativa.Text = "SIM"
            End If
            If Mid(xRow_REG("comentario"), 153, 1) = "" Or UCase(Mid(xRow_REG("comentario"), 153, 1)) = "N" Then
                FrmEmpESocialx.chkIndTrabTemporario.Checked = False
                FrmEmpESocialx.lblIndTrabTemporario.Text = "NÃO"
            Else
                FrmEmpESocialx.chkIndTrabTemporario.Checked = True
                FrmEmpESocialx.lblIndTrabTemporario.Text = "SIM"
            End If
            ' Only "2" at position 13 means apprentice hiring is required; any other value shows
            ' the exempt text.
            If Mid(xRow_REG("campotxt16"), 13, 1) = "2" Then
                FrmEmpESocialx.chkIndAprendiz.Checked = True
                FrmEmpESocialx.lblIndAprendiz.Text = "2 - Obrigado"
                ' With nTabREG = 2 the read result is taken from xTabREG2, so the main row in
                ' xRow_REG is not disturbed. It is set back to 0 right after the read.
                nTabREG = 2
                Call Leitura_TabREG("0", "1", "234", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG2.Rows.Count > 0 Then
                    xRow_REG2 = xTabREG2.Rows(0)
                    FrmEmpESocialx.txtCNPJaprendiz.Text = xRow_REG2("campotxt16")
                Else
                    FrmEmpESocialx.txtCNPJaprendiz.Text = ""
                End If
                nTabREG = 0
            Else
                FrmEmpESocialx.chkIndAprendiz.Checked = False
                FrmEmpESocialx.lblIndAprendiz.Text = "0 - Dispensado de Acordo com a Lei"
                FrmEmpESocialx.txtCNPJaprendiz.Text = ""
            End If
            FrmEmpESocialx.Enabled = True
            ' Raw record fields are kept in high wwsNew slots, apart from the scratch slot
            ' wwsNew(1).
            wwsNew(190) = xRow_REG("data1i")
            wwsNew(191) = xRow_REG("campotxt16")
            wwsNew(192) = xRow_REG("campotxt24")
            wwsNew(193) = xRow_REG("comentario")
        End If
        ' Pops the trace entry; the clamp keeps ELLocal from going below 0 when pushes and pops do
        ' not match.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
        Exit Sub
    End Sub

    Public Sub Preenche_FrmEmp_INSS2()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche: Preenche_FrmEmp_INSS2"
        ' Every field comes from xRow_EMP, which must already hold the company row.
        FrmEmpINSS2x.txtCodigoFPAS.Text = xRow_EMP("gps_fpas")            ' Codigo do FPAS
        ' PONTUA returns its formatted text in wwsNew(1), so each result is copied to its textbox
        ' before the next call.
        Call PONTUA(xRow_EMP("gps_fpasper"), 2)
        FrmEmpINSS2x.txtPerFPAS.Text = wwsNew(1)                          ' Adicional SAT de Atividade Preponderante
        Call PONTUA(xRow_EMP("gps_saleduc"), 2)
        FrmEmpINSS2x.txtPerSALEDU.Text = wwsNew(1)                        ' 2,5% para o Salário Educação
        Call PONTUA(xRow_EMP("gps_incra"), 2)
        FrmEmpINSS2x.txtPerINCRA.Text = wwsNew(1)                         ' 0,2% para o INCRA
        Call PONTUA(xRow_EMP("gps_senai"), 2)
        FrmEmpINSS2x.txtPerSENAI.Text = wwsNew(1)                         ' 1% para o SENAI
        Call PONTUA(xRow_EMP("gps_sesi"), 2)
        FrmEmpINSS2x.txtPerSESI.Text = wwsNew(1)                          ' 1,5% para o SESI
        Call PONTUA(xRow_EMP("gps_senac"), 2)
        FrmEmpINSS2x.txtPerSENAC.Text = wwsNew(1)                         ' 1% para o SENAC
        Call PONTUA(xRow_EMP("gps_sesc"), 2)
        FrmEmpINSS2x.txtPerSESC.Text = wwsNew(1)                          ' 1,5% para o SESC
        Call PONTUA(xRow_EMP("gps_sebrae"), 2)
        FrmEmpINSS2x.txtPerSEBRAE.Text = wwsNew(1)                        ' 0,8% para o SEBRAE
        Call PONTUA(xRow_EMP("gps_dpc"), 2)
        FrmEmpINSS2x.txtPerDPC.Text = wwsNew(1)
        Call PONTUA(xRow_EMP("gps_faer"), 2)
        FrmEmpINSS2x.txtPerFAER.Text = wwsNew(1)
        Call PONTUA(xRow_EMP("gps_senar"), 2)
        FrmEmpINSS2x.txtPerSENAR.Text = wwsNew(1)
        Call PONTUA(xRow_EMP("gps_sest"), 2)
        FrmEmpINSS2x.txtPerSEST.Text = wwsNew(1)
        Call PONTUA(xRow_EMP("gps_senat"), 2)
        FrmEmpINSS2x.txtPerSENAT.Text = wwsNew(1)
        Call PONTUA(xRow_EMP("gps_sesco"), 2)
        FrmEmpINSS2x.txtPerSESCO.Text = wwsNew(1)

        FrmEmpINSS2x.txtCodPag.Text = xRow_EMP("gps_cod_pg")
        Call PONTUA(xRow_EMP("risco"), 2)
        FrmEmpINSS2x.txtRisco.Text = wwsNew(1)                            ' Indice do Risco (Exemplo: 2  0 | 3  0 | 2  5)
        Call PONTUA(xRow_EMP("gps_filantropia"), 2)
        FrmEmpINSS2x.txtPerFilantropia.Text = wwsNew(1)                   ' Adicional de isençao Filantropica
        ' The FAP factor is the only value formatted with 4 as PONTUA's second argument; all the
        ' others use 2.
        Call PONTUA(xRow_EMP("fap_codigo"), 4)
        FrmEmpINSS2x.txtFAP.Text = wwsNew(1)                              ' Fator Acidental de Prevenção do INSS
        ' Pops the trace entry pushed on entry, never below 0.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
