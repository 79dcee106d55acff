' Writes an employee's alteration back to tabcad. The register typed in FrmFun2x is read, and one
' parameterised UPDATE takes the fixed data, document and vínculo fields from three forms. Only
' when that write does not leave ERRO as "E" is the change logged, an eSocial event queued and the
' user told; dates pass through Cadastro_Data, so an incomplete date is stored as "0".
Partial Module SR_Gravacao

    ''' <summary>
    ''' Menu 1-2-2 (and 1-2-6) Gravar: what the alteration's screens may change (dados iniciais,
    ''' documentos and vínculo; the rest goes through 1-2-4) is written over the employee of
    ''' Acesso_TabCAD, logged and queued for the eSocial (S-2205, S-2306 above category 700), as the
    ''' address change does.
    ''' </summary>
    Public Sub Gravacao_Funcionario_Alteracao()
        ' Pushes the routine name on LocalPro; SAI_Rotina pops it on both the normal and the error
        ' path.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao_Funcionario_Alteracao"

        Acesso_TabCAD = Val(FrmFun2x.txtREG.Text)
        Call Leitura_TABCAD_1REG(Acesso_TabCAD)
        ' The vínculo written below is the first three characters of the ListOutros item, so this
        ' selection of index 0 decides it.
        FrmFun2x.ListOutros.SelectedIndex = 0
        ' Values are bound by position: 27 columns, then registro, matched by 28 arguments in the
        ' same order below.
        SQLTEXTO = "UPDATE tabcad SET nome = ?, nomeresumido = ?, nomemae = ?, nomepai = ?, cpf = ?, datanascimento = ?, sexo = ?, raca = ?, estadocivil = ?, sangue = ?"
        SQLTEXTO &= ", grauinstrucao = ?, nacionalidade = ?, emprego1 = ?, pis = ?, pis_data = ?, ctps_numero = ?, ctps_serie = ?, ctps_data = ?, ctps_uf = ?"
        SQLTEXTO &= ", id_num = ?, id_orgao = ?, id_data = ?, tituloeleitor = ?, reservista_numero = ?, habmotor_numero = ?, habprofissional = ?, vinculo = ? WHERE registro = ?"
        With FrmFunDadosFixosx
            ' Nome is cut to 40 characters, sangue takes characters 5 to 7 of its list text, and
            ' nacionalidade is the numeric value of the first two.
            Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", Mid(.txtNome.Text, 1, 40), .txtNomePeq.Text, RTrim(.txtNomeMae.Text), RTrim(.txtNomePai.Text), .txtCPF.Text,
                                Cadastro_Data(.txtDataNasc.Text), Mid(.ListSexo.Text, 1, 1), Mid(.ListRaca.Text, 1, 1), Mid(.ListEstCivil.Text, 1, 1), Mid(.ListSangue.Text, 5, 3),
                                Mid(.ListGrauI.Text, 1, 2), Val(Mid(.ListNacionalidade.Text, 1, 2)), Mid(.ListEmprego.Text, 1, 1),
                                FrmFunDOCx.txtdoc_PIS.Text, Cadastro_Data(FrmFunDOCx.txtdoc_PISdata.Text), RTrim(FrmFunDOCx.txtdoc_CTPSNum.Text), RTrim(FrmFunDOCx.txtdoc_CTPSSerie.Text),
                                Cadastro_Data(FrmFunDOCx.txtdoc_CTPSData.Text), RTrim(FrmFunDOCx.txtdoc_CTPSEstado.Text), FrmFunDOCx.txtdoc_IDNum.Text, FrmFunDOCx.txtdoc_IDOrgao.Text,
                                Cadastro_Data(FrmFunDOCx.txtdoc_IDData.Text), FrmFunDOCx.txtdoc_Eleitor.Text, FrmFunDOCx.txtdoc_Reservista.Text, FrmFunDOCx.txtdoc_CNH.Text,
                                FrmFunDOCx.txtdoc_HabProf.Text, Val(Mid(FrmFun2x.ListOutros.Text, 1, 3)), Acesso_TabCAD)
        End With
        If ERRO = "E" Then GoTo SAI_Rotina

        Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Alteração do Cadastro do Funcionario: " & Acesso_TabCAD & " = " & RTrim(FrmFunDadosFixosx.txtNome.Text))
        eSocial_Flag1 = "2205"
        ' Categories above 700 queue S-2306, so 701 gives "2306" while 700 stays "2205".
        If xRow_CAD("esocial_tab01_categoria") > 700 Then eSocial_Flag1 = "2306"
        ZeroAntes(Acesso_TabCAD, 6)
        wwsNew(12) = CampoZero
        Preenche_eSocial_ID_Inicial(eSocial_Flag1, wwsNew(12))
        ' wwsNew(1) is sent after Preenche_eSocial_ID_Inicial has run on the padded register; the
        ' last date argument carries "I=" before HojeInvertido.
        Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, Acesso_TabCAD, "0", "I=" & HojeInvertido, "0")
        ' Cleared so the flag does not carry into the next routine that reads it.
        eSocial_Flag1 = ""
        MSGBOX_ROTINA("0090", "Cadastro do Funcionário ALTERADO: " & RTrim(FrmFunDadosFixosx.txtNome.Text))

SAI_Rotina:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>DD/MM/AAAA (or DDMMAAAA) typed as AAAAMMDD; "0" when it is not a whole date.</summary>
    Private Function Cadastro_Data(ByVal wTexto As String) As String
        Cadastro_Data = Registros_Data_Invertida(wTexto)
        ' An empty result becomes "0", so no date column gets an empty string.
        If Cadastro_Data = "" Then Cadastro_Data = "0"
    End Function

End Module
