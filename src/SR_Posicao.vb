''' <summary>
''' Switches the controls of many data-entry forms between states from one numeric code, Sentido: 0
''' hides a form's editing controls, 1 shows them, 10 disables them and 11 enables them. Each
''' routine works on one form through its global instance name and sets Visible or Enabled on a
''' fixed set of controls, sometimes gated by shared mode values such as Opcao, TabTab, mPara1 or
''' mParaTAB. Visibility and Enabled are handled in separate branches, so a caller that wants a form
''' both shown and editable needs a 1 call and an 11 call. Each routine that takes Sentido adds a
''' label to the shared LocalPro array at index ELLocal on entry and removes it on exit, keeping the
''' counter at zero or above. A few routines also do work on every call whatever the code is: one
''' reads a register row, one applies mode-driven field rules, one repaints and one always shows a
''' return button.
''' </summary>
Module SR_Posicao

    ''' <summary>
    ''' Dependant form: the grade list, the dependant list, their labels, GB1 and the save button
    ''' toggle together. gbForm is only ever shown and enabled here, never hidden or disabled, so
    ''' once a 1 call has shown it, it stays visible through later 0 calls.
    ''' </summary>
    Sub Posicao_FrmDEP(Sentido As Integer)

        ' Adds this routine's label to the shared LocalPro array at the next ELLocal slot. The
        ' matching decrement at the end removes it, so calls nested inside one another leave their
        ' labels stacked in call order.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmSind"

        ' Visibility branch: only 0 and 1 act here. Codes 10 and 11 fall through it, so an enable
        ' or disable call never changes what is shown.
        If Sentido = 0 Then
            FrmDEPx.lblListGrau.Visible = False
            FrmDEPx.ListGrau.Visible = False
            FrmDEPx.ListDep.Visible = False
            FrmDEPx.lblListDep.Visible = False
            FrmDEPx.GB1.Visible = False
            FrmDEPx.cmdGravar.Visible = False

        Else
            If Sentido = 1 Then
                FrmDEPx.gbForm.Visible = True
                FrmDEPx.lblListGrau.Visible = True
                FrmDEPx.ListGrau.Visible = True
                FrmDEPx.ListDep.Visible = True
                FrmDEPx.lblListDep.Visible = True
                FrmDEPx.GB1.Visible = True
                FrmDEPx.cmdGravar.Visible = True
            End If
        End If

        ' Enable branch, tested after the visibility branch and independent of it. Codes 0 and 1
        ' fall through, so hiding a control does not also disable it and showing does not enable
        ' it.
        If Sentido = 10 Then
            FrmDEPx.lblListGrau.Enabled = False
            FrmDEPx.ListGrau.Enabled = False
            FrmDEPx.ListDep.Enabled = False
            FrmDEPx.lblListDep.Enabled = False
            FrmDEPx.GB1.Enabled = False
            FrmDEPx.cmdGravar.Enabled = False

        Else
            If Sentido = 11 Then
                FrmDEPx.gbForm.Enabled = True
                FrmDEPx.lblListGrau.Enabled = True
                FrmDEPx.ListGrau.Enabled = True
                FrmDEPx.ListDep.Enabled = True
                FrmDEPx.lblListDep.Enabled = True
                FrmDEPx.GB1.Enabled = True
                FrmDEPx.cmdGravar.Enabled = True
            End If
        End If

        ' Removes this routine's entry. The clamp stops the index from going below zero when
        ' removals outnumber additions, so the next entry lands in slot 1. If a control access
        ' throws before this point, this step does not run and the counter stays one higher.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Sub Posicao_FrmFunDOC(Sentido As Integer)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmFunDOC"

        If Sentido = 0 Then
        Else
            If Sentido = 1 Then
            End If
        End If

        If Sentido = 10 Then
        Else
            If Sentido = 11 Then
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Sentido is declared as text here but is compared with numbers, so VB converts it to a number
    ''' before each test. "1" takes the show branch and "11" the enable branch. Text that cannot be
    ''' converted raises a cast error at the first comparison.
    ''' </summary>
    Sub Posicao_FrmEndereco(Sentido As String)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmSind"

        ' Code 0 hides the three group boxes only. The save button and the return-with-check
        ' button keep whatever visibility they had.
        If Sentido = 0 Then
            FrmEnderecox.gb1.Visible = False
            FrmEnderecox.gb2.Visible = False
            FrmEnderecox.gb3.Visible = False
        Else
            If Sentido = 1 Then
                FrmEnderecox.gb1.Visible = True
                FrmEnderecox.gb2.Visible = True
                FrmEnderecox.gb3.Visible = True
                ' Salvar (the employee's address) only on 1-2-4-E's own screen; every other
                ' screen sends its address back with OK.
                FrmEnderecox.cmdGravar.Visible = (Opcao = "CAD_FUN_ALT_ENDERECO")
                ' The two expressions are complements, so after a 1 call exactly one of the two
                ' buttons is visible. The result depends on the shared Opcao value at the moment
                ' of the call, not on Sentido.
                FrmEnderecox.cmdVoltarcomTeste.Visible = (Opcao <> "CAD_FUN_ALT_ENDERECO")
            End If
        End If

        ' Only gb1 to gb3 are enabled or disabled. Both buttons keep their own Enabled state under
        ' 10 and 11.
        If Sentido = 10 Then
            FrmEnderecox.gb1.Enabled = False
            FrmEnderecox.gb2.Enabled = False
            FrmEnderecox.gb3.Enabled = False
        Else
            If Sentido = 11 Then
                FrmEnderecox.gb1.Enabled = True
                FrmEnderecox.gb2.Enabled = True
                FrmEnderecox.gb3.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Sentido is text converted to a number, as in the address routine. Here the four codes are
    ''' tested with separate Ifs rather than nested Else, which gives the same result because the
    ''' codes are distinct. After those tests, the Opcao block runs on every call, even for 10 and
    ''' 11.
    ''' </summary>
    Sub Posicao_FrmFilial(Sentido As String)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Folha = Posicao_FrmFilial"

        If Sentido = 0 Then
            FrmFilialx.gb1.Visible = False
            FrmFilialx.cmdGravar.Visible = False
        End If
        If Sentido = 1 Then
            FrmFilialx.gb1.Visible = True
            FrmFilialx.cmdGravar.Visible = True
        End If

        If Sentido = 10 Then
            FrmFilialx.gb1.Enabled = False
            FrmFilialx.cmdGravar.Enabled = False
        End If
        If Sentido = 11 Then
            FrmFilialx.gb1.Enabled = True
            FrmFilialx.cmdGravar.Enabled = True
        End If
        'textos
        FrmFilialx.lblFAP_Aviso.Visible = False
        ' The mode text decides which fields can be typed into. INC makes the FAP value and year
        ' visible but leaves their Enabled state alone. FAP locks CNPJ, name and both address
        ' labels and opens the FAP fields. ALT does the reverse. Any other Opcao leaves all these
        ' fields as they were.
        If Opcao = "CAD_FILIAL_INC" Then
            FrmFilialx.lblFAP.Visible = True
            FrmFilialx.txtFAP.Visible = True
            FrmFilialx.lblFAP_ANO.Visible = True
            FrmFilialx.txtFAP_Ano.Visible = True
        ElseIf Opcao = "CAD_FILIAL_FAP" Then
            FrmFilialx.txtCNPJ.Enabled = False
            FrmFilialx.txtNome.Enabled = False
            FrmFilialx.lblEndereco1.Enabled = False
            FrmFilialx.lblEndereco2.Enabled = False
            FrmFilialx.txtFAP.Enabled = True
            FrmFilialx.txtFAP_Ano.Enabled = True
        ElseIf Opcao = "CAD_FILIAL_ALT" Then
            FrmFilialx.txtCNPJ.Enabled = True
            FrmFilialx.txtNome.Enabled = True
            FrmFilialx.lblEndereco1.Enabled = True
            FrmFilialx.lblEndereco2.Enabled = True
            FrmFilialx.txtFAP.Enabled = False
            FrmFilialx.txtFAP_Ano.Enabled = False
        End If

        ' The warning label is first hidden for every mode, then shown again only for ALT, the
        ' mode where the FAP fields are locked.
        If Opcao = "CAD_FILIAL_ALT" Then FrmFilialx.lblFAP_Aviso.Visible = True

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Rescission form: codes 0 and 1 change the visibility of the same thirteen controls as one
    ''' set: date, vacation, highest-pay, earnings, deductions and bases groups, six buttons and the
    ''' saved label.
    ''' </summary>
    Sub Posicao_FrmResc(Sentido As Integer)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmResc"

        ' Hiding and showing treat every control alike, including cmdSele. Only the enable branch
        ' makes an exception for it.
        If Sentido = 0 Then
            FrmRescisaox.GB_DATAS.Visible = False
            FrmRescisaox.GB_Ferias.Visible = False
            FrmRescisaox.GB_MaiorRemuneracao.Visible = False
            FrmRescisaox.gb_Proventos.Visible = False
            FrmRescisaox.gb_Descontos.Visible = False
            FrmRescisaox.gb_Bases.Visible = False
            FrmRescisaox.cmdCalcular.Visible = False
            FrmRescisaox.cmdGravar.Visible = False
            FrmRescisaox.cmdMemo.Visible = False
            FrmRescisaox.cmdImprimir.Visible = False
            FrmRescisaox.cmdSele.Visible = False
            FrmRescisaox.cmdVerba.Visible = False
            FrmRescisaox.lblGravada.Visible = False
        Else
            If Sentido = 1 Then
                FrmRescisaox.GB_DATAS.Visible = True
                FrmRescisaox.GB_Ferias.Visible = True
                FrmRescisaox.GB_MaiorRemuneracao.Visible = True
                FrmRescisaox.gb_Proventos.Visible = True
                FrmRescisaox.gb_Descontos.Visible = True
                FrmRescisaox.gb_Bases.Visible = True
                FrmRescisaox.cmdCalcular.Visible = True
                FrmRescisaox.cmdGravar.Visible = True
                FrmRescisaox.cmdMemo.Visible = True
                FrmRescisaox.cmdImprimir.Visible = True
                FrmRescisaox.cmdSele.Visible = True
                FrmRescisaox.cmdVerba.Visible = True
                FrmRescisaox.lblGravada.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmRescisaox.GB_DATAS.Enabled = False
            FrmRescisaox.GB_Ferias.Enabled = False
            FrmRescisaox.GB_MaiorRemuneracao.Enabled = False
            FrmRescisaox.gb_Proventos.Enabled = False
            FrmRescisaox.gb_Descontos.Enabled = False
            FrmRescisaox.gb_Bases.Enabled = False
            FrmRescisaox.cmdCalcular.Enabled = False
            FrmRescisaox.cmdGravar.Enabled = False
            FrmRescisaox.cmdMemo.Enabled = False
            FrmRescisaox.cmdImprimir.Enabled = False
            FrmRescisaox.lblGravada.Enabled = False
            ' cmdSele is the one control that 10 leaves enabled, so that button alone stays usable
            ' while the rest of the form is locked. Code 11 then enables everything, cmdSele
            ' included.
            FrmRescisaox.cmdSele.Enabled = True
            FrmRescisaox.cmdVerba.Enabled = False
        Else
            If Sentido = 11 Then
                FrmRescisaox.GB_DATAS.Enabled = True
                FrmRescisaox.GB_Ferias.Enabled = True
                FrmRescisaox.GB_MaiorRemuneracao.Enabled = True
                FrmRescisaox.gb_Proventos.Enabled = True
                FrmRescisaox.gb_Descontos.Enabled = True
                FrmRescisaox.gb_Bases.Enabled = True
                FrmRescisaox.cmdCalcular.Enabled = True
                FrmRescisaox.cmdGravar.Enabled = True
                FrmRescisaox.cmdMemo.Enabled = True
                FrmRescisaox.cmdImprimir.Enabled = True
                FrmRescisaox.cmdSele.Enabled = True
                FrmRescisaox.cmdVerba.Enabled = True
                FrmRescisaox.lblGravada.Enabled = True
            End If
        End If

        ' Refresh invalidates the form and repaints it at once, so the new states appear even if
        ' the caller keeps the UI thread busy straight after. It runs for every Sentido.
        FrmRescisaox.Refresh()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Union form: fourteen controls toggle together. cmdMostrar is shown by 1 and enabled by 11,
    ''' but neither 0 nor 10 touches it. Once shown it stays visible and enabled while the rest of
    ''' the form is hidden or locked.
    ''' </summary>
    Sub Posicao_FrmSind(Sentido As Integer)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmSind"

        If Sentido = 0 Then
            FrmSindX.gbForm.Visible = False
            FrmSindX.ChkEmpresa.Visible = False
            FrmSindX.ListSIND.Visible = False
            FrmSindX.gb1.Visible = False
            FrmSindX.gb2.Visible = False
            FrmSindX.gb3.Visible = False
            FrmSindX.lblSind0.Visible = False
            FrmSindX.lblSind1.Visible = False
            FrmSindX.lblSind2.Visible = False
            FrmSindX.txtSind0.Visible = False
            FrmSindX.TxtSind1.Visible = False
            FrmSindX.txtSind2.Visible = False
            FrmSindX.cmdGravar.Visible = False
            FrmSindX.cmdEndereco.Visible = False
        Else
            If Sentido = 1 Then
                FrmSindX.gbForm.Visible = True
                FrmSindX.ChkEmpresa.Visible = True
                FrmSindX.ListSIND.Visible = True
                FrmSindX.gb1.Visible = True
                FrmSindX.gb2.Visible = True
                FrmSindX.gb3.Visible = True
                FrmSindX.lblSind0.Visible = True
                FrmSindX.lblSind1.Visible = True
                FrmSindX.lblSind2.Visible = True
                FrmSindX.txtSind0.Visible = True
                FrmSindX.TxtSind1.Visible = True
                FrmSindX.txtSind2.Visible = True
                FrmSindX.cmdMostrar.Visible = True
                FrmSindX.cmdGravar.Visible = True
                FrmSindX.cmdEndereco.Visible = True
            End If
        End If

        ' The disable set matches the hide set. cmdMostrar is missing from both, so 10 leaves it
        ' enabled.
        If Sentido = 10 Then
            FrmSindX.gbForm.Enabled = False
            FrmSindX.ChkEmpresa.Enabled = False
            FrmSindX.ListSIND.Enabled = False
            FrmSindX.gb1.Enabled = False
            FrmSindX.gb2.Enabled = False
            FrmSindX.gb3.Enabled = False
            FrmSindX.lblSind0.Enabled = False
            FrmSindX.lblSind1.Enabled = False
            FrmSindX.lblSind2.Enabled = False
            FrmSindX.txtSind0.Enabled = False
            FrmSindX.TxtSind1.Enabled = False
            FrmSindX.txtSind2.Enabled = False
            FrmSindX.cmdGravar.Enabled = False
            FrmSindX.cmdEndereco.Enabled = False
        Else
            If Sentido = 11 Then
                FrmSindX.gbForm.Enabled = True
                FrmSindX.ChkEmpresa.Enabled = True
                FrmSindX.ListSIND.Enabled = True
                FrmSindX.gb1.Enabled = True
                FrmSindX.gb2.Enabled = True
                FrmSindX.gb3.Enabled = True
                FrmSindX.lblSind0.Enabled = True
                FrmSindX.lblSind1.Enabled = True
                FrmSindX.lblSind2.Enabled = True
                FrmSindX.txtSind0.Enabled = True
                FrmSindX.TxtSind1.Enabled = True
                FrmSindX.txtSind2.Enabled = True
                FrmSindX.cmdMostrar.Enabled = True
                FrmSindX.cmdGravar.Enabled = True
                FrmSindX.cmdEndereco.Enabled = True
            End If

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    'Tabelas Tabelas: Rotinas
    Sub Posicao_FrmTabTab(Sentido As Integer)

        ' Generic table form. Which table is open comes from the shared TabTab value, so TabTab
        ' must be set before a 1 call for the extra button and texts to match.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmTabTab"

        If Sentido = 0 Then
            FrmTABTABx.cmdExtra.Visible = False
            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.gb1.Visible = False
            FrmTABTABx.gb2.Visible = False
            FrmTABTABx.LBLTabela.Visible = False
            FrmTABTABx.ListTAB.Visible = False
            FrmTABTABx.cmdMostrar.Visible = False
            FrmTABTABx.cmdGravar.Visible = False
        Else
            If Sentido = 1 Then
                ' Tables 1, 9 and 21 show the extra button and its label. The texts are set here
                ' only for 9 and 21. For table 1 they keep whatever text they last had, which may
                ' be a text left over from table 9 or 21 opened earlier.
                If TabTab = 1 Or TabTab = 9 Or TabTab = 21 Then  'Cidade / 09 Local Trab
                    FrmTABTABx.cmdExtra.Visible = True
                    FrmTABTABx.lblExtra.Visible = True
                    If TabTab = 9 Then FrmTABTABx.cmdExtra.Text = "&Vincular Local de Trabalho a uma Cidade"
                    ' gb2 is shown only for table 9, and nothing in the 1 branch hides it. After
                    ' table 9 it stays visible for another table until a 0 call hides it. Codes 10
                    ' and 11 never touch gb2.
                    If TabTab = 9 Then FrmTABTABx.gb2.Visible = True
                    If TabTab = 21 Then FrmTABTABx.cmdExtra.Text = "&Vincular Vale a uma Cidade"
                    If TabTab = 9 Then FrmTABTABx.lblExtra.Text = "Local Trab NÃO vinculado a nenhuma cidade"
                    If TabTab = 21 Then FrmTABTABx.lblExtra.Text = "Vale Transp NÃO vinculado a nenhuma cidade"
                Else

                    FrmTABTABx.cmdExtra.Visible = False
                    FrmTABTABx.lblExtra.Visible = False

                End If
                FrmTABTABx.gb1.Visible = True
                ' Val reads the leading number of the first table parameter and returns 0 for
                ' empty or non-numeric text. So "" or "0" hides the first field, while "5" or
                ' "3abc" (Val gives 3) shows it. Code 0 does not hide this field; only the 1
                ' branch sets it.
                If Val(mParaTAB(1)) = 0 Then
                    FrmTABTABx.LBLTAB1.Visible = False
                    FrmTABTABx.txtTAB1.Visible = False
                Else
                    FrmTABTABx.LBLTAB1.Visible = True
                    FrmTABTABx.txtTAB1.Visible = True

                End If

                FrmTABTABx.LBLTabela.Visible = True
                FrmTABTABx.ListTAB.Visible = True
                FrmTABTABx.cmdMostrar.Visible = True
                FrmTABTABx.cmdGravar.Visible = True
            End If
        End If

        ' The disable and enable sets include cmdExtra and lblExtra even for tables where those
        ' are hidden. They leave gb2 and the first field's label and box alone.
        If Sentido = 10 Then
            FrmTABTABx.cmdExtra.Enabled = False
            FrmTABTABx.lblExtra.Enabled = False
            FrmTABTABx.gb1.Enabled = False
            FrmTABTABx.LBLTabela.Enabled = False
            FrmTABTABx.ListTAB.Enabled = False
            FrmTABTABx.cmdMostrar.Enabled = False
            FrmTABTABx.cmdGravar.Enabled = False
        Else
            If Sentido = 11 Then
                FrmTABTABx.cmdExtra.Enabled = True
                FrmTABTABx.lblExtra.Enabled = True
                FrmTABTABx.gb1.Enabled = True
                FrmTABTABx.LBLTabela.Enabled = True
                FrmTABTABx.ListTAB.Enabled = True
                FrmTABTABx.cmdMostrar.Enabled = True
                FrmTABTABx.cmdGravar.Enabled = True
            End If
        End If


        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    'Tomador: Rotinas
    Sub Posicao_FrmToma(Sentido As Integer)

        ' Service-taker form: the list, its label, gb1 and the save button change together for
        ' every code, with no exceptions.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmCC"

        If Sentido = 0 Then
            FrmTomax.gb1.Visible = False
            FrmTomax.cmdGravar.Visible = False
            FrmTomax.LBLTOMADOR.Visible = False
            FrmTomax.ListToma.Visible = False
        Else
            If Sentido = 1 Then
                FrmTomax.gb1.Visible = True
                FrmTomax.cmdGravar.Visible = True
                FrmTomax.LBLTOMADOR.Visible = True
                FrmTomax.ListToma.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmTomax.gb1.Enabled = False
            FrmTomax.cmdGravar.Enabled = False
            FrmTomax.LBLTOMADOR.Enabled = False
            FrmTomax.ListToma.Enabled = False
        Else
            If Sentido = 11 Then
                FrmTomax.gb1.Enabled = True
                FrmTomax.cmdGravar.Enabled = True
                FrmTomax.LBLTOMADOR.Enabled = True
                FrmTomax.ListToma.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    'CC Centro de Custo
    Sub Posicao_FrmCC(Sentido As Integer)

        ' Cost-centre form. Which optional panels appear depends on a register row read on each
        ' call and on the fourth general parameter.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmCC"

        ' Status 1 marks the automatic-link case taken from the register. 0 covers both an empty
        ' result and a flag character other than "1".
        Dim Status As Int16 = 0
        ' The call is expected to fill the shared xTabREG table, and it runs for every Sentido, 10
        ' and 11 included, so each call costs a read. Rows are ordered by data1i and then acesso,
        ' both descending, so Rows(0) is the row with the highest data1i.
        Leitura_TabREG(0, 101, 1, "", "", "", "", "", "", "", "", "", "data1i DESC, acesso DESC")
        If xTabREG.Rows.Count = 0 Then
            Status = 0
        Else
            xRow_REG = xTabREG.Rows(0)
            ' Mid is one-based, so this tests the twelfth character of campotxt16. For
            ' "ABCDEFGHIJK1" that character is "1" and Status becomes 1. A value shorter than
            ' twelve characters gives an empty string and Status stays 0.
            If Mid(xRow_REG.Item("campotxt16"), 12, 1) = "1" Then
                Status = 1 'Vínculo autômatico
            End If
        End If

        ' Code 0 hides the three groups but leaves gbForm as it is. Only the 1 branch changes
        ' gbForm's visibility.
        If Sentido = 0 Then
            FrmCCx.gb1.Visible = False
            FrmCCx.gb2.Visible = False
            FrmCCx.GB3.Visible = False

        Else
            If Sentido = 1 Then
                FrmCCx.gbForm.Visible = True
                FrmCCx.gb1.Visible = True
                ' mPara1(4) is trimmed on the right and upper-cased, so "s" and "S  " both count.
                ' gb2 and GB3 are only ever set to True here. When a condition fails, the panel
                ' keeps its earlier state rather than being hidden; only a 0 call hides it.
                If UCase(RTrim(mPara1(4))) = "S" Then FrmCCx.gb2.Visible = True
                If Status = 1 Then FrmCCx.GB3.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmCCx.gbForm.Enabled = False
            FrmCCx.gb1.Enabled = False
            FrmCCx.gb2.Enabled = False
            FrmCCx.GB3.Enabled = False

        Else
            If Sentido = 11 Then
                FrmCCx.gbForm.Enabled = True
                FrmCCx.gb1.Enabled = True
                ' Code 10 disables all four groups without condition, but 11 re-enables gb2 and
                ' GB3 only when their conditions hold. A panel that failed its test therefore
                ' stays disabled after a 10 and then an 11.
                If UCase(RTrim(mPara1(4))) = "S" Then FrmCCx.gb2.Enabled = True
                If Status = 1 Then FrmCCx.GB3.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


    'CI cadastro de funcionários: Rotinas
    Sub Posicao_FrmCI(Sentido As Integer)

        ' Employee form: most fields, groups and buttons toggle together. gp4 has its own
        ' parameter rule, and the birth-date pair is disabled by both 10 and 11.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmCI"

        If Sentido = 0 Then
            FrmCIx.lblNome.Visible = False
            FrmCIx.txtNome.Visible = False
            FrmCIx.lblDataCad.Visible = False
            FrmCIx.txtDataCad.Visible = False
            FrmCIx.lblDataNasc.Visible = False
            FrmCIx.txtDataNasc.Visible = False
            FrmCIx.gp1.Visible = False
            FrmCIx.gp2.Visible = False
            FrmCIx.gp3.Visible = False
            FrmCIx.gbForm.Visible = False
            FrmCIx.cmdGravar.Visible = False
            FrmCIx.ChkEmpresa.Visible = False
            FrmCIx.gbSexo.Visible = False
            FrmCIx.lblGrauI.Visible = False
            FrmCIx.ListGrauI.Visible = False
            FrmCIx.cmdEndereco.Visible = False
            ' gp4 follows mPara1(1) or mPara1(2) being exactly "S", with no trim or case change,
            ' and the same test runs in the 0 branch. So a 0 call can leave gp4 visible while
            ' everything else on the form is hidden.
            If mPara1(1) = "S" Or mPara1(2) = "S" Then
                FrmCIx.gp4.Visible = True
            Else
                FrmCIx.gp4.Visible = False
            End If
        Else
            If Sentido = 1 Then
                FrmCIx.lblNome.Visible = True
                FrmCIx.txtNome.Visible = True
                FrmCIx.lblDataCad.Visible = True
                FrmCIx.txtDataCad.Visible = True
                FrmCIx.lblDataNasc.Visible = True
                FrmCIx.txtDataNasc.Visible = True
                FrmCIx.gp1.Visible = True
                FrmCIx.gp2.Visible = True
                FrmCIx.gp3.Visible = True
                FrmCIx.gbForm.Visible = True
                FrmCIx.cmdGravar.Visible = True
                FrmCIx.ChkEmpresa.Visible = True
                FrmCIx.gbSexo.Visible = True
                FrmCIx.lblGrauI.Visible = True
                FrmCIx.ListGrauI.Visible = True
                FrmCIx.cmdEndereco.Visible = True
                If mPara1(1) = "S" Or mPara1(2) = "S" Then
                    FrmCIx.gp4.Visible = True
                Else
                    FrmCIx.gp4.Visible = False
                End If
            End If
        End If

        ' cmdGravar and gbForm are not in the enable sets, so codes 10 and 11 never change their
        ' Enabled state.
        If Sentido = 10 Then
            FrmCIx.lblNome.Enabled = False
            FrmCIx.txtNome.Enabled = False
            FrmCIx.lblDataCad.Enabled = False
            FrmCIx.txtDataCad.Enabled = False
            FrmCIx.lblDataNasc.Enabled = False
            FrmCIx.txtDataNasc.Enabled = False
            FrmCIx.gp1.Enabled = False
            FrmCIx.gp2.Enabled = False
            FrmCIx.gp3.Enabled = False
            FrmCIx.ChkEmpresa.Enabled = False
            FrmCIx.gp4.Enabled = False
            FrmCIx.gbSexo.Enabled = False
            FrmCIx.lblGrauI.Enabled = False
            FrmCIx.ListGrauI.Enabled = False
            FrmCIx.cmdEndereco.Enabled = False
        Else
            If Sentido = 11 Then
                FrmCIx.lblNome.Enabled = True
                FrmCIx.txtNome.Enabled = True
                FrmCIx.lblDataCad.Enabled = True
                FrmCIx.txtDataCad.Enabled = True
                ' The birth-date label and box are set to disabled under 11 as well as 10, so
                ' neither code makes them editable.
                FrmCIx.lblDataNasc.Enabled = False
                FrmCIx.txtDataNasc.Enabled = False
                FrmCIx.gp1.Enabled = True
                FrmCIx.gp2.Enabled = True
                FrmCIx.gp3.Enabled = True
                FrmCIx.ChkEmpresa.Enabled = True
                ' gp4 is enabled without condition here, even when its visibility rule has hidden
                ' it.
                FrmCIx.gp4.Enabled = True
                FrmCIx.gbSexo.Enabled = True
                FrmCIx.lblGrauI.Enabled = True
                FrmCIx.ListGrauI.Enabled = True
                FrmCIx.cmdEndereco.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    'Funcionários x Exercício de Mandatos
    Sub Posicao_FrmCIm(Sentido As Integer)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmCIm"

        ' Mandate form: the seven controls, including the other-entries list, change together
        ' under every code.
        If Sentido = 0 Then
            FrmCImx.lblCI.Visible = False
            FrmCImx.gb1.Visible = False
            FrmCImx.cmdGravar.Visible = False
            FrmCImx.cmdOutro_CI.Visible = False
            FrmCImx.gbForm.Visible = False
            FrmCImx.lblOutrosLancamentos.Visible = False
            FrmCImx.ListOutrosLancamentos.Visible = False
        Else
            If Sentido = 1 Then
                FrmCImx.lblCI.Visible = True
                FrmCImx.gb1.Visible = True
                FrmCImx.cmdGravar.Visible = True
                FrmCImx.cmdOutro_CI.Visible = True
                FrmCImx.gbForm.Visible = True
                FrmCImx.lblOutrosLancamentos.Visible = True
                FrmCImx.ListOutrosLancamentos.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmCImx.lblCI.Enabled = False
            FrmCImx.gb1.Enabled = False
            FrmCImx.cmdGravar.Enabled = False
            FrmCImx.cmdOutro_CI.Enabled = False
            FrmCImx.gbForm.Enabled = False
            FrmCImx.lblOutrosLancamentos.Enabled = False
            FrmCImx.ListOutrosLancamentos.Enabled = False
        Else
            If Sentido = 11 Then
                FrmCImx.lblCI.Enabled = True
                FrmCImx.gb1.Enabled = True
                FrmCImx.cmdGravar.Enabled = True
                FrmCImx.cmdOutro_CI.Enabled = True
                FrmCImx.gbForm.Enabled = True
                FrmCImx.lblOutrosLancamentos.Enabled = True
                FrmCImx.ListOutrosLancamentos.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    'Funcionários x Cargos Ocupados
    Sub Posicao_FrmCiO(Sentido As Integer)

        ' Positions-held form: under 0 and 1, gb1 is set twice, with the same value each time.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmCIm"

        If Sentido = 0 Then
            FrmCiOx.lblCI.Visible = False
            FrmCiOx.gb1.Visible = False
            FrmCiOx.cmdGravar.Visible = False
            FrmCiOx.cmdOutro_CI.Visible = False
            FrmCiOx.gbForm.Visible = False
            FrmCiOx.gb1.Visible = False
        Else

            If Sentido = 1 Then
                FrmCiOx.lblCI.Visible = True
                FrmCiOx.gb1.Visible = True
                FrmCiOx.cmdGravar.Visible = True
                FrmCiOx.cmdOutro_CI.Visible = True
                FrmCiOx.gbForm.Visible = True
                FrmCiOx.gb1.Visible = True
            End If
        End If

        ' Codes 10 and 11 leave gbForm out, so only 0 and 1 affect it, and only its visibility.
        If Sentido = 10 Then
            FrmCiOx.lblCI.Enabled = False
            FrmCiOx.gb1.Enabled = False
            FrmCiOx.cmdGravar.Enabled = False
            FrmCiOx.cmdOutro_CI.Enabled = False
        Else

            If Sentido = 11 Then
                FrmCiOx.lblCI.Enabled = True
                FrmCiOx.gb1.Enabled = True
                FrmCiOx.cmdGravar.Enabled = True
                FrmCiOx.cmdOutro_CI.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    'Tabela de feriado: Rotinas
    Sub Posicao_FrmFeriado(Sentido As Integer)

        ' Holiday form: the six controls change together under every code, with no exceptions.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmFeriado"

        If Sentido = 0 Then
            FrmFeriadox.gbForm.Visible = False
            FrmFeriadox.Panel1.Visible = False
            FrmFeriadox.cmdGravar.Visible = False
            FrmFeriadox.cmdMostrar.Visible = False
            FrmFeriadox.LBLFeriado.Visible = False
            FrmFeriadox.ListFeriados.Visible = False
        Else
            If Sentido = 1 Then
                FrmFeriadox.gbForm.Visible = True
                FrmFeriadox.Panel1.Visible = True
                FrmFeriadox.cmdGravar.Visible = True
                FrmFeriadox.cmdMostrar.Visible = True
                FrmFeriadox.LBLFeriado.Visible = True
                FrmFeriadox.ListFeriados.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmFeriadox.gbForm.Enabled = False
            FrmFeriadox.Panel1.Enabled = False
            FrmFeriadox.cmdGravar.Enabled = False
            FrmFeriadox.cmdMostrar.Enabled = False
            FrmFeriadox.LBLFeriado.Enabled = False
            FrmFeriadox.ListFeriados.Enabled = False
        Else
            If Sentido = 11 Then
                FrmFeriadox.gbForm.Enabled = True
                FrmFeriadox.Panel1.Enabled = True
                FrmFeriadox.cmdGravar.Enabled = True
                FrmFeriadox.cmdMostrar.Enabled = True
                FrmFeriadox.LBLFeriado.Enabled = True
                FrmFeriadox.ListFeriados.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    'Tabela de Função : Rotinas
    Sub Posicao_FrmFuncao(Sentido As Integer)

        ' Job-title form. cmdMostrar is only ever shown and enabled, by 1 and 11. Codes 0 and 10
        ' leave it visible and usable.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmFuncao"

        If Sentido = 0 Then
            FrmFuncaox.GB1.Visible = False
            FrmFuncaox.gbForm.Visible = False
            FrmFuncaox.cmdGravar.Visible = False
            FrmFuncaox.LBLFuncao.Visible = False
            FrmFuncaox.ListFuncao.Visible = False
        Else

            If Sentido = 1 Then
                FrmFuncaox.GB1.Visible = True
                FrmFuncaox.gbForm.Visible = True
                FrmFuncaox.cmdMostrar.Visible = True
                FrmFuncaox.cmdGravar.Visible = True
                FrmFuncaox.LBLFuncao.Visible = True
                FrmFuncaox.ListFuncao.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmFuncaox.GB1.Enabled = False
            FrmFuncaox.gbForm.Enabled = False
            FrmFuncaox.cmdGravar.Enabled = False
            FrmFuncaox.LBLFuncao.Enabled = False
            FrmFuncaox.ListFuncao.Enabled = False
        Else

            If Sentido = 11 Then

                FrmFuncaox.GB1.Enabled = True
                FrmFuncaox.gbForm.Enabled = True
                FrmFuncaox.cmdMostrar.Enabled = True
                FrmFuncaox.cmdGravar.Enabled = True
                FrmFuncaox.LBLFuncao.Enabled = True
                FrmFuncaox.ListFuncao.Enabled = True
            End If
        End If

        ' cmdVoltar is made visible on every call, whatever Sentido is, so the return button stays
        ' available even after a 0 call hides the rest.
        FrmFuncaox.cmdVoltar.Visible = True

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' User-group form: the save button, name, menu button and menu list toggle together.
    ''' </summary>
    Sub Posicao_FrmGrupoUSU(Sentido As Integer)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmGrupoUSU"

        If Sentido = 0 Then
            ' Visíveis
            FrmGrupoUSUx.cmdGravar.Visible = False
            FrmGrupoUSUx.lblNome.Visible = False
            FrmGrupoUSUx.txtNome.Visible = False
            FrmGrupoUSUx.cmdMenu.Visible = False
            FrmGrupoUSUx.ListMenu.Visible = False
            ' cmdLimpar is only ever hidden here. Neither 1 nor 11 shows or enables it.
            FrmGrupoUSUx.cmdLimpar.Visible = False
        Else
            If Sentido = 1 Then
                ' Visíveis
                FrmGrupoUSUx.cmdGravar.Visible = True
                FrmGrupoUSUx.lblNome.Visible = True
                FrmGrupoUSUx.txtNome.Visible = True
                FrmGrupoUSUx.cmdMenu.Visible = True
                FrmGrupoUSUx.ListMenu.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmGrupoUSUx.cmdGravar.Enabled = False
            FrmGrupoUSUx.lblNome.Enabled = False
            FrmGrupoUSUx.txtNome.Enabled = False
            FrmGrupoUSUx.cmdMenu.Enabled = False
            FrmGrupoUSUx.ListMenu.Enabled = False
        Else
            If Sentido = 11 Then
                FrmGrupoUSUx.cmdGravar.Enabled = True
                FrmGrupoUSUx.lblNome.Enabled = True
                FrmGrupoUSUx.txtNome.Enabled = True
                FrmGrupoUSUx.cmdMenu.Enabled = True
                FrmGrupoUSUx.ListMenu.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Working-hours form: thirteen controls change together, including the seven hour group boxes.
    ''' </summary>
    Sub Posicao_FrmHora(Sentido As Integer)


        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmHora"

        If Sentido = 0 Then
            FrmHorax.cmdGravar.Visible = False
            FrmHorax.GBHora1.Visible = False
            FrmHorax.GBHora2.Visible = False
            FrmHorax.GBHora3.Visible = False
            FrmHorax.GBHora4.Visible = False
            FrmHorax.GBHora5.Visible = False
            FrmHorax.GBHora6.Visible = False
            FrmHorax.GBHora7.Visible = False
            FrmHorax.lblNome.Visible = False
            FrmHorax.txtNome.Visible = False
            FrmHorax.chkEmpresa.Visible = False
            FrmHorax.chkEscala.Visible = False
            FrmHorax.ListHora.Visible = False
        Else
            If Sentido = 1 Then
                ' gbForm is shown by 1, but 0 does not hide it and 10 and 11 do not touch it.
                FrmHorax.gbForm.Visible = True
                FrmHorax.cmdGravar.Visible = True
                FrmHorax.GBHora1.Visible = True
                FrmHorax.GBHora2.Visible = True
                FrmHorax.GBHora3.Visible = True
                FrmHorax.GBHora4.Visible = True
                FrmHorax.GBHora5.Visible = True
                FrmHorax.GBHora6.Visible = True
                FrmHorax.GBHora7.Visible = True
                FrmHorax.lblNome.Visible = True
                FrmHorax.txtNome.Visible = True
                FrmHorax.chkEmpresa.Visible = True
                FrmHorax.chkEscala.Visible = True
                FrmHorax.ListHora.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmHorax.cmdGravar.Enabled = False
            FrmHorax.GBHora1.Enabled = False
            FrmHorax.GBHora2.Enabled = False
            FrmHorax.GBHora3.Enabled = False
            FrmHorax.GBHora4.Enabled = False
            FrmHorax.GBHora5.Enabled = False
            FrmHorax.GBHora6.Enabled = False
            FrmHorax.GBHora7.Enabled = False
            FrmHorax.lblNome.Enabled = False
            FrmHorax.txtNome.Enabled = False
            FrmHorax.chkEmpresa.Enabled = False
            FrmHorax.chkEscala.Enabled = False
            FrmHorax.ListHora.Enabled = False
        Else
            If Sentido = 11 Then
                FrmHorax.cmdGravar.Enabled = True
                FrmHorax.GBHora1.Enabled = True
                FrmHorax.GBHora2.Enabled = True
                FrmHorax.GBHora3.Enabled = True
                FrmHorax.GBHora4.Enabled = True
                FrmHorax.GBHora5.Enabled = True
                FrmHorax.GBHora6.Enabled = True
                FrmHorax.GBHora7.Enabled = True
                FrmHorax.lblNome.Enabled = True
                FrmHorax.txtNome.Enabled = True
                FrmHorax.chkEmpresa.Enabled = True
                FrmHorax.chkEscala.Enabled = True
                FrmHorax.ListHora.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' User form: the save button is set twice in each branch, with the same value each time.
    ''' </summary>
    Sub Posicao_FrmUSU(Sentido As Integer)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Posicao: Posicao_FrmUSU"

        If Sentido = 0 Then
            '  Visíveis
            FrmUSUx.cmdGravar.Visible = False
            FrmUSUx.lblNome.Visible = False
            FrmUSUx.txtNome.Visible = False
            FrmUSUx.lblLogin.Visible = False
            FrmUSUx.txtLogin.Visible = False
            FrmUSUx.lblSenha.Visible = False
            FrmUSUx.txtSenha.Visible = False
            FrmUSUx.lblDataLimite.Visible = False
            FrmUSUx.txtDataLimite.Visible = False
            FrmUSUx.cmdGravar.Visible = False
            FrmUSUx.cmdGrupo.Visible = False
            FrmUSUx.lblGrupo1.Visible = False
            FrmUSUx.lblGrupo2.Visible = False
            ' gbForm is hidden by 0 and shown by 1 but left out of the 10 and 11 sets. Disabling
            ' the form's fields leaves the group's own Enabled state unchanged.
            FrmUSUx.gbForm.Visible = False
        Else
            If Sentido = 1 Then
                'Visíveis
                FrmUSUx.cmdGravar.Visible = True
                FrmUSUx.lblNome.Visible = True
                FrmUSUx.txtNome.Visible = True
                FrmUSUx.lblLogin.Visible = True
                FrmUSUx.txtLogin.Visible = True
                FrmUSUx.lblSenha.Visible = True
                FrmUSUx.txtSenha.Visible = True
                FrmUSUx.lblDataLimite.Visible = True
                FrmUSUx.txtDataLimite.Visible = True
                FrmUSUx.cmdGrupo.Visible = True
                FrmUSUx.cmdGravar.Visible = True
                FrmUSUx.lblGrupo1.Visible = True
                FrmUSUx.lblGrupo2.Visible = True
                FrmUSUx.gbForm.Visible = True
            End If
        End If

        If Sentido = 10 Then
            FrmUSUx.cmdGravar.Enabled = False
            FrmUSUx.lblNome.Enabled = False
            FrmUSUx.txtNome.Enabled = False
            FrmUSUx.lblLogin.Enabled = False
            FrmUSUx.txtLogin.Enabled = False
            FrmUSUx.lblSenha.Enabled = False
            FrmUSUx.txtSenha.Enabled = False
            FrmUSUx.lblDataLimite.Enabled = False
            FrmUSUx.txtDataLimite.Enabled = False
            FrmUSUx.cmdGrupo.Enabled = False
            FrmUSUx.cmdGravar.Enabled = False
            FrmUSUx.lblGrupo1.Enabled = False
            FrmUSUx.lblGrupo2.Enabled = False
        Else
            If Sentido = 11 Then
                FrmUSUx.cmdGravar.Enabled = True
                FrmUSUx.lblNome.Enabled = True
                FrmUSUx.txtNome.Enabled = True
                FrmUSUx.lblLogin.Enabled = True
                FrmUSUx.txtLogin.Enabled = True
                FrmUSUx.lblSenha.Enabled = True
                FrmUSUx.txtSenha.Enabled = True
                FrmUSUx.lblDataLimite.Enabled = True
                FrmUSUx.txtDataLimite.Enabled = True
                FrmUSUx.cmdGrupo.Enabled = True
                FrmUSUx.cmdGravar.Enabled = True
                FrmUSUx.lblGrupo1.Enabled = True
                FrmUSUx.lblGrupo2.Enabled = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Sub Frm200_Mostra_BotoesVideo()


    End Sub

End Module
