' Saves the company register from the company form screens, inserting a new company or updating
' the current one depending on the shared Opcao text ("CAD_EMPRESA_INCLUIR" or
' "CAD_EMPRESA_ALTERAR"). Form values are first gathered into the shared wwsNew array and
' normalized to digits or "0". They are then either concatenated into an INSERT into tabempresas,
' plus an optional head-office row in tabfilial, or compared one by one with the loaded row
' xRow_EMP to build an UPDATE holding only the changed columns. Side records follow through
' Gravacao_TabREG, which reads the shared wTabReg_* fields set just before each call: the company
' e-mail, five responsible persons, eSocial company data and the opening date. A Gravacao_LOG line
' records the inclusion or the numbers of the changed fields; xRow_EMP must hold the company being
' edited before an alteration, since every comparison reads it.
Partial Module SR_Gravacao
    ''' <summary>
    ''' Every form field is read into wwsNew first, so the INSERT and UPDATE paths below work from
    ''' the same normalized values; with any other Opcao value both database paths and the
    ''' responsible records are skipped, but the e-mail, eSocial and opening-date steps still run.
    ''' </summary>
    Public Sub Gravacao_TabEMPRESAS()
        ' Pushes this routine's name onto the LocalPro stack indexed by ELLocal; the matching pop
        ' at the end clamps the index at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabEMPRESAS_Inclusao"
        Dim Empresa_Texto As String
        Dim wAgora As String
        Dim k1 As Integer
        Dim k2 As Integer
        Dim i7 As Short
        ' Flags, by field number, which columns the UPDATE path changed; only indices 1 to 11 and
        ' 21 to 52 are ever set, and the final log lists every flagged number.
        Dim Campo_Alterado(0 To 99) As Short
        ' Shows the wait message, paired with Frm200_Mensagem2 at the end of the routine.
        Frm200_Mensagem1("Aguarde:  Gravação da Empresa")

        Dim i As Integer
        wwsNew(11) = FrmEmpDadosIniciaisx.txtNome.Text
        ' The three type boxes are tested in order, so if more than one is checked the last one
        ' wins (CPF over CEI over CNPJ); if none is checked, slot 12 keeps whatever it held
        ' before.
        If FrmEmpDadosIniciaisx.chkTipoCNPJ.Checked = True Then wwsNew(12) = "1"
        If FrmEmpDadosIniciaisx.chkTipoCEI.Checked = True Then wwsNew(12) = "2"
        If FrmEmpDadosIniciaisx.chkTipoCPF.Checked = True Then wwsNew(12) = "3"
        ' Texto_Numero leaves its result in the shared CampoNumero, which is then rebuilt without
        ' any hyphen; for example a result of 1234567-8 is stored in slot 13 as 12345678.
        Texto_Numero(FrmEmpDadosIniciaisx.txtInscricao.Text)
        Empresa_Texto = RTrim(CampoNumero)
        CampoNumero = ""
        For i = 1 To Len(Empresa_Texto)
            If Mid(Empresa_Texto, i, 1) <> "-" Then
                CampoNumero = CampoNumero + Mid(Empresa_Texto, i, 1)
            Else
            End If
        Next i
        wwsNew(13) = RTrim(CampoNumero)
        wwsNew(14) = FrmEmpDadosIniciaisx.txtNomeFantasia.Text
        wwsNew(15) = FrmEmpDadosIniciaisx.txtCNAE.Text
        ' Slots 16 and 17 are always "0" and end up in especieempresa and rais_cod_municipio on
        ' insert.
        wwsNew(16) = "0"
        wwsNew(17) = "0"
        ' Slots 18 and 21 both take the first two characters of the selected month entry; slot 18
        ' goes to dissidio_mes on insert, while slot 21 is what the UPDATE compares with
        ' dissidio_mes.
        wwsNew(18) = Mid(FrmEmpDadosIniciaisx.ListMes.Text, 1, 2)
        ' Slot 19 codes Simples as 1 for no and 2 for yes; slot 88, built further down, is the one
        ' actually written, and there MEI overrides both with 3.
        If FrmEmpDadosIniciaisx.chkSimples.Checked = True Then
            '/ 1=Não / 2=Sim
            wwsNew(19) = "2"
        Else
            wwsNew(19) = "1"
        End If
        If FrmEmpDadosIniciaisx.chkPAT.Checked = True Then
            wwsNew(20) = "S"
        Else
            wwsNew(20) = "N"
        End If
        wwsNew(21) = Mid(FrmEmpDadosIniciaisx.ListMes.Text, 1, 2)
        '// NO PASSADO dissídio = MÊS EM QUE OPCAO PELO SIM PLES
        wwsNew(22) = "0"

        ' Address slots 31 to 40; cidade and bairro keep only the first six characters of their
        ' labels, which the SQL below writes as bare values.
        wwsNew(31) = FrmEnderecox.txtEndereco.Text
        wwsNew(32) = FrmEnderecox.txtNumero.Text
        wwsNew(33) = FrmEnderecox.txtComplemento.Text
        wwsNew(34) = FrmEnderecox.txtCEP.Text
        wwsNew(35) = FrmEnderecox.txtUF.Text
        wwsNew(36) = Mid(FrmEnderecox.lblCidade1.Text, 1, 6)
        wwsNew(37) = Mid(FrmEnderecox.lblBairro1.Text, 1, 6)
        wwsNew(38) = FrmEnderecox.txtDDD.Text
        wwsNew(39) = FrmEnderecox.txtFoneFixo.Text
        wwsNew(40) = FrmEnderecox.txteMail.Text
        ' Slots 51 to 65 hold the start date and the responsible persons; they feed the
        ' comparisons and positional layouts of the tabreg records written after the company
        ' itself.
        wwsNew(51) = FrmEmpRespx.txtDataInicio.Text
        wwsNew(52) = FrmEmpRespx.txtRespEmp_Nome.Text
        wwsNew(53) = FrmEmpRespx.txtRespEmp_CPF.Text
        wwsNew(54) = FrmEmpRespx.txtRespRH_Nome.Text
        wwsNew(55) = FrmEmpRespx.txtRespRH_CPF.Text
        wwsNew(56) = FrmEmpRespx.txtRespMedico_Nome.Text
        wwsNew(57) = FrmEmpRespx.txtRespMedico_CPF.Text
        wwsNew(58) = FrmEmpRespx.txtRespMedico_CRM.Text
        wwsNew(59) = FrmEmpRespx.txtRespEngenheiro_Nome.Text
        wwsNew(60) = FrmEmpRespx.txtRespEngenheiro_CPF.Text
        wwsNew(61) = FrmEmpRespx.txtRespEngenheiro_CREA.Text
        wwsNew(62) = FrmEmpRespx.txtRespContador_Nome.Text
        wwsNew(63) = FrmEmpRespx.txtRespContador_CPF.Text
        wwsNew(64) = FrmEmpRespx.txtRespContador_CRC.Text
        wwsNew(65) = FrmEmpRespx.txtRespEmp_CAEPF.Text
        ' CAEPF type is tested in order 1, 2, 3, so the highest checked box wins and "0" means
        ' none; the value becomes Ref1 of the company-responsible record.
        wwsNew(66) = "0"
        If FrmEmpRespx.chk_CaepfTipo1.Checked = True Then wwsNew(66) = "1"
        If FrmEmpRespx.chk_CaepfTipo2.Checked = True Then wwsNew(66) = "2"
        If FrmEmpRespx.chk_CaepfTipo3.Checked = True Then wwsNew(66) = "3"
        ' Blank responsible fields become "0" so later string comparisons and SQL text never see
        ' an empty value.
        For k1 = 52 To 66
            If RTrim(wwsNew(k1)) = "" Then wwsNew(k1) = "0"
        Next k1
        ' Each rate takes the digits result of Texto_Numero from CampoNumero; slots 71 to 88 must
        ' stay contiguous and in this order, because the INSERT writes them in one loop onto the
        ' columns gps_fpas through simples.
        Texto_Numero(FrmEmpINSS2x.txtCodigoFPAS.Text) : wwsNew(71) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerFPAS.Text) : wwsNew(72) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSALEDU.Text) : wwsNew(73) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerINCRA.Text) : wwsNew(74) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSENAI.Text) : wwsNew(75) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSESI.Text) : wwsNew(76) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSENAC.Text) : wwsNew(77) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSESC.Text) : wwsNew(78) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSEBRAE.Text) : wwsNew(79) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerDPC.Text) : wwsNew(80) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerFAER.Text) : wwsNew(81) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSENAR.Text) : wwsNew(82) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSEST.Text) : wwsNew(83) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSENAT.Text) : wwsNew(84) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtPerSESCO.Text) : wwsNew(85) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtCodPag.Text) : wwsNew(86) = CampoNumero
        Texto_Numero(FrmEmpINSS2x.txtRisco.Text) : wwsNew(87) = CampoNumero
        ' Slot 88 is the simples code the INSERT writes: 2 when Simples is checked, otherwise 1,
        ' and 3 whenever MEI is checked regardless of the Simples box.
        If FrmEmpDadosIniciaisx.chkSimples.Checked = True Then
            wwsNew(88) = "2"
        Else
            wwsNew(88) = "1"
        End If
        If FrmEmpDadosIniciaisx.chkMEI.Checked = True Then
            wwsNew(88) = "3"
        End If
        '/ VARIÁVEL 89 - É FILANTROPIA
        Texto_Numero(FrmEmpINSS2x.txtPerFilantropia.Text) : wwsNew(89) = CampoNumero
        ' An empty FAP falls back to "10000", which is why the blank-to-zero loop below leaves
        ' index 90 out.
        Texto_Numero(FrmEmpINSS2x.txtFAP.Text) : wwsNew(90) = CampoNumero
        If wwsNew(90) = "" Then wwsNew(90) = "10000"
        Texto_Numero(FrmEmpINFOx.txtArredFolha.Text) : wwsNew(101) = CampoNumero
        Texto_Numero(FrmEmpINFOx.txtArredAdianta.Text) : wwsNew(102) = CampoNumero
        Texto_Numero(FrmEmpINFOx.txtArredFerias.Text) : wwsNew(103) = CampoNumero
        ' The advance and 13th percentages keep their raw text and are quoted in SQL, unlike the
        ' other rates, which pass through Texto_Numero and are written unquoted in the UPDATE.
        wwsNew(104) = FrmEmpINFOx.txtPerAdianta.Text
        wwsNew(105) = FrmEmpINFOx.txtPer13a.Text
        Texto_Numero(FrmEmpINFOx.txtPerVT.Text) : wwsNew(108) = CampoNumero
        Texto_Numero(FrmEmpINFOx.txtPerPIS.Text) : wwsNew(106) = CampoNumero
        Texto_Numero(FrmEmpINFOx.txtPerISS.Text) : wwsNew(107) = CampoNumero
        ' Any blank slot from 1 to 110, apart from 90, becomes "0", so numeric columns written
        ' without quotes never produce an empty value such as "gps_sesi = ," in the UPDATE.
        For i7 = 1 To 110
            If i7 <> 90 Then    '/  = FAP
                If RTrim(wwsNew(i7)) = "" Then wwsNew(i7) = "0"
            Else
            End If
        Next i7
        ' Insert path: the company code is formatted, the control number computed, and one INSERT
        ' is built by concatenation, with single quotes doubled in every free text field.
        If Opcao = "CAD_EMPRESA_INCLUIR" Then
            ' A zero or empty code becomes "0001", since Val of an empty string is 0; any other
            ' code goes through ZeroAntes with width 4 and is taken back from CampoZero.
            If Val(Empresa_Codigo) = 0 Then
                Empresa_Codigo = "0001"
                wwsNew(0) = "0001"
            Else
                ZeroAntes(Val(Empresa_Codigo), 4)
                wwsNew(0) = CampoZero
            End If
            ' Numero_Controle_EMPRESA works from the cleaned inscription in slot 13 and its result
            ' is read from ww1(0) into slot 9, the controle value; Str puts a leading space before
            ' a non-negative number.
            Numero_Controle_EMPRESA(wwsNew(13), "0")
            wwsNew(9) = Str(ww1(0))
            ' Columns and values are matched by position only: 63 columns, so any column added or
            ' moved must be mirrored at the same place in the value list below.
            SQLTEXTO = "INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, "
            SQLTEXTO = SQLTEXTO & "endereco, numero, complemento, cep, estado, cidade, bairro, "
            SQLTEXTO = SQLTEXTO & "ddd, fax, telefone, folhaatual, folhatipo, folhaseq, qtdatual, controle, os, "
            SQLTEXTO = SQLTEXTO & "adianta_calculado_numero, adianta_calculado_data, adianta_calculado_hora, "
            SQLTEXTO = SQLTEXTO & "peradicnot, perferias3, perabono, "
            SQLTEXTO = SQLTEXTO & "gps_fpas, gps_fpasper, gps_saleduc, gps_incra, gps_senai, gps_sesi, gps_senac, "
            SQLTEXTO = SQLTEXTO & "gps_sesc, gps_sebrae, gps_dpc, gps_faer, gps_senar, gps_sest, gps_senat, gps_sescO, "
            SQLTEXTO = SQLTEXTO & "gps_cod_pg, risco, simples, "
            SQLTEXTO = SQLTEXTO & "cnae, fap_codigo, gps_filantropia, "
            SQLTEXTO = SQLTEXTO & "valor_arredondar_fol, valor_arredondar_fer, valor_arredondar_adq, "
            SQLTEXTO = SQLTEXTO & "peradianta, pervalet, esocial_tab08_classetrib, "
            SQLTEXTO = SQLTEXTO & "per13a, rais_cod_municipio, pat, micro_peq, iss, pis, dissidio_mes, especieempresa, ferias13a)"
            SQLTEXTO = SQLTEXTO & " VALUES "
            ' Every value is wrapped in single quotes, numbers included; slot 0 is the code and
            ' slots 11, 14, 12 and 13 fill razaosocial, nomefantasia, cnpj_tipo and cnpj in that
            ' order.
            SQLTEXTO = SQLTEXTO & "('" & wwsNew(0) & "','" & Replace(wwsNew(11), "'", "''") & "','" & Replace(wwsNew(14), "'", "''") & "','" & wwsNew(12) & "','" & wwsNew(13) & "','"
            SQLTEXTO = SQLTEXTO & Replace(wwsNew(31), "'", "''") & "','" & Replace(wwsNew(32), "'", "''") & "','" & Replace(wwsNew(33), "'", "''") & "','" & Replace(wwsNew(34), "'", "''") & "','" & Replace(wwsNew(35), "'", "''") & "','" & wwsNew(36) & "','" & wwsNew(37) & "','"
            ' Both fax and telefone receive the fixed-phone slot 39; folhaatual, folhaseq,
            ' qtdatual and os receive Str(0), which is " 0" with a leading space, folhatipo gets
            ' 'N' and controle gets slot 9.
            SQLTEXTO = SQLTEXTO & Replace(wwsNew(38), "'", "''") & "','" & Replace(wwsNew(39), "'", "''") & "','" & Replace(wwsNew(39), "'", "''") & "','" & Str(0) & "','N','" & Str(0) & "','" & Str(0) & "','" & wwsNew(9) & "','" & Str(0) & "','"
            SQLTEXTO = SQLTEXTO & Str(0) & "','0','0','"
            SQLTEXTO = SQLTEXTO & Str(0) & "','" & Str(0) & "','" & Str(0) & "','"
            ' Writes slots 71 to 88 in order, each followed by the quote-comma-quote separator,
            ' covering the 18 columns gps_fpas through simples.
            For k2 = 71 To 88
                SQLTEXTO = SQLTEXTO & wwsNew(k2) & "','"
            Next k2
            ' cnae, fap_codigo and gps_filantropia take slots 15, 90 and 89; the rounding columns
            ' then take 101, 103 and 102 because their column order is fol, fer, adq.
            SQLTEXTO = SQLTEXTO & Replace(wwsNew(15), "'", "''") & "','" & wwsNew(90) & "','" & wwsNew(89) & "','"
            SQLTEXTO = SQLTEXTO & wwsNew(101) & "','" & wwsNew(103) & "','" & wwsNew(102) & "','"
            SQLTEXTO = SQLTEXTO & Replace(wwsNew(104), "'", "''") & "','" & wwsNew(108) & "','" & wwsNew(22) & "','"
            SQLTEXTO = SQLTEXTO & Replace(wwsNew(105), "'", "''") & "','" & wwsNew(17) & "','" & wwsNew(20) & "','0','" & wwsNew(107) & "','" & wwsNew(106) & "','"
            ' The statement closes with dissidio_mes from slot 18, especieempresa from slot 16 and
            ' a literal '0' for ferias13a.
            SQLTEXTO = SQLTEXTO & wwsNew(18) & "','" & wwsNew(16) & "','0')"
            ' The company row goes to the folhafix database, while tabfilial and tabreg writes go
            ' to FOLHAnnn; QtdReg1_Empresas then counts the new company.
            Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")
            QtdReg1_Empresas = QtdReg1_Empresas + 1
            '/ CRIA FILIAL PADRÃO E MATRIZ
            If FrmEmpx.chkFiliais.Checked = True Then
                wwsNew(1) = "A"
                wwsNew(2) = "0"
                ' The branch CNPJ is characters 9 to 14 of the cleaned inscription; a shorter
                ' inscription just yields fewer characters.
                wwsNew(3) = Mid(wwsNew(13), 9, 6)   '/ CNPJ / 56 FOLHAFILIAL.MDB
                wwsNew(4) = "MATRIZ"
                ' Address slots are reloaded from the form and copied into slots 5 to 11 in the
                ' column order of tabfilial.
                wwsNew(31) = FrmEnderecox.txtEndereco.Text
                wwsNew(32) = FrmEnderecox.txtNumero.Text
                wwsNew(33) = FrmEnderecox.txtComplemento.Text
                wwsNew(34) = FrmEnderecox.txtCEP.Text
                wwsNew(35) = FrmEnderecox.txtUF.Text
                wwsNew(36) = Mid(FrmEnderecox.lblCidade1.Text, 1, 6)
                wwsNew(37) = Mid(FrmEnderecox.lblBairro1.Text, 1, 6)
                wwsNew(38) = FrmEnderecox.txtDDD.Text
                wwsNew(39) = FrmEnderecox.txtFoneFixo.Text
                wwsNew(40) = FrmEnderecox.txteMail.Text
                wwsNew(5) = wwsNew(31)     '/ ENDERECO
                wwsNew(6) = wwsNew(32)     '/ NUMERO
                wwsNew(7) = wwsNew(33)     '/ COMPLEMENTO
                wwsNew(8) = wwsNew(37)     '/ BAIRRO
                wwsNew(9) = wwsNew(36)     '/ CIDADE
                wwsNew(10) = wwsNew(35)    '/ ESTADO
                wwsNew(11) = wwsNew(34)    '/ CEP
                SQLTEXTO = "INSERT INTO tabfilial (situacao," &
                            "empresa," &
                            "cnpj," &
                            "nome," &
                            "endereco," &
                            "numero," &
                            "complemento," &
                            "bairro," &
                            "cidade," &
                            "estado," &
                            "cep) VALUES " &
                            "('" & wwsNew(1) & "'," &       '/01 Situação = (A)tiva, (I)nativa, (S)uspensa
                            "'" & wwsNew(2) & "'," &        '/02 Número da Empresa
                            "'" & wwsNew(3) & "'," &        '/03 CNPJ da Filial
                            "'" & wwsNew(4) & "'," &        '/04 Nome ou Razão Social da Filial
                            "'" & Replace(wwsNew(5), "'", "''") & "'," &        '/05 Endereço
                            "'" & Replace(wwsNew(6), "'", "''") & "'," &        '/06 Número do Endereço
                            "'" & Replace(wwsNew(7), "'", "''") & "'," &        '/07 Complemento
                            "'" & wwsNew(8) & "'," &        '/08 Bairro
                            "'" & wwsNew(9) & "'," &        '/09 Cidade
                            "'" & Replace(wwsNew(10), "'", "''") & "'," &       '/10 Estado
                            "'" & Replace(wwsNew(11), "'", "''") & "')"         '/11 CEP

                Gravacao_BANCODADOS(SQLTEXTO, "tabfilial", "FOLHAnnn")
            End If
        ElseIf Opcao = "CAD_EMPRESA_ALTERAR" Then
            ' HojeInvertido is compared as text with a constant eight-digit value, so this cleanup
            ' runs only while it sorts lower; it reads the type-29 tabreg rows into xTabREG2 and
            ' deletes all but the last, e.g. with three rows indices 0 and 1 go and index 2 stays.
            If HojeInvertido < "20180831" Then
                nTabREG = 2
                Leitura_TabREG("0", "29", "0", "", "", "", "", "", "", "", "", "", "")
                If xTabREG2.Rows.Count > 1 Then
                    For z2 = 0 To xTabREG2.Rows.Count - 2
                        xRow_REG2 = xTabREG2.Rows(z2)
                        SQLTEXTO = "DELETE FROM tabreg WHERE acesso =" & Str(xRow_REG2("acesso"))
                        Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
                    Next z2
                End If
                ' nTabREG is reset before the later Leitura_TabREG calls, whose results are read
                ' from xTabREG.
                nTabREG = 0
            End If
            SQLTEXTO = "UPDATE tabempresas SET "
            ' p1 becomes 1 once any SET clause is appended, so each later clause is prefixed by "
            ' , " and the statement is sent only when p1 = 1; VB names ignore case, so the P1 set
            ' in the responsible blocks below is this same variable.
            p1 = 0
            ' Each block compares the trimmed form value with its column, records its number in
            ' Campo_Alterado and copies the new value into wwsNew; changing only the name and the
            ' CEP gives SET razaosocial = '...' , cep = '...' and flags 1 and 6.
            If RTrim(FrmEmpDadosIniciaisx.txtNome.Text) <> xRow_EMP("razaosocial") Then
                p1 = 1
                Campo_Alterado(1) = 1
                wwsNew(1) = RTrim(FrmEmpDadosIniciaisx.txtNome.Text)
                SQLTEXTO = SQLTEXTO & "razaosocial = '" & Replace(RTrim(FrmEmpDadosIniciaisx.txtNome.Text), "'", "''") & "'"
            End If
            If RTrim(FrmEmpDadosIniciaisx.txtNomeFantasia.Text) <> RTrim(xRow_EMP("nomefantasia")) Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(2) = 1
                wwsNew(2) = RTrim(FrmEmpDadosIniciaisx.txtNomeFantasia.Text)
                SQLTEXTO = SQLTEXTO & "nomefantasia = '" & Replace(RTrim(FrmEmpDadosIniciaisx.txtNomeFantasia.Text), "'", "''") & "'"
            End If
            If RTrim(FrmEnderecox.txtEndereco.Text) <> RTrim(xRow_EMP("endereco")) Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(3) = 1
                wwsNew(3) = RTrim(FrmEnderecox.txtEndereco.Text)
                SQLTEXTO = SQLTEXTO & "endereco = '" & Replace(RTrim(FrmEnderecox.txtEndereco.Text), "'", "''") & "'"
            End If
            If RTrim(FrmEnderecox.txtNumero.Text) <> RTrim(xRow_EMP("numero")) Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(4) = 1
                wwsNew(4) = RTrim(FrmEnderecox.txtNumero.Text)
                SQLTEXTO = SQLTEXTO & "numero = '" & Replace(RTrim(FrmEnderecox.txtNumero.Text), "'", "''") & "'"
            End If
            ' A null complemento is always rewritten, even from an empty box; the IsNull test
            ' comes first because converting a DBNull field to String for RTrim raises an
            ' exception.
            If xRow_EMP.IsNull("complemento") = True Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(5) = 1
                wwsNew(5) = RTrim(FrmEnderecox.txtComplemento.Text)
                SQLTEXTO = SQLTEXTO & "complemento = '" & Replace(RTrim(FrmEnderecox.txtComplemento.Text), "'", "''") & "'"
            Else
                If RTrim(FrmEnderecox.txtComplemento.Text) <> RTrim(xRow_EMP("complemento")) Then
                    If p1 = 1 Then
                        SQLTEXTO = SQLTEXTO & " , "
                    End If
                    p1 = 1
                    Campo_Alterado(5) = 1
                    wwsNew(5) = RTrim(FrmEnderecox.txtComplemento.Text)
                    SQLTEXTO = SQLTEXTO & "complemento = '" & Replace(RTrim(FrmEnderecox.txtComplemento.Text), "'", "''") & "'"
                End If
            End If
            If RTrim(FrmEnderecox.txtCEP.Text) <> RTrim(xRow_EMP("cep")) Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(6) = 1
                wwsNew(6) = RTrim(FrmEnderecox.txtCEP.Text)
                SQLTEXTO = SQLTEXTO & "cep = '" & Replace(RTrim(FrmEnderecox.txtCEP.Text), "'", "''") & "'"
            End If
            If RTrim(FrmEnderecox.txtUF.Text) <> RTrim(xRow_EMP("estado")) Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(7) = 1
                wwsNew(7) = RTrim(FrmEnderecox.txtUF.Text)
                SQLTEXTO = SQLTEXTO & "estado = '" & Replace(RTrim(FrmEnderecox.txtUF.Text), "'", "''") & "'"
            End If
            ' cidade and bairro are written unquoted from the first six characters of their
            ' labels, so the statement relies on those characters being numeric.
            If Mid(FrmEnderecox.lblCidade1.Text, 1, 6) <> xRow_EMP("cidade") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(8) = 1
                wwsNew(8) = RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))
                SQLTEXTO = SQLTEXTO & "cidade = " & Mid(FrmEnderecox.lblCidade1.Text, 1, 6)
            End If
            If Mid(FrmEnderecox.lblBairro1.Text, 1, 6) <> xRow_EMP("bairro") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(9) = 1
                wwsNew(9) = RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6))
                SQLTEXTO = SQLTEXTO & "bairro = " & Mid(FrmEnderecox.lblBairro1.Text, 1, 6)
            End If
            If RTrim(FrmEnderecox.txtDDD.Text) <> xRow_EMP("ddd") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(10) = 1
                wwsNew(10) = RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6))
                SQLTEXTO = SQLTEXTO & "ddd = '" & Replace(RTrim(FrmEnderecox.txtDDD.Text), "'", "''") & "'"
            End If
            If RTrim(FrmEnderecox.txtFoneFixo.Text) <> RTrim(xRow_EMP("telefone")) Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(11) = 1
                wwsNew(11) = RTrim(FrmEnderecox.txtFoneFixo.Text)
                SQLTEXTO = SQLTEXTO & "telefone = '" & Replace(RTrim(FrmEnderecox.txtFoneFixo.Text), "'", "''") & "'"
            End If
            ' The rates compare slots 71 to 87 with their columns and are written unquoted, which
            ' the blank-to-zero loop keeps from being empty; these changes set flags 21 to 37.
            If RTrim(wwsNew(71)) <> xRow_EMP("gps_fpas") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(21) = 1
                SQLTEXTO = SQLTEXTO & "gps_fpas = " & RTrim(wwsNew(71))
            End If
            If RTrim(wwsNew(72)) <> xRow_EMP("gps_fpasper") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(22) = 1
                SQLTEXTO = SQLTEXTO & "gps_fpasper = " & RTrim(wwsNew(72))
            End If
            If RTrim(wwsNew(73)) <> xRow_EMP("gps_saleduc") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(23) = 1
                SQLTEXTO = SQLTEXTO & "gps_saleduc = " & RTrim(wwsNew(73))
            End If
            If RTrim(wwsNew(74)) <> xRow_EMP("gps_incra") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(24) = 1
                SQLTEXTO = SQLTEXTO & "gps_incra = " & RTrim(wwsNew(74))
            End If
            If RTrim(wwsNew(75)) <> xRow_EMP("gps_senai") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(25) = 1
                SQLTEXTO = SQLTEXTO & "gps_senai = " & RTrim(wwsNew(75))
            End If
            If RTrim(wwsNew(76)) <> xRow_EMP("gps_sesi") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(26) = 1
                SQLTEXTO = SQLTEXTO & "gps_sesi = " & RTrim(wwsNew(76))
            End If
            If RTrim(wwsNew(77)) <> xRow_EMP("gps_senac") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(27) = 1
                SQLTEXTO = SQLTEXTO & "gps_senac = " & RTrim(wwsNew(77))
            End If
            If RTrim(wwsNew(78)) <> xRow_EMP("gps_sesc") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(28) = 1
                SQLTEXTO = SQLTEXTO & "gps_sesc = " & RTrim(wwsNew(78))
            End If
            If RTrim(wwsNew(79)) <> xRow_EMP("gps_sebrae") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(29) = 1
                SQLTEXTO = SQLTEXTO & "gps_sebrae = " & RTrim(wwsNew(79))
            End If
            If RTrim(wwsNew(80)) <> xRow_EMP("gps_dpc") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(30) = 1
                SQLTEXTO = SQLTEXTO & "gps_dpc = " & RTrim(wwsNew(80))
            End If
            If RTrim(wwsNew(81)) <> xRow_EMP("gps_faer") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(31) = 1
                SQLTEXTO = SQLTEXTO & "gps_faer = " & RTrim(wwsNew(81))
            End If
            If RTrim(wwsNew(82)) <> xRow_EMP("gps_senar") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(32) = 1
                SQLTEXTO = SQLTEXTO & "gps_senar = " & RTrim(wwsNew(82))
            End If
            If RTrim(wwsNew(83)) <> xRow_EMP("gps_sest") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(33) = 1
                SQLTEXTO = SQLTEXTO & "gps_sest = " & RTrim(wwsNew(83))
            End If
            If RTrim(wwsNew(84)) <> xRow_EMP("gps_senat") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(34) = 1
                SQLTEXTO = SQLTEXTO & "gps_senat = " & RTrim(wwsNew(84))
            End If
            If RTrim(wwsNew(85)) <> xRow_EMP("gps_sesco") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(35) = 1
                SQLTEXTO = SQLTEXTO & "gps_sesco = " & RTrim(wwsNew(85))
            End If
            If RTrim(wwsNew(86)) <> xRow_EMP("gps_cod_pg") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(36) = 1
                SQLTEXTO = SQLTEXTO & "gps_cod_pg = " & RTrim(wwsNew(86))
            End If
            If RTrim(wwsNew(87)) <> xRow_EMP("risco") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(37) = 1
                SQLTEXTO = SQLTEXTO & "risco = " & RTrim(wwsNew(87))
            End If
            ' The simples code is resolved in three checks: Simples checked gives 2, neither box
            ' gives 1, MEI checked gives 3; each is written only when the stored code differs,
            ' e.g. stored 1 with only Simples checked writes '2' and flags 38.
            If FrmEmpDadosIniciaisx.chkSimples.Checked = True And xRow_EMP("simples") <> 2 Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(38) = 1
                wwsNew(88) = "2"
                SQLTEXTO = SQLTEXTO & "simples = '" & wwsNew(88) & "'"
            Else
            End If
            If FrmEmpDadosIniciaisx.chkSimples.Checked = False And xRow_EMP("simples") <> 1 And FrmEmpDadosIniciaisx.chkMEI.Checked = False Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(38) = 1
                wwsNew(88) = "1"
                SQLTEXTO = SQLTEXTO & "simples = '" & wwsNew(88) & "'"
            End If
            If FrmEmpDadosIniciaisx.chkMEI.Checked = True And xRow_EMP("simples") <> 3 Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(38) = 1
                wwsNew(88) = "3"
                SQLTEXTO = SQLTEXTO & "simples = '" & wwsNew(88) & "'"
            End If
            ' Flags 39 to 48 follow for philanthropy, FAP, the three rounding values, the two
            ' quoted percentages, PIS, ISS and transport voucher.
            If RTrim(wwsNew(89)) <> xRow_EMP("gps_filantropia") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(39) = 1
                SQLTEXTO = SQLTEXTO & "gps_filantropia = " & RTrim(wwsNew(89))
            End If
            If RTrim(wwsNew(90)) <> xRow_EMP("fap_codigo") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(40) = 1
                SQLTEXTO = SQLTEXTO & "fap_codigo = " & RTrim(wwsNew(90))
            End If
            If RTrim(wwsNew(101)) <> xRow_EMP("valor_arredondar_fol") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(41) = 1
                SQLTEXTO = SQLTEXTO & "valor_arredondar_fol = " & RTrim(wwsNew(101))
            End If
            If RTrim(wwsNew(102)) <> xRow_EMP("valor_arredondar_adq") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(42) = 1
                SQLTEXTO = SQLTEXTO & "valor_arredondar_adq = " & RTrim(wwsNew(102))
            End If
            If RTrim(wwsNew(103)) <> xRow_EMP("valor_arredondar_fer") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(43) = 1
                SQLTEXTO = SQLTEXTO & "valor_arredondar_fer = " & RTrim(wwsNew(103))
            End If
            If RTrim(wwsNew(104)) <> xRow_EMP("peradianta") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(44) = 1
                SQLTEXTO = SQLTEXTO & "peradianta = '" & Replace(RTrim(wwsNew(104)), "'", "''") & "'"
            End If
            If RTrim(wwsNew(105)) <> xRow_EMP("per13a") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(45) = 1
                SQLTEXTO = SQLTEXTO & "per13a = '" & Replace(RTrim(wwsNew(105)), "'", "''") & "'"
            End If
            If RTrim(wwsNew(106)) <> xRow_EMP("pis") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(46) = 1
                SQLTEXTO = SQLTEXTO & "pis = " & RTrim(wwsNew(106))
            End If
            If RTrim(wwsNew(107)) <> xRow_EMP("iss") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(47) = 1
                SQLTEXTO = SQLTEXTO & "iss = " & RTrim(wwsNew(107))
            End If
            If RTrim(wwsNew(108)) <> xRow_EMP("pervalet") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(48) = 1
                SQLTEXTO = SQLTEXTO & "pervalet = " & RTrim(wwsNew(108))
            End If
            ' CNAE is written as quoted text with flag 49, and dissidio_mes is compared with slot
            ' 21, the month taken from the form list, with flag 50.
            If RTrim(wwsNew(15)) <> xRow_EMP("cnae") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(49) = 1
                SQLTEXTO = SQLTEXTO & "cnae = '" & Replace(RTrim(wwsNew(15)), "'", "''") & "'"
            End If
            If RTrim(wwsNew(21)) <> xRow_EMP("dissidio_mes") Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(50) = 1
                SQLTEXTO = SQLTEXTO & "dissidio_mes = " & RTrim(wwsNew(21))
            End If
            ' Slot 22 is always "0" in this routine, so a null class column is set to 0 and a
            ' non-null one is set to 0 whenever its value differs, with flag 51.
            If xRow_EMP.IsNull("esocial_tab08_classetrib") = True Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(51) = 1
                SQLTEXTO = SQLTEXTO & "esocial_tab08_classetrib = " & RTrim(wwsNew(22))
            Else
                If Val(wwsNew(22)) <> xRow_EMP("esocial_tab08_classetrib") Then
                    If p1 = 1 Then
                        SQLTEXTO = SQLTEXTO & " , "
                    End If
                    p1 = 1
                    Campo_Alterado(51) = 1
                    SQLTEXTO = SQLTEXTO & "esocial_tab08_classetrib = " & RTrim(wwsNew(22))
                End If
            End If
            ' PAT is only switched on here: a checked box with a stored value other than S writes
            ' 'S' with flag 52, and an unchecked box writes nothing.
            If FrmEmpDadosIniciaisx.chkPAT.Checked = True And xRow_EMP("pat") <> "S" Then
                If p1 = 1 Then
                    SQLTEXTO = SQLTEXTO & " , "
                End If
                p1 = 1
                Campo_Alterado(52) = 1
                SQLTEXTO = SQLTEXTO & "pat = 'S'"
            End If
            ' The WHERE uses Str of Empresa_Codigo, so the code is compared as a number.
            SQLTEXTO = SQLTEXTO & " WHERE codigo = " & Str(Empresa_Codigo)
            ' Only when something changed is the UPDATE sent; the company row is then re-read
            ' through Leitura_TabEmpresas and xRow_EMP refreshed, so later comparisons see the
            ' saved values.
            If p1 = 1 Then
                Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")
                Leitura_TabEmpresas(Empresa_Codigo, "")
                Pausa(1)
                xRow_EMP = xTabEmpresas.Rows(0)
            End If
        Else
        End If
        ' The company e-mail is kept in tabreg as type 29, subtype 1, in comentario; it is saved
        ' only when the box holds more than four characters, inserted when no such row exists and
        ' otherwise overwritten in the first row found, by its acesso key.
        If Len(FrmEnderecox.txteMail.Text) > 4 Then
            '/ Email da Empresa será incluído ou alterado na tabela 29 - 1
            Leitura_TabREG("0", "029", "001", "", "", "", "", "", "", "", "", "", "acesso")
            If xTabREG.Rows.Count = 0 Then
                wTabReg_OP1 = 29   '/ EMPRESA
                wTabReg_OP2 = 1   '/ EMAIL
                wTabReg_Ref1 = 0
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                ' For CStr(Now) in the form dd/mm/aaaa hh:mm:ss, characters 12–13 are hours and
                ' 15–16 minutes, so 14:37:05 gives "1437"; the text follows the machine's date
                ' format.
                wAgora = CStr(Now)
                wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) & Mid(wAgora, 15, 2))
                wTabReg_Registro = "0"
                wTabReg_data1i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2i = "0"
                wTabReg_data2f = "0"
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = nOS
                wTabReg_Comentario = FrmEnderecox.txteMail.Text
                ' Gravacao_TabREG writes the record described by the shared wTabReg_* fields, so
                ' every one of them is assigned just before the call rather than carried over from
                ' an earlier record.
                Gravacao_TabREG()
            Else
                xRow_REG = xTabREG.Rows(0)
                w1 = xRow_REG("acesso")
                SQLTEXTO = "UPDATE tabreg SET comentario = '" & Replace(RTrim(FrmEnderecox.txteMail.Text), "'", "''") & "' WHERE acesso = " & Str(w1)
                ' The existing row is updated directly through ACCESS_DATASET instead of adding a
                ' new record through Gravacao_TabREG.
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
            End If
        End If
        ' Fields shared by the five responsible-person records (type 24) are set once here; each
        ' block below changes only OP2 and the comentario layout before calling Gravacao_TabREG.
        wTabReg_OP1 = 24   '/ EMPRESAS RESPONSÁVEIS
        wAgora = CStr(Now)
        wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) & Mid(wAgora, 15, 2))
        '/ DATA
        Texto_Numero(FrmEmpRespx.txtDataInicio.Text)
        ' Reorders the start-date digits from ddmmaaaa to aaaammdd so data1i sorts by date; the
        ' checks below build the same text to compare with the stored data1i.
        wTabReg_data1i = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
        wTabReg_data2i = "0"
        wTabReg_data1f = "0"
        wTabReg_data2f = "0"
        wTabReg_Ref1 = 0
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0
        wTabReg_Motivo = 0
        wTabReg_campotxt16 = "0"
        wTabReg_campotxt24 = "0"
        wTabReg_OS = nOS
        ' OK decides whether each responsible record is written; on inclusion it is set to 1 once
        ' and, since the later blocks recompute it only on alteration, all five records are
        ' written.
        OK = 0
        If Opcao = "CAD_EMPRESA_INCLUIR" Then
            OK = 1
        End If
        ' On alteration the latest company-responsible record (ordered by data1i descending) is
        ' compared with the form; any difference, or no record at all, sets OK, while an empty
        ' name leaves OK at 0 unless the check further down sets it.
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            OK = 0
            If Trim(FrmEmpRespx.txtRespEmp_Nome.Text) <> "" Then
                Leitura_TabREG(0, "24", "1", "", "", "", "", "", "", "", "", "0", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    Texto_Numero(FrmEmpRespx.txtDataInicio.Text)
                    CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    If CampoNumero <> xRow_REG("data1i") Then
                        OK = 1
                    End If
                    ' The stored comentario is positional: name in characters 1–30, CPF in 31–41
                    ' and CAEPF in 101–114, matching the layout built below.
                    If RTrim(FrmEmpRespx.txtRespEmp_Nome.Text) <> RTrim(Mid(xRow_REG("comentario"), 1, 30)) Then
                        OK = 1
                    End If
                    Texto_Numero(FrmEmpRespx.txtRespEmp_CPF.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 31, 11)) Then
                        OK = 1
                    End If
                    If FrmEmpRespx.txtRespEmp_CAEPF.Text Is Nothing Then
                    Else
                        Texto_Numero(FrmEmpRespx.txtRespEmp_CAEPF.Text)
                        If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 101, 14)) Then
                            OK = 1
                        End If
                    End If
                Else
                    OK = 1
                End If
            End If
            ' The record is also rewritten when ww1(73) equals 73 or the eSocial transmitter box
            ' holds a non-zero number.
            If ww1(73) = 73 Or Val(FrmEmpESocialx.txtIdeTransmissor.Text) <> 0 Then
                OK = 1
            End If
        End If
        If OK = 1 Then
            wTabReg_OP2 = 1   '/ RESPONSAVEL EMPRESA
            If Trim(FrmEmpRespx.txtRespEmp_Nome.Text) <> "" Then
                wTabReg_OP2 = 301   '/ RESPONSAVEL EMPRESA
                wTabReg_OP2 = 1   '/ RESPONSAVEL EMPRESA
                ' Builds the positional comentario: name padded to 30, CPF padded to 11, padding
                ' to 100, then the CAEPF padded to 14 so it starts at character 101; a name over
                ' 30 characters gives Space a negative count, which raises an exception.
                Empresa_Texto = RTrim(FrmEmpRespx.txtRespEmp_Nome.Text) + Space(30 - Len(RTrim(FrmEmpRespx.txtRespEmp_Nome.Text)))
                '/ CPF
                Texto_Numero(FrmEmpRespx.txtRespEmp_CPF.Text)
                If Len(CampoNumero) < 11 Then
                    CampoNumero = CampoNumero + Space(11 - Len(CampoNumero))
                End If
                Empresa_Texto = Empresa_Texto + CampoNumero
                Texto_Numero(FrmEmpRespx.txtRespEmp_CAEPF.Text)
                If Len(CampoNumero) < 14 Then
                    CampoNumero = CampoNumero + Space(14 - Len(CampoNumero))
                End If
                Empresa_Texto = RTrim(Empresa_Texto) + Space(100 - Len(RTrim(Empresa_Texto))) + CampoNumero
                wTabReg_Comentario = Empresa_Texto

                ' Setting P1, the same variable as p1, lets the alteration log below be written
                ' even when no company column changed.
                P1 = 1
                ' campotxt24 carries the eSocial transmitter id, "0" when blank, and Ref1 the
                ' CAEPF type; campotxt24 is cleared after the write, while Ref1 keeps its value
                ' for the later records of this call.
                If Trim(FrmEmpESocialx.txtIdeTransmissor.Text) <> "" Then
                    wTabReg_campotxt24 = Trim(FrmEmpESocialx.txtIdeTransmissor.Text)
                Else
                    wTabReg_campotxt24 = "0"
                End If
                wTabReg_Ref1 = Val(wwsNew(66))
                Gravacao_TabREG()
                wTabReg_campotxt24 = ""
            Else
            End If
        End If
        ' The human-resources record (subtype 2) uses the same rules, comparing only the date, the
        ' name at 1–30 and the CPF at 31–41.
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            OK = 0
            If RTrim(FrmEmpRespx.txtRespRH_Nome.Text) <> "" Then
                Leitura_TabREG(0, "24", "2", "", "", "", "", "", "", "", "", "0", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    Texto_Numero(FrmEmpRespx.txtDataInicio.Text)
                    CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    If CampoNumero <> xRow_REG("data1i") Then
                        OK = 1
                    End If
                    If RTrim(FrmEmpRespx.txtRespRH_Nome.Text) <> RTrim(Mid(xRow_REG("comentario"), 1, 30)) Then
                        OK = 1
                    End If
                    Texto_Numero(FrmEmpRespx.txtRespRH_CPF.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 31, 11)) Then
                        OK = 1
                    End If
                Else
                    OK = 1
                End If
            End If
        End If
        If OK = 1 Then
            wTabReg_OP2 = 2   '/ RESPONSAVEL RECURSOS HUMANOS
            If RTrim(FrmEmpRespx.txtRespRH_Nome.Text) <> "" Then
                Empresa_Texto = RTrim(FrmEmpRespx.txtRespRH_Nome.Text) + Space(30 - Len(RTrim(FrmEmpRespx.txtRespRH_Nome.Text)))
                Texto_Numero(FrmEmpRespx.txtRespRH_CPF.Text)
                If Len(CampoNumero) < 11 Then
                    CampoNumero = CampoNumero + Space(11 - Len(CampoNumero))
                End If
                Empresa_Texto = Empresa_Texto + CampoNumero
                wTabReg_Comentario = Empresa_Texto
                P1 = 1
                Gravacao_TabREG()
            Else
            End If
        End If
        ' The physician record (subtype 3) also compares the CRM, read from character 42 over 20
        ' characters.
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            OK = 0
            If RTrim(FrmEmpRespx.txtRespMedico_Nome.Text) <> "" Then
                Leitura_TabREG(0, "24", "3", "", "", "", "", "", "", "", "", "0", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    Texto_Numero(FrmEmpRespx.txtDataInicio.Text)
                    CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    If CampoNumero <> xRow_REG("data1i") Then
                        OK = 1
                    End If
                    If RTrim(FrmEmpRespx.txtRespMedico_Nome.Text) <> RTrim(Mid(xRow_REG("comentario"), 1, 30)) Then
                        OK = 1
                    End If
                    Texto_Numero(FrmEmpRespx.txtRespMedico_CPF.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 31, 11)) Then
                        OK = 1
                    End If
                    Texto_Numero(FrmEmpRespx.txtRespMedico_CRM.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 42, 20)) Then
                        OK = 1
                    End If
                Else
                    OK = 1
                End If
            End If
        End If
        ' There is no name test here, so on inclusion this record is written even with an empty
        ' name; the text is padded to 41 so the CRM starts at character 42.
        If OK = 1 Then
            wTabReg_OP2 = 3   '/ RESPONSAVEL MEDICO
            Empresa_Texto = RTrim(FrmEmpRespx.txtRespMedico_Nome.Text) + Space(30 - Len(RTrim(FrmEmpRespx.txtRespMedico_Nome.Text)))
            Texto_Numero(FrmEmpRespx.txtRespMedico_CPF.Text)
            If Len(CampoNumero) < 11 Then
                CampoNumero = CampoNumero + Space(11 - Len(CampoNumero))
            End If
            Empresa_Texto = Empresa_Texto + CampoNumero
            If Len(Empresa_Texto) < 41 Then
                Empresa_Texto = Empresa_Texto + Space(41 - Len(Empresa_Texto))
            End If
            Empresa_Texto = Empresa_Texto + FrmEmpRespx.txtRespMedico_CRM.Text
            wTabReg_Comentario = Empresa_Texto
            P1 = 1
            Gravacao_TabREG()
        End If
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            OK = 0
            If RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text) <> "" Then
                Leitura_TabREG(0, "24", "4", "", "", "", "", "", "", "", "", "", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    '/ DATA
                    Texto_Numero(FrmEmpRespx.txtDataInicio.Text)
                    CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    If CampoNumero <> xRow_REG("data1i") Then
                        OK = 1
                    End If
                    '/ NOME
                    If RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text) <> RTrim(Mid(xRow_REG("comentario"), 1, 30)) Then
                        OK = 1
                    End If
                    '/ CPF
                    Texto_Numero(FrmEmpRespx.txtRespEngenheiro_CPF.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 31, 11)) Then
                        OK = 1
                    End If
                    '/ CREA
                    Texto_Numero(FrmEmpRespx.txtRespEngenheiro_CREA.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 42, 20)) Then
                        OK = 1
                    End If
                Else
                    OK = 1
                End If
            End If
        End If
        ' Under alteration OK is 1 only with a name, so the "???" placeholder appears only for an
        ' engineer record written on inclusion without a name; the CREA follows the CPF directly,
        ' at character 42 when the name fits 30 characters.
        If OK = 1 Then
            wTabReg_OP2 = 4  '/ RESPONSAVEL ENGENHEIRO
            If RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text) = "" Then
                Empresa_Texto = "???"
            Else
                Empresa_Texto = RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text) + Space(30 - Len(RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text)))
            End If
            Texto_Numero(FrmEmpRespx.txtRespEngenheiro_CPF.Text)
            If Len(CampoNumero) < 11 Then
                CampoNumero = CampoNumero + Space(11 - Len(CampoNumero))
            End If
            Empresa_Texto = Empresa_Texto + CampoNumero
            Empresa_Texto = Empresa_Texto + FrmEmpRespx.txtRespEngenheiro_CREA.Text
            wTabReg_Comentario = Empresa_Texto
            P1 = 1
            Gravacao_TabREG()
        End If
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            OK = 0
            If RTrim(FrmEmpRespx.txtRespContador_Nome.Text) <> "" Then
                Leitura_TabREG(0, "24", "5", "", "", "", "", "", "", "", "", "", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    '/ DATA
                    Texto_Numero(FrmEmpRespx.txtDataInicio.Text)
                    CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    If CampoNumero <> xRow_REG("data1i") Then
                        OK = 1
                    End If
                    '/ NOME
                    If RTrim(FrmEmpRespx.txtRespContador_Nome.Text) <> RTrim(Mid(xRow_REG("comentario"), 1, 30)) Then
                        OK = 1
                    End If
                    '/ CPF
                    Texto_Numero(FrmEmpRespx.txtRespContador_CPF.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 31, 11)) Then
                        OK = 1
                    End If
                    '/ CRC
                    Texto_Numero(FrmEmpRespx.txtRespContador_CRC.Text)
                    If RTrim(CampoNumero) <> RTrim(Mid(xRow_REG("comentario"), 42, 20)) Then
                        OK = 1
                    End If
                Else
                    OK = 1
                End If
            End If
        End If
        ' The accountant record (subtype 5) follows the engineer layout, with the CRC from
        ' character 42.
        If OK = 1 Then
            wTabReg_OP2 = 5  '/ RESPONSAVEL CONTADOR
            Empresa_Texto = RTrim(FrmEmpRespx.txtRespContador_Nome.Text) + Space(30 - Len(RTrim(FrmEmpRespx.txtRespContador_Nome.Text)))
            '/ CPF
            Texto_Numero(FrmEmpRespx.txtRespContador_CPF.Text)
            If Len(CampoNumero) < 11 Then
                CampoNumero = CampoNumero + Space(11 - Len(CampoNumero))
            End If
            Empresa_Texto = Empresa_Texto + CampoNumero
            '/ CRC
            Empresa_Texto = Empresa_Texto + FrmEmpRespx.txtRespContador_CRC.Text
            wTabReg_Comentario = Empresa_Texto
            P1 = 1
            Gravacao_TabREG()
        End If
        ' When ww0(54) equals 54 the eSocial company data is saved as type 101, subtype 1, with
        ' the information date reordered to aaaammdd in data1i.
        If ww0(54) = 54 Then
            wTabReg_OP1 = 101   '/ DADOS ESOCIAL
            wTabReg_OP2 = 1   '/ REGISTRAR EVENTO S-1000
            wTabReg_Ref2 = 0 '/ Numero da tabela temporária SQL
            wTabReg_Ref3 = 0 '/ Número do FUNCIONÁRIO
            Texto_Numero(FrmEmpESocialx.txtDataInfo.Text)
            wTabReg_data1i = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            ' campotxt16 packs 16 characters: class 2, '-', legal nature 5, '-', cooperative 1,
            ' '-', then construction, apprentice, tax relief, electronic record and environment,
            ' one character each; its first two characters are also kept in Fixo_ClassTributaria.
            wTabReg_campotxt16 = Mid(FrmEmpESocialx.lblEsocial_Tab08_ClassTrib2.Text, 1, 2) + "-" +
                                Mid(FrmEmpESocialx.lblEsocial_Tabela_Natureza_Juridica2.Text, 1, 5) + "-" +
                                Mid(FrmEmpESocialx.lblIndCooperativa.Text, 1, 1) + "-" +
                                Mid(FrmEmpESocialx.lblIndConstrutora.Text, 1, 1) +
                                Mid(FrmEmpESocialx.lblIndAprendiz.Text, 1, 1) +
                                Mid(FrmEmpESocialx.lblIndDesoneracao2.Text, 1, 1) +
                                Mid(FrmEmpESocialx.lblIndRegEletronico.Text, 1, 1) +
                                Mid(FrmEmpESocialx.lblAmbiente.Text, 1, 1)
            Fixo_ClassTributaria = Mid(wTabReg_campotxt16, 1, 2)
            ' RAT and FAP process labels are stored as "NÃO" when they begin with it, otherwise in
            ' full; RAT goes to campotxt24 and FAP opens comentario, padded to 30.
            If Mid(FrmEmpESocialx.lblProcessoRAT.Text, 1, 3) = "NÃO" Then
                wTabReg_campotxt24 = ("NÃO")
            Else
                wTabReg_campotxt24 = FrmEmpESocialx.lblProcessoRAT.Text
            End If
            If Mid(FrmEmpESocialx.lblProcessoFAP.Text, 1, 3) = "NÃO" Then
                wTabReg_Comentario = ("NÃO")
            Else
                wTabReg_Comentario = FrmEmpESocialx.lblProcessoFAP.Text
            End If
            wTabReg_Comentario = RTrim(wTabReg_Comentario) + Space(30 - Len(RTrim(wTabReg_Comentario)))
            ' For an exempt company comentario gains the entity type at 31–40, the ordinance at
            ' 41–80, issue, expiry and publication dates in aaaammdd at 81–90, 91–100 and 101–110,
            ' and the gazette page from 111.
            If FrmEmpESocialx.chkEmpresaIsenta.Checked = True Then
                '/ TIPO DE ENTIDADE
                wwsNew(1) = Mid(FrmEmpESocial2x.lblIsenta_Quem2.Text, 1, 4)
                wwsNew(1) = RTrim(wwsNew(1)) + Space(10 - Len(RTrim(wwsNew(1))))
                wTabReg_Comentario = wTabReg_Comentario + wwsNew(1)
                '/ PORTARIA
                wwsNew(1) = FrmEmpESocial2x.txtIsenta_Portaria.Text
                wwsNew(1) = RTrim(wwsNew(1)) + Space(40 - Len(RTrim(wwsNew(1))))
                wTabReg_Comentario = wTabReg_Comentario + wwsNew(1)
                '/ DATA EMISSÃO
                Texto_NumeroTotal(FrmEmpESocial2x.txtIsenta_DataEmissao.Text)
                CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                wTabReg_Comentario = wTabReg_Comentario + RTrim(CampoNumero) + Space(10 - Len(RTrim(CampoNumero)))
                '/ DATA VENCIMENTO
                Texto_NumeroTotal(FrmEmpESocial2x.txtIsenta_DataVencimento.Text)
                CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                wTabReg_Comentario = wTabReg_Comentario + RTrim(CampoNumero) + Space(10 - Len(RTrim(CampoNumero)))
                '/ DATA DOU
                Texto_NumeroTotal(FrmEmpESocial2x.txtIsenta_DataPublicacao.Text)
                CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                wTabReg_Comentario = wTabReg_Comentario + RTrim(CampoNumero) + Space(10 - Len(RTrim(CampoNumero)))
                '/ PÁGINA DOU
                wTabReg_Comentario = wTabReg_Comentario + RTrim(FrmEmpESocial2x.txtIsenta_PaginaDOU.Text)

            End If
            ' Padding to 150 places the educational-entity flag at character 151; the padding to
            ' 152 puts the temporary-work flag at 153, and the padding to 160 starts the
            ' apprentice CNPJ at 161.
            wTabReg_Comentario = RTrim(wTabReg_Comentario) + Space(150 - Len(RTrim(wTabReg_Comentario)))
            If FrmEmpESocialx.chkIndEntidadeEducativa.Checked = True Then
                wTabReg_Comentario = wTabReg_Comentario + "S"
            Else
                wTabReg_Comentario = wTabReg_Comentario + "N"
            End If
            wTabReg_Comentario = RTrim(wTabReg_Comentario) + Space(152 - Len(RTrim(wTabReg_Comentario)))
            If FrmEmpESocialx.chkIndTrabTemporario.Checked = True Then
                wTabReg_Comentario = wTabReg_Comentario + "S"
            Else
                wTabReg_Comentario = wTabReg_Comentario + "N"
            End If
            wTabReg_Comentario = RTrim(wTabReg_Comentario) + Space(160 - Len(RTrim(wTabReg_Comentario))) +
                                FrmEmpESocialx.txtCNPJaprendiz.Text
            ' Inclusion always writes the record; alteration writes it only when one of the three
            ' texts differs from wwsNew(191) to (193), which this routine does not set, or the
            ' environment character is "1", and always shows the notice about sending the change
            ' to eSocial.
            If Opcao = "CAD_EMPRESA_INCLUIR" Then
                Gravacao_TabREG()
            ElseIf Opcao = "CAD_EMPRESA_ALTERAR" Then
                If RTrim(wTabReg_campotxt16) <> RTrim(wwsNew(191)) Or
                        RTrim(wTabReg_campotxt24) <> RTrim(wwsNew(192)) Or
                        RTrim(wTabReg_Comentario) <> RTrim(wwsNew(193)) Or
                        Mid(FrmEmpESocialx.lblAmbiente.Text, 1, 1) = "1" Then
                    Gravacao_TabREG()
                End If
                MsgBox("Alteração em informações da Empresa precisam ser enviadas para o eSocial - s1000 e s1020",
                       vbInformation, "Mensagem 14354: eSocial - Consulte nosso Suporte")
                Texto_Numero(FrmEmpESocialx.txtDataInfo.Text)
                w1s = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            End If
        End If
        ' The log uses code 1-E-2 for an inclusion and 1-E-1 for an alteration; the alteration
        ' entry is written only when P1 is 1, that is when a company column changed or a
        ' responsible record was written.
        If Opcao = "CAD_EMPRESA_INCLUIR" Then
            Empresa_Texto = "Cadastro de Nova Empresa: " & Empresa_Codigo
            wwTimer3x = "1-E-2"
            Empresa_Texto = Empresa_Texto & " - " & FrmEmpDadosIniciaisx.txtNome.Text
            Gravacao_LOG(wwTimer3x, 0, Empresa_Texto)
        ElseIf Opcao = "CAD_EMPRESA_ALTERAR" And P1 = 1 Then
            Empresa_Texto = "Alteracao de Cadastro da Empresa: " & Empresa_Codigo
            wwTimer3x = "1-E-1"
            Empresa_Texto = Empresa_Texto & " - " & RTrim(FrmEmpDadosIniciaisx.txtNomeFantasia.Text)
            Empresa_Texto = Empresa_Texto & "   Campo Alterados = "
            ' Each flagged field number is appended through ZeroAntes with width 2 plus " - ", and
            ' the Mid drops the last three characters: flags 3 and 8 give "Campo Alterados = 03 -
            ' 08", and with no flags the trailing " = " goes, leaving "Campo Alterados".
            For z = 1 To 99
                If Campo_Alterado(z) = 1 Then
                    ZeroAntes(z, 2)
                    Empresa_Texto = Empresa_Texto & CampoZero & " - "
                Else
                End If
            Next z
            Empresa_Texto = Mid(Empresa_Texto, 1, Len(Empresa_Texto) - 3)
            Gravacao_LOG(wwTimer3x, 0, Empresa_Texto)
            ' When ww1(14) or ww1(26) is set, eSocial_Base_Lannelor_Zerada runs first, then
            ' eSocial_Ambiente is set to 1, both flags are cleared and
            ' eSocial_Leitura_Tabreg_op1_101 runs.
            If ww1(14) = 14 Or ww1(26) = 26 Then
                '/ GRAVAR BASES VALIDADAS PARA O FLEXGRID e TABREG
                eSocial_Base_Lannelor_Zerada()
                eSocial_Ambiente = 1
                ww1(14) = 0
                ww1(26) = 0
                eSocial_Leitura_Tabreg_op1_101()
            Else
            End If
        End If
        ' The opening date, when filled in, is written on each save in both modes as type 39 with
        ' OP2 0, its date reordered to aaaammdd and an empty comentario.
        If Trim(FrmEmpDadosIniciaisx.txtDataAbertura.Text) <> "" Then
            wTabReg_OP1 = 39   '/ EMPRESA
            wTabReg_OP2 = 0
            wAgora = CStr(Now)
            wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) & Mid(wAgora, 15, 2))
            '/ DATA
            Texto_Numero(FrmEmpDadosIniciaisx.txtDataAbertura.Text)
            wTabReg_data1i = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            wTabReg_data2i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2f = "0"
            wTabReg_Ref1 = 0
            wTabReg_Ref2 = 0
            wTabReg_Ref3 = 0
            wTabReg_Motivo = 0
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""
            wTabReg_OS = nOS
            Gravacao_TabREG()
        End If
        ' Pairs with Frm200_Mensagem1 at the start; the ELLocal pop is clamped so the stack index
        ' never goes below zero.
        Frm200_Mensagem2()
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
