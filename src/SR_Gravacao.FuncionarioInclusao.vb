' Builds and runs the SQL INSERT that adds a new employee row to tabcad from three employee forms,
' then logs the inclusion and queues an eSocial event. Fixed-width slices of list items on
' FrmFun2x, text boxes on FrmFunDadosFixosx and FrmFunDOCx, and lookups of the union, employer and
' cost-center rows feed local LE_ strings and slots of the shared Declara.wwsNew array. Most
' values are written twice, once for a column and once for its "w" twin. SubRot.Texto_Numero and
' SubRot.ZeroAntes hand back results through Declara.CampoNumero and Declara.CampoZero, so each
' read must follow its own call with no other such call in between. The name is pushed on
' Declara.LocalPro at entry and popped at the end, after the database is closed.
Option Strict Off
Option Explicit On
Partial Module SR_Gravacao
    ''' <summary>
    ''' Each list is read by setting SelectedIndex directly, so ListOutros needs at least 3 items,
    ''' ListVariavel1 4, ListVariavel2 5, ListVariavel3 3 and ListEsocial 1, or the assignment
    ''' throws; Declara.xRow_EMP must already hold the employer row.
    ''' </summary>
    Public Sub Gravacao_Funcionario_Inclusao()
        Dim LE_SINDICATO_NUM As String
        Dim LE_CADASTRO_NUM As String
        Dim LE_CPF As String
        Dim LE_PIS_NUM As String
        Dim LE_PIS_DATA As String
        Dim LE_ADMIS_DATA As String
        Dim LE_DESLIGA_AVISODATA As String
        Dim LE_DESLIGA_DATA As String
        Dim LE_DESLIGA_AVISO As String
        Dim LE_DESLIGA_SAQUEcpc As String
        Dim LE_DESLIGA_SAQUEdata As String
        Dim LE_ESTADO_CIV As String
        Dim LE_IDENTIDAD_NUM As String
        Dim LE_IDENTIDAD_DAT As String
        Dim LE_ESTADO As String
        Dim LE_NOME_MAE As String
        Dim LE_NAIS_LOCAL As String
        Dim LE_NAIS_ESTADO As String
        Dim LE_HORA_TIPO As String
        Dim LE_DEFEC_CODIGO As String
        Dim LE_LOCAL_TRABA As String
        Dim LE_TIPOCNPJ As String
        Dim LE_TIPOCNPJw As String
        Dim LE_TABAPONTA As String

        Dim w11 As Integer
        Dim w22 As Integer

        ' The depth counter and LocalPro slot form a call trail; the matching decrement at the end
        ' must be reached on every normal exit or the trail drifts.
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "Gravacao_Funcionario_Inclusao"


        ' The reads below replace these values; the defaults only show through if a read is moved
        ' or removed.
        LE_SINDICATO_NUM = "0"
        LE_CADASTRO_NUM = "0"
        LE_CPF = "0"
        LE_PIS_NUM = "0"
        LE_PIS_DATA = "0"
        LE_ADMIS_DATA = "0"
        LE_DESLIGA_AVISODATA = "0"
        LE_DESLIGA_DATA = "0"
        LE_DESLIGA_AVISO = "N"
        LE_DESLIGA_SAQUEcpc = "0"
        LE_DESLIGA_SAQUEdata = "0"
        LE_ESTADO_CIV = "0"
        LE_IDENTIDAD_NUM = "0"
        LE_IDENTIDAD_DAT = "0"
        LE_ESTADO = "A"
        LE_NOME_MAE = "0"
        LE_NAIS_LOCAL = "0"
        LE_NAIS_ESTADO = "0"
        LE_LOCAL_TRABA = "0"
        LE_DEFEC_CODIGO = "0"
        LE_TABAPONTA = "0"
        LE_TIPOCNPJ = "0"
        LE_TIPOCNPJw = "0"
        LE_HORA_TIPO = "M"


        LE_CADASTRO_NUM = Declara.FrmFun2x.txtREG.Text

        ' Selecting an index makes that item the list's Text, and each Mid position assumes the
        ' item's fixed-width layout; here the first 3 characters of item 0 become LE_TIPOCNPJ,
        ' later written to the vinculo column.
        Declara.FrmFun2x.ListOutros.SelectedIndex = 0
        LE_TIPOCNPJ = Mid(Declara.FrmFun2x.ListOutros.Text, 1, 3)

        Declara.FrmFun2x.ListOutros.SelectedIndex = 1
        LE_TIPOCNPJw = Mid(Declara.FrmFun2x.ListOutros.Text, 1, 1)

        Declara.FrmFun2x.ListVariavel1.SelectedIndex = 0
        ' Despite its name, LE_NAIS_ESTADO ends up in the filial and filialw columns.
        LE_NAIS_ESTADO = Mid(Declara.FrmFun2x.ListVariavel1.Text, 1, 6)

        Declara.FrmFun2x.ListVariavel1.SelectedIndex = 1
        ' The first 16 characters are also the key used for the cost-center lookup further down.
        LE_LOCAL_TRABA = Mid(Declara.FrmFun2x.ListVariavel1.Text, 1, 16)

        ' With mPara1(2) = "N" the cost-center code is forced to "000" and the TabCC lookup below
        ' is skipped.
        If Declara.mPara1(2) = "N" Then LE_LOCAL_TRABA = "000"

        Declara.FrmFun2x.ListVariavel1.SelectedIndex = 2
        LE_DEFEC_CODIGO = Mid(Declara.FrmFun2x.ListVariavel1.Text, 1, 6)

        Declara.FrmFun2x.ListVariavel1.SelectedIndex = 3
        LE_DESLIGA_SAQUEdata = Mid(Declara.FrmFun2x.ListVariavel1.Text, 1, 6)

        Declara.FrmFun2x.ListVariavel2.SelectedIndex = 0
        LE_SINDICATO_NUM = Mid(Declara.FrmFun2x.ListVariavel2.Text, 1, 6)

        Declara.FrmFun2x.ListVariavel2.SelectedIndex = 1
        LE_IDENTIDAD_NUM = Mid(Declara.FrmFun2x.ListVariavel2.Text, 1, 6)

        Declara.FrmFun2x.ListVariavel2.SelectedIndex = 2
        ' Characters 13 to 27 of item 2 are normalized by Texto_Numero and written to salario and
        ' salariow.
        LE_TABAPONTA = Mid(Declara.FrmFun2x.ListVariavel2.Text, 13, 15)
        SubRot.Texto_Numero(LE_TABAPONTA)
        LE_TABAPONTA = Declara.CampoNumero

        Declara.FrmFun2x.ListVariavel2.SelectedIndex = 3
        ' Val returns 0 for blank or non-numeric text, so a malformed item gives 0 hours rather
        ' than an error; Str later writes these with a leading space, so 220 is stored as " 220".
        w11 = Val(Mid(Declara.FrmFun2x.ListVariavel2.Text, 24, 3))


        ' Same item as above, characters 28-29, giving the weekly hours for horastrabsemana.
        Declara.FrmFun2x.ListVariavel2.SelectedIndex = 3
        w22 = Val(Mid(Declara.FrmFun2x.ListVariavel2.Text, 28, 2))

        Declara.FrmFun2x.ListVariavel2.SelectedIndex = 4
        LE_HORA_TIPO = Mid(Declara.FrmFun2x.ListVariavel2.Text, 18, 1)

        Declara.FrmFun2x.ListVariavel3.SelectedIndex = 0
        ' The normalized slice goes to periculosidade; an empty result is replaced by "0" so the
        ' column never receives an empty string.
        LE_DESLIGA_SAQUEcpc = Mid(Declara.FrmFun2x.ListVariavel3.Text, 17, 5)
        SubRot.Texto_Numero(LE_DESLIGA_SAQUEcpc)
        LE_DESLIGA_SAQUEcpc = Declara.CampoNumero


        If RTrim(LE_DESLIGA_SAQUEcpc) = "" Then
            LE_DESLIGA_SAQUEcpc = "0"
        End If

        Declara.FrmFun2x.ListVariavel3.SelectedIndex = 1
        ' Although named for the mother's name, this is the numeric slice written to
        ' insalubridade; the mother's name itself comes from txtNomeMae.
        LE_NOME_MAE = Mid(Declara.FrmFun2x.ListVariavel3.Text, 17, 5)
        SubRot.Texto_Numero(LE_NOME_MAE)
        LE_NOME_MAE = Declara.CampoNumero


        If RTrim(LE_NOME_MAE) = "" Then
            LE_NOME_MAE = "0"
        End If

        Declara.FrmFun2x.ListVariavel3.SelectedIndex = 2
        ' Written to riscovida and riscovidaw, with the same empty-to-"0" rule.
        LE_NAIS_LOCAL = Mid(Declara.FrmFun2x.ListVariavel3.Text, 17, 5)
        SubRot.Texto_Numero(LE_NAIS_LOCAL)
        LE_NAIS_LOCAL = Declara.CampoNumero


        If RTrim(LE_NAIS_LOCAL) = "" Then
            LE_NAIS_LOCAL = "0"
        End If

        ' First character of the employment list, written to emprego1.
        LE_DESLIGA_AVISO = Mid(Declara.FrmFunDadosFixosx.ListEmprego.Text, 1, 1)
        LE_CPF = Declara.FrmFunDadosFixosx.txtCPF.Text

        LE_PIS_NUM = Declara.FrmFunDOCx.txtdoc_PIS.Text
        ' Dates are typed as DDMMYYYY; after normalization the three Mid calls reorder them to
        ' YYYYMMDD.
        SubRot.Texto_Numero(Declara.FrmFunDOCx.txtdoc_PISdata.Text)

        LE_PIS_DATA = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)

        ' Any result not exactly 8 characters becomes "0"; a 6-digit DDMMYY entry, for instance,
        ' reorders to 6 characters and is rejected.
        If Len(LE_PIS_DATA) <> 8 Then
            LE_PIS_DATA = "0"
        End If

        SubRot.Texto_Numero(Declara.FrmFunDadosFixosx.txtDataAdmissao.Text)

        ' The admission and birth dates get no length check, so whatever the reordering yields is
        ' written, including an empty string.
        LE_ADMIS_DATA = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)

        SubRot.Texto_Numero(Declara.FrmFunDadosFixosx.txtDataNasc.Text)
        ' LE_DESLIGA_DATA holds the birth date and fills datanascimento.
        LE_DESLIGA_DATA = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)

        SubRot.Texto_Numero(Declara.FrmFunDOCx.txtdoc_CTPSData.Text)
        ' The work-card date is kept in LE_DESLIGA_AVISODATA and written to ctps_data.
        LE_DESLIGA_AVISODATA = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)

        If Len(RTrim(LE_DESLIGA_AVISODATA)) <> 8 Then LE_DESLIGA_AVISODATA = "0"
        SubRot.Texto_Numero(Declara.FrmFunDOCx.txtdoc_IDData.Text)
        LE_IDENTIDAD_DAT = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)

        If Len(LE_IDENTIDAD_DAT) <> 8 Then LE_IDENTIDAD_DAT = "0"
        ' Characters 5 to 7 of ListSangue are written to the sangue column.
        LE_ESTADO_CIV = Mid(Declara.FrmFunDadosFixosx.ListSangue.Text, 5, 3)

        Declara.FrmFun2x.ListOutros.SelectedIndex = 2
        'pega os dados do estado acima
        Declara.wwsNew(31) = Mid(Declara.FrmFun2x.ListOutros.Text, 1, 3)

        ' A zero or blank code in the first 3 characters (Val gives 0 for both) sets every slot
        ' 31-39 to "0"; otherwise the slices are taken from item 2. Slots 31-37 fill the banco_
        ' columns and their w twins in the INSERT.
        If Val(Declara.wwsNew(31)) <> 0 Then
            'Dat Saida"  =[XX] 5p
            Declara.wwsNew(32) = Mid(Declara.FrmFun2x.ListOutros.Text, 41, 5)

            'Tp Movimento=[X]
            Declara.wwsNew(33) = Mid(Declara.FrmFun2x.ListOutros.Text, 47, 1)

            'Tp Saida    =[X]
            Declara.wwsNew(34) = Mid(Declara.FrmFun2x.ListOutros.Text, 60, 1)

            'N.Adm ou Data =[XX] 71
            Declara.wwsNew(35) = Mid(Declara.FrmFun2x.ListOutros.Text, 71, 12)

            'Flg Adm     =[X]
            Declara.wwsNew(36) = Mid(Declara.FrmFun2x.ListOutros.Text, 84, 1)

            'C.Custo     =[X]
            Declara.wwsNew(37) = Mid(Declara.FrmFun2x.ListOutros.Text, 86, 1)

            'Cod.Lotacao =[.......]
            Declara.wwsNew(38) = Mid(Declara.FrmFun2x.ListOutros.Text, 98, 5)

            'Comentario  =[..........]
            Declara.wwsNew(39) = Mid(Declara.FrmFun2x.ListOutros.Text, 110, 5)

        Else
            Declara.wwsNew(31) = "0"
            Declara.wwsNew(32) = "0"
            Declara.wwsNew(33) = "0"
            Declara.wwsNew(34) = "0"
            Declara.wwsNew(35) = "0"
            Declara.wwsNew(36) = "0"
            Declara.wwsNew(37) = "0"
            Declara.wwsNew(38) = "0"
            Declara.wwsNew(39) = "0"
        End If

        ' Advance percentage. Values over 99 are divided by 100 and truncated, so 4000 becomes 40.
        ' A union value of zero or less falls back to the employer's value with the same reduction.
        ' If a union row exists but ELselSIND is not positive, wwsNew(40) is not assigned here and
        ' keeps its earlier value.
        SR_Leitura.Leitura_Unica_Encontra_SINDICATO(Val(LE_SINDICATO_NUM))
        If Declara.xTabSIND.Rows.Count = 0 Then
            If Declara.xRow_EMP("peradianta") > 99 Then
                Declara.wwsNew(40) = Str(Int(Declara.xRow_EMP("peradianta") / 100))
            Else
                Declara.wwsNew(40) = Str(Declara.xRow_EMP("peradianta"))
            End If
        Else
            If Declara.ELselSIND > 0 Then
                If Declara.xRow_SIND("peradianta") > 0 Then
                    If Declara.xRow_SIND("peradianta") > 99 Then
                        Declara.wwsNew(40) = Str(Int(Declara.xRow_SIND("peradianta") / 100))
                    Else
                        Declara.wwsNew(40) = Str(Declara.xRow_SIND("peradianta"))
                    End If
                Else
                    If Declara.xRow_EMP("peradianta") > 99 Then
                        Declara.wwsNew(40) = Str(Int(Declara.xRow_EMP("peradianta") / 100))
                    Else
                        Declara.wwsNew(40) = Str(Declara.xRow_EMP("peradianta"))
                    End If
                End If
            End If
        End If

        ' A blank reservist number is stored as "0" instead of an empty string.
        If RTrim(Declara.FrmFunDOCx.txtdoc_Reservista.Text) = "" Then
            Declara.wwsNew(41) = "0"
        Else
            Declara.wwsNew(41) = RTrim(Declara.FrmFunDOCx.txtdoc_Reservista.Text)
        End If

        ' Item 0's first 3 characters are the eSocial category; the same text decides the event
        ' code near the end.
        Declara.wwsNew(42) = "0"
        Declara.FrmFun2x.ListEsocial.SelectedIndex = 0
        Declara.wwsNew(42) = Mid(Declara.FrmFun2x.ListEsocial.Text, 1, 3)

        'Cart. Motorista -  CNH numero e data de emissao
        Declara.wwsNew(43) = "0"
        ' CNH number and date default to "0" and are replaced only when their boxes hold non-blank
        ' text.
        Declara.wwsNew(44) = "0"
        If RTrim(Declara.FrmFunDOCx.txtdoc_CNH.Text) <> "" Then
            Declara.wwsNew(43) = Declara.FrmFunDOCx.txtdoc_CNH.Text
        End If
        If RTrim(Declara.FrmFunDOCx.txtdoc_CNHdata.Text) <> "" Then
            Declara.wwsNew(44) = Declara.FrmFunDOCx.txtdoc_CNHdata.Text
            ' Unlike the other dates, this one is reordered straight from the text box without
            ' Texto_Numero, so it expects eight plain digits DDMMYYYY.
            Declara.wwsNew(44) = Mid(Declara.wwsNew(44), 5, 4) & Mid(Declara.wwsNew(44), 3, 2) & Mid(Declara.wwsNew(44), 1, 2)
        End If
        ' Only the text box changes here; pis_data was already computed from it above.
        If Declara.FrmFunDOCx.txtdoc_PISdata.Text = "0" Then Declara.FrmFunDOCx.txtdoc_PISdata.Text = "20000101"

        If Declara.mPara1(2) = "N" Then

        Else
            ' Rows(0) requires the lookup to find a row for LE_LOCAL_TRABA; xRow_CC is read later
            ' for the tomador only when mPara1(2) is "S".
            SR_Leitura.Leitura_TabCC("", LE_LOCAL_TRABA, "")
            Declara.xRow_CC = Declara.xTabCC.Rows(0)
        End If


        ' The 104 columns listed here must stay in the same order as the values appended below;
        ' many values go to columns unlike their variable names, so match by position, not by
        ' name.
        Declara.SQLTEXTO = "INSERT INTO tabcad (situacao, registro, empresa, filial, filialw, nome, nomeresumido"
        Declara.SQLTEXTO &= ", tiposal, tiposalw, localtrabalho, localtrabalhow, centrocusto, centrocustow, funcao, funcaow"
        Declara.SQLTEXTO &= ", salario, salariow, faixasal, faixasalw, periculosidade, periculosidadew, insalubridade, insalubridadeW, riscovida, riscovidaw, datanascimento, dataadmissao"
        Declara.SQLTEXTO &= ", dataats, datademissao, folhademissao, motivodemissao, dataavisoprevio, codigosaque, vinculo, ultfolhacalculada, selecao, indicacao"
        Declara.SQLTEXTO &= ", ctps_numero, ctps_serie, ctps_data, ctps_uf"
        Declara.SQLTEXTO &= ", grauinstrucao, nacionalidade, anochegada, emprego1, cpf, pis, pis_data, id_num, id_orgao, id_data"
        Declara.SQLTEXTO &= ", sindicato, sindicatow, nomemae, nomepai, contsindical, id_sindical, sexo, raca, deficiente, estadocivil, peradianta, peradiantaw"
        Declara.SQLTEXTO &= ", tituloeleitor, cidadenasc, estadonasc, sangue, pat, reservista_numero, reservista_cat"
        Declara.SQLTEXTO &= ", habmotor_numero, habmotor_data, habprofissional, horastrab, horastrabw, horastrabsemana, horastrabsemanaw, horario, horariow"
        Declara.SQLTEXTO &= ", tomador_cnpj, tomador_cnpj_tipo, tomadorw_cnpj, tomadorw_cnpj_tipo"
        Declara.SQLTEXTO &= ", banco_numero, banco_agencia, banco_agenciadv, banco_tipoconta, banco_conta, banco_contadac, banco_contac2"
        Declara.SQLTEXTO &= ", banco_numerow, banco_agenciaw, banco_agenciadvw, banco_tipocontaw, banco_contaw, banco_contadacw, banco_contac2w"
        Declara.SQLTEXTO &= ", esocial_tab01_categoria, esocial_tab01_categoriaw"
        Declara.SQLTEXTO &= ", agentenocivo, agentenocivow"
        Declara.SQLTEXTO &= ", datatransf, empresatransf, registrotransf"
        Declara.SQLTEXTO &= ") VALUES "

        ' The name is cut to 40 characters here; a longer name is kept in full through the TabREG
        ' record written after the insert.
        Declara.SQLTEXTO &= "('A','" & Aspas_SQL_Inclusao(LE_CADASTRO_NUM) & "','" & Declara.Empresa_Codigo & "','" & Aspas_SQL_Inclusao(LE_NAIS_ESTADO) & "','" & Aspas_SQL_Inclusao(LE_NAIS_ESTADO) & "','" & Aspas_SQL_Inclusao(Mid(Declara.FrmFunDadosFixosx.txtNome.Text, 1, 40)) & "','" & Aspas_SQL_Inclusao(Declara.FrmFunDadosFixosx.txtNomePeq.Text)
        ' tiposal gets LE_HORA_TIPO, localtrabalho LE_DEFEC_CODIGO, centrocusto LE_LOCAL_TRABA and
        ' funcao LE_IDENTIDAD_NUM, each twice.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(LE_HORA_TIPO) & "','" & Aspas_SQL_Inclusao(LE_HORA_TIPO) & "','" & Aspas_SQL_Inclusao(LE_DEFEC_CODIGO) & "','" & Aspas_SQL_Inclusao(LE_DEFEC_CODIGO) & "','" & Aspas_SQL_Inclusao(LE_LOCAL_TRABA) & "','" & Aspas_SQL_Inclusao(LE_LOCAL_TRABA) & "','" & Aspas_SQL_Inclusao(LE_IDENTIDAD_NUM) & "','" & Aspas_SQL_Inclusao(LE_IDENTIDAD_NUM)
        ' The last two values are datanascimento and dataadmissao.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(LE_TABAPONTA) & "','" & Aspas_SQL_Inclusao(LE_TABAPONTA) & "','0','0','" & Aspas_SQL_Inclusao(LE_DESLIGA_SAQUEcpc) & "','" & Aspas_SQL_Inclusao(LE_DESLIGA_SAQUEcpc) & "','" & Aspas_SQL_Inclusao(LE_NOME_MAE) & "','" & Aspas_SQL_Inclusao(LE_NOME_MAE) & "','" & Aspas_SQL_Inclusao(LE_NAIS_LOCAL) & "','" & Aspas_SQL_Inclusao(LE_NAIS_LOCAL) & "','" & Aspas_SQL_Inclusao(LE_DESLIGA_DATA) & "','" & Aspas_SQL_Inclusao(LE_ADMIS_DATA)
        ' dataats repeats the admission date; Str(0) yields " 0" with a leading space, unlike the
        ' literal '0' values.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(LE_ADMIS_DATA) & "','0','" & Str(0) & "','" & Str(0) & "','0','" & Str(0) & "','" & Aspas_SQL_Inclusao(LE_TIPOCNPJ) & "','" & Str(0) & "','" & Str(0) & "','" & Str(0)
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(RTrim(Declara.FrmFunDOCx.txtdoc_CTPSNum.Text)) & "','" & Aspas_SQL_Inclusao(RTrim(Declara.FrmFunDOCx.txtdoc_CTPSSerie.Text)) & "','" & Aspas_SQL_Inclusao(RTrim(LE_DESLIGA_AVISODATA)) & "','" & Aspas_SQL_Inclusao(RTrim(Declara.FrmFunDOCx.txtdoc_CTPSEstado.Text))
        ' anochegada is fixed at "0000"; every text value passes through Aspas_SQL_Inclusao so
        ' embedded quotes don't end the literal.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Mid(Declara.FrmFunDadosFixosx.ListGrauI.Text, 1, 2)) & "','" & Aspas_SQL_Inclusao(Mid(Declara.FrmFunDadosFixosx.ListNacionalidade.Text, 1, 2)) & "','0000','" & Aspas_SQL_Inclusao(LE_DESLIGA_AVISO) & "','" & Aspas_SQL_Inclusao(LE_CPF) & "','" & Aspas_SQL_Inclusao(LE_PIS_NUM) & "','" & Aspas_SQL_Inclusao(LE_PIS_DATA) & "','" & Aspas_SQL_Inclusao(Declara.FrmFunDOCx.txtdoc_IDNum.Text) & "','" & Aspas_SQL_Inclusao(Declara.FrmFunDOCx.txtdoc_IDOrgao.Text) & "','" & Aspas_SQL_Inclusao(LE_IDENTIDAD_DAT)

        ' The first digit of the disability list is offset by ww1(59) only when non-zero and then
        ' zero-padded to 4 digits; the padded text is read from CampoZero in the next statement,
        ' before ZeroAntes runs again.
        Declara.w1 = Val(Mid(Declara.FrmFunDadosFixosx.ListDeficiente.Text, 1, 1))
        If Declara.w1 > 0 Then
            Declara.w1 += Declara.ww1(59)
        End If
        SubRot.ZeroAntes(Declara.w1, 4)

        ' Both peradianta columns take wwsNew(40) as set by the union or employer lookup above,
        ' including Str's leading space.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(LE_SINDICATO_NUM) & "','" & Aspas_SQL_Inclusao(LE_SINDICATO_NUM) & "','" & Aspas_SQL_Inclusao(RTrim(Declara.FrmFunDadosFixosx.txtNomeMae.Text)) & "','" & Aspas_SQL_Inclusao(RTrim(Declara.FrmFunDadosFixosx.txtNomePai.Text)) & "','" & "N" & "','" & "0" & "','" & Aspas_SQL_Inclusao(Mid(Declara.FrmFunDadosFixosx.ListSexo.Text, 1, 1)) & "','" & Aspas_SQL_Inclusao(Mid(Declara.FrmFunDadosFixosx.ListRaca.Text, 1, 1)) & "','" & Aspas_SQL_Inclusao(Declara.CampoZero) & "','" & Aspas_SQL_Inclusao(Mid(Declara.FrmFunDadosFixosx.ListEstCivil.Text, 1, 1)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(40)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(40))

        ' cidadenasc and estadonasc get the placeholders "XXXXX" and "XX"; pat and reservista_cat
        ' are "0".
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Declara.FrmFunDOCx.txtdoc_Eleitor.Text) & "','" & "XXXXX" & "','" & "XX" & "','" & Aspas_SQL_Inclusao(LE_ESTADO_CIV) & "','" & "0" & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(41)) & "','" & "0"
        ' horario and horariow get LE_DESLIGA_SAQUEdata, the first 6 characters of ListVariavel1
        ' item 3.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Declara.wwsNew(43)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(44)) & "','" & Aspas_SQL_Inclusao(Declara.FrmFunDOCx.txtdoc_HabProf.Text) & "','" & Str(w11) & "','" & Str(w11) & "','" & Str(w22) & "','" & Str(w22) & "','" & Aspas_SQL_Inclusao(LE_DESLIGA_SAQUEdata) & "','" & Aspas_SQL_Inclusao(LE_DESLIGA_SAQUEdata)

        ' Any mPara1(2) other than "S" writes zeros for both tomador columns and their types.
        If Declara.mPara1(2) <> "S" Then
            Declara.SQLTEXTO &= "','" & "0" & "','" & "0" & "','" & "0" & "','" & "0"
        Else

            If Declara.xRow_CC.IsNull("tomador") = True Then
                Declara.wwsNew(71) = "0"
                Declara.wwsNew(72) = "1"
            Else
                Declara.wwsNew(71) = Declara.xRow_CC("tomador")
                Declara.wwsNew(72) = "1"
            End If
            ' A tomador of exactly 12 characters after trimming is typed "2", any other length
            ' "1"; a null tomador becomes "0" with type "1".
            If Len(RTrim(Declara.wwsNew(71))) = 12 Then Declara.wwsNew(72) = "2"

            Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Declara.wwsNew(71)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(72)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(71)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(72))
        End If


        ' Fills banco_numero through banco_contac2 with slots 31-37; the next statement repeats
        ' them for the w columns.
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Declara.wwsNew(31)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(32)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(33)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(34)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(35)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(36)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(37))
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Declara.wwsNew(31)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(32)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(33)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(34)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(35)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(36)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(37))

        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(Declara.wwsNew(42)) & "','" & Aspas_SQL_Inclusao(Declara.wwsNew(42))

        '-------------------------------------------------------------------------------------
        Declara.SQLTEXTO &= "','" & Aspas_SQL_Inclusao(LE_TIPOCNPJw) & "','" & Aspas_SQL_Inclusao(LE_TIPOCNPJw)

        ' The three transfer columns start at zero for a new employee.
        Declara.SQLTEXTO &= "','0','0','0"
        '-------------------------------------------------------------------------------------

        Declara.SQLTEXTO &= "')"


        ' The counter is raised only after the write call returns.
        SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabcad", "FOLHAnnn")
        Declara.QtdReg1_CAD = Declara.QtdReg1_CAD + 1

        Declara.FrmFun2x.ListDadosI.SelectedIndex = 0
        ' The log line combines the trimmed registration number with the full, untruncated name.
        Declara.ww1s = "Inclusao de Funcionario: " & RTrim(Declara.FrmFun2x.txtREG.Text) & " = " & Declara.FrmFunDadosFixosx.txtNome.Text
        Declara.w1 = Val(Declara.FrmFun2x.txtREG.Text)
        Gravacao_LOG(Declara.wwTimer3x, Declara.w1, Declara.ww1s)


        ' Only names longer than 40 characters get a TabREG entry, with the full text in the
        ' comment field.
        If Len(Declara.FrmFunDadosFixosx.txtNome.Text) > 40 Then

            Declara.wTabReg_Registro = LE_CADASTRO_NUM
            ' Converts Now to text and takes characters 12-13 and 15-16, which give HHmm when the
            ' culture formats it as dd/MM/yyyy HH:mm:ss.
            Declara.wTabReg_Hora = RTrim(Mid(System.DateTime.Now, 12, 2) & Mid(System.DateTime.Now, 15, 2))
            Declara.wTabReg_data1i = Declara.FolhaUSU_DataI
            Declara.wTabReg_data1f = "0"
            Declara.wTabReg_data2i = "0"
            Declara.wTabReg_data2f = "0"
            Declara.wTabReg_Motivo = 0
            Declara.wTabReg_Ref1 = 0
            Declara.wTabReg_campotxt16 = "0"
            Declara.wTabReg_campotxt24 = "0"
            Declara.wTabReg_OP1 = 1
            Declara.wTabReg_OP2 = 2
            Declara.wTabReg_Comentario = Declara.FrmFunDadosFixosx.txtNome.Text

            Gravacao_TabREG()

        End If



        ' Categories whose first 3 characters compare above "700" use event 2300, others 2200; the
        ' comparison is on text, so "701" gives 2300 and "700" gives 2200.
        Declara.eSocial_Flag1 = "2200"

        If Mid(Declara.FrmFun2x.ListEsocial.Text, 1, 3) > "700" Then Declara.eSocial_Flag1 = "2300"

        Declara.Acesso_TabCAD = Val(LE_CADASTRO_NUM)

        If Declara.eSocial_Flag1 <> "" Then
            ' The registration is padded to 6 digits and passed to Preenche_eSocial_ID_Inicial;
            ' wwsNew(1) is read after that call and handed to Gravacao_TabeSocial.
            SubRot.ZeroAntes(Declara.Acesso_TabCAD, 6)
            Declara.wwsNew(12) = Declara.CampoZero
            SR_Preenche.Preenche_eSocial_ID_Inicial(Declara.eSocial_Flag1, Declara.wwsNew(12))
            Gravacao_TabeSocial(Declara.wwsNew(1), "0", Declara.eSocial_Flag1, Declara.Acesso_TabCAD, "0", "I=" & Declara.HojeInvertido, "I")
            ' The flag is cleared so a later routine doesn't queue the same event again.
            Declara.eSocial_Flag1 = ""
        End If

        '---------

        Declara.db_Flag = 0

        ' Closes the database and resets nTabCAD once every write above has been made.
        SR_Leitura.ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Declara.nTabCAD = 0


        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")

        ' Pops the call trail, clamping at zero so an unbalanced count can't go negative.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then
            Declara.ELLocal = 0
        End If

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a '...' SQL literal; a value such as
    ''' it's becomes it''s.
    ''' </summary>
    Private Function Aspas_SQL_Inclusao(ByVal Texto As String) As String
        Return Replace(Texto, "'", "''")
    End Function

End Module
