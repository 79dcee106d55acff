' Builds the SQL for each register screen with ? placeholders in SQLTEXTO and passes it to
' Gravacao_BANCODADOS together with the values, in placeholder order. A failure is read back as
' ERRO = "E", and most routines write a line through Gravacao_LOG only when ERRO is not "E".
' Values come from open forms and shared variables such as xRow_EMP, xRow_CAD, FolhaUSU and Opcao.
' Helper calls hand results back through shared slots (CampoNumero, CampoZero, wwsNew(1)), so each
' helper must run right before its result is read. Fixed-width files are written as structures
' with FilePut on channels 30 and 31. The CAGED file is built over several calls, one per company,
' with its counters kept in module fields.
Partial Module SR_Gravacao

    '----------------------------------------------------------------------------------------------
    ' Gravações de registros (INSERT/UPDATE montados como nos demais Gravacao_*, executados por
    ' Gravacao_BANCODADOS) e os arquivos NIS, CAGED, cópia de segurança e o header de lote CNAB240.
    '----------------------------------------------------------------------------------------------

    Private Function Registros_Hora() As String
        ' Returns four digits of the current time, e.g. 14:07:59 gives "1407". It feeds the
        ' horausu and horagravacao columns.
        Return Format(Now, "HHmm")
    End Function

    Private Function Registros_Texto(ByVal wTexto As Object) As String
        ' Nothing and DBNull both become "", so columns fed through it never receive a null.
        If wTexto Is Nothing OrElse IsDBNull(wTexto) Then Return ""
        Return CStr(wTexto)
    End Function

    Private Function Registros_Data_Invertida(ByVal wTexto As String) As String
        ' The typed date is reduced by Texto_NumeroTotal into CampoNumero. Only an 8-character
        ' result is taken as ddmmyyyy and turned around, e.g. 15052024 gives 20240515. Any other
        ' length, an empty field included, returns "", and each caller replaces that with its own
        ' default.
        Texto_NumeroTotal(wTexto)
        If Len(CampoNumero) <> 8 Then Return ""
        Return Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
    End Function

    '----------------------------------------------------------------------------------------------
    ' LOG de operações: menu (wwTimer3x de quem chama), funcionário (0 = geral) e o texto.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_LOG(ByVal wMenu As String, ByVal wRegistro As Object, ByVal wTexto As String)
        Dim wGuardaErro As String = ERRO

        SQLTEXTO = "INSERT INTO tablog (datausu, horausu, usuario, registro, folha, menu, historico) VALUES (?,?,?,?,?,?,?)"
        ' Appending "" before Val turns a Nothing or DBNull registro into 0, the general entry.
        ' The user comes from AcessoFixo_TabUSU and the folha from FolhaUSU, so each log row is
        ' tied to the open payroll.
        Gravacao_BANCODADOS(SQLTEXTO, "tablog", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, Val(wRegistro & ""),
                            FolhaUSU, Registros_Texto(wMenu), Registros_Texto(wTexto))
        ' O LOG não muda o resultado da operação que está sendo registrada.
        ERRO = wGuardaErro
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Nova folha (Opcao CAD_FOLHA_NOVOMES) para a empresa de xRow_EMP: mês de FrmFolhax.lblFolha2
    ' (" AAAA / MM = nome") e tipo marcado; passa a ser a folha atual da empresa.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Nova_Folha()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Nova_Folha"

        Dim wFolha As Long
        Dim wTipo As String = "N"

        Texto_NumeroTotal(FrmFolhax.lblFolha2.Text)
        ' Only the first 6 digits are used. If CampoNumero begins with 202403, as the label format
        ' " 2024 / 03 = ..." gives, the new folha is 202403.
        wFolha = Val(Mid(CampoNumero, 1, 6))
        If FrmFolhax.chkTipo1.Checked = True Then wTipo = "1"
        ' Tipo A is tested last, so when both boxes are checked A wins over 1. With neither box
        ' checked the payroll type is N.
        If FrmFolhax.chkTipoA.Checked = True Then wTipo = "A"

        ' The new payroll starts with sequence 1, situacao X and zeroed seal fields.
        ' Gravacao_TabFolha_Lacrada_Reabre restores the same seal values.
        SQLTEXTO = "INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao, calculo_qtd, lacre_numero, lacre_data, lacre_hora, autenticacao) VALUES (?,?,1,'X',0,0,'0','0','0')"
        Gravacao_BANCODADOS(SQLTEXTO, "tabfolhas", "FOLHAnnn", wFolha, wTipo)

        If ERRO <> "E" Then
            SQLTEXTO = "UPDATE tabempresas SET folhaatual = ? ,folhatipo = ? ,folhaseq = 1 WHERE codigo = ?"
            ' The company is pointed at the new payroll only after the insert succeeded. This
            ' update goes to the folhafix base, while the payroll row went to FOLHAnnn.
            Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix", wFolha, wTipo, CLng(xRow_EMP("codigo")))
            ' The log shows month/year taken from the number, e.g. 202403 becomes 03/2024.
            Gravacao_LOG(wwTimer3x, 0, "Nova Folha " & Mid(CStr(wFolha), 5, 2) & "/" & Mid(CStr(wFolha), 1, 4) & " Tipo " & wTipo & " - Empresa " & Str(xRow_EMP("codigo")))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Data do pagamento (AAAAMMDD) nos totais da folha aberta.  Pelo menu (DATA_PG_FOLHA) vale
    ' para todos; no fechamento da folha só entra onde ainda não há data.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Data_Pagamento_Folha(ByVal wData As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Data_Pagamento_Folha"

        SQLTEXTO = "UPDATE tabtotal SET pagamento_data = ? WHERE folha = ? AND folhatipo = ? AND folhaseq = ?"
        ' Outside the DATA_PG_FOLHA menu, the date only fills totals whose date is null, empty or
        ' "0". A date set earlier through the menu therefore survives the closing.
        If Opcao <> "DATA_PG_FOLHA" Then SQLTEXTO = SQLTEXTO & " AND (pagamento_data IS NULL OR pagamento_data = '' OR pagamento_data = '0')"
        ' The update reaches only the open payroll: folha, type and sequence all come from the
        ' FolhaUSU variables.
        Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn", Registros_Texto(wData), FolhaUSU, Registros_Texto(FolhaUSU_Tipo), FolhaUSU_SEQ)
        ' Only the menu path logs, with wData shown as dd/mm/yyyy, e.g. 20240405 as 05/04/2024.
        If Opcao = "DATA_PG_FOLHA" Then Gravacao_LOG(wwTimer3x, 0, "Data do Pagamento da Folha: " & Mid(wData, 7, 2) & "/" & Mid(wData, 5, 2) & "/" & Mid(wData, 1, 4))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Reabertura da folha calculada (volta a Aberta Total, "X", a marca que o cálculo 5-2 aceita) e
    ' da folha fechada (tira o lacre e volta a Aberta, para ser recalculada).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabFolha_Calculo_Reabre()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabFolha_Calculo_Reabre"

        SQLTEXTO = "UPDATE tabfolhas SET situacao = 'X' WHERE acesso = ?"
        ' The row is picked by the acesso of xRow_Folha, which must hold the payroll being
        ' reopened.
        Gravacao_BANCODADOS(SQLTEXTO, "tabfolhas", "FOLHAnnn", CLng(xRow_Folha("acesso")))
        ' The in-memory situation follows the database only when the update succeeded.
        If ERRO <> "E" Then FolhaUSU_Situacao = "X"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Gravacao_TabFolha_Lacrada_Reabre()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabFolha_Lacrada_Reabre"

        ' Besides setting situacao to X, the seal number, date, time and authentication go back to
        ' the values Gravacao_Nova_Folha gives a new payroll.
        SQLTEXTO = "UPDATE tabfolhas SET situacao = 'X', lacre_numero = 0, lacre_data = '0', lacre_hora = '0', autenticacao = '0' WHERE acesso = ?"
        Gravacao_BANCODADOS(SQLTEXTO, "tabfolhas", "FOLHAnnn", CLng(xRow_Folha("acesso")))
        If ERRO <> "E" Then FolhaUSU_Situacao = "X"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Grupo de Usuários (FrmGrupoUSUx): nome e os menus liberados (wwsNew(1), 12 posições cada)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabGrupoUSU()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabGrupoUSU"

        Dim wValores As New List(Of Object)
        ' Only INC, DES and REA are recognised. Every other Opcao falls to the alteration branch,
        ' which needs Acesso_TabGrupoUSU set.
        If Opcao = "CAD_GRUPOUSU_INC" Then
            SQLTEXTO = "INSERT INTO tabgrupousu (situacao, nome, menu_codigo) VALUES ('A',?,?)"
            wValores.Add(Registros_Texto(RTrim(FrmGrupoUSUx.txtNome.Text))) : wValores.Add(Registros_Texto(wwsNew(1)))
            w1s = "Inclusão do Grupo de Usuários: "
        ElseIf Opcao = "CAD_GRUPOUSU_DES" Or Opcao = "CAD_GRUPOUSU_REA" Then
            SQLTEXTO = "UPDATE tabgrupousu SET situacao = ? WHERE acesso = ?"
            ' Deactivation writes D and reactivation writes A. The value list is filled per
            ' branch, so its length matches that branch's placeholders.
            wValores.Add(IIf(Opcao = "CAD_GRUPOUSU_DES", "D", "A")) : wValores.Add(Acesso_TabGrupoUSU)
            w1s = IIf(Opcao = "CAD_GRUPOUSU_DES", "Desativando", "Reativando") & " o Grupo de Usuários: "
        Else
            SQLTEXTO = "UPDATE tabgrupousu SET nome = ?, menu_codigo = ? WHERE acesso = ?"
            wValores.Add(Registros_Texto(RTrim(FrmGrupoUSUx.txtNome.Text))) : wValores.Add(Registros_Texto(wwsNew(1))) : wValores.Add(Acesso_TabGrupoUSU)
            w1s = "Alteração do Grupo de Usuários: "
        End If
        Gravacao_BANCODADOS(SQLTEXTO, "tabgrupousu", "folhafix", wValores.ToArray())
        ' The log names the group from the form's name field, also for deactivation and
        ' reactivation.
        If ERRO <> "E" Then Gravacao_LOG(wwTimer3x, 0, w1s & RTrim(FrmGrupoUSUx.txtNome.Text))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Pensionista (FrmPensaox) do funcionário de xRow_CAD.  Inclusão: código seguinte ao maior já
    ' usado (wws(0)); alteração: Acesso_TabPensao.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabPensao()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabPensao"

        Dim wCodigo As Long
        ' Screen dates become yyyymmdd. An unreadable one comes back "" and is then replaced: the
        ' start date by the open payroll's first day, the end and birth dates by "0".
        Dim wInicio As String = Registros_Data_Invertida(FrmPensaox.txtPensao_DataInicio.Text)
        Dim wFinal As String = Registros_Data_Invertida(FrmPensaox.txtPensao_DataFinal.Text)
        Dim wNasc As String = Registros_Data_Invertida(FrmPensaox.txtPensao_DataNascimento.Text)
        Dim wFormula As String = ""
        Dim wRelacao As String = ""
        Dim wLogTexto As String
        Dim wValores() As Object
        Dim z As Integer

        If wInicio = "" Then wInicio = FolhaUSU_DataI
        If wFinal = "" Then wFinal = "0"
        If wNasc = "" Then wNasc = "0"
        ' The formula's 6 digits (0 fixed value, 1 minimum wages, else its tabtab 99 acesso, which
        ' the calculation reads).
        If FrmPensaox.ListFormula.SelectedIndex >= 0 Then wFormula = Mid(FrmPensaox.ListFormula.Text, 1, 6)
        ' Only the first checked relationship counts, by its first 2 characters. With none checked
        ' the column gets "".
        For z = 0 To FrmPensaox.ListRelacionamento.Items.Count - 1
            If FrmPensaox.ListRelacionamento.GetItemChecked(z) Then wRelacao = Mid(FrmPensaox.ListRelacionamento.Items(z).ToString(), 1, 2) : Exit For
        Next
        ' The CPF keeps its digits as text. The fixed value, the number of minimum wages and the
        ' discount percentage are taken as numbers.
        Texto_NumeroTotal(FrmPensaox.txtPensao_CPF.Text) : w1s = CampoNumero
        Texto_NumeroTotal(FrmPensaox.txtPensao_ValorFixo.Text) : w2s = Val(CampoNumero)
        Texto_NumeroTotal(FrmPensaox.txtPensao_Qtd_SM.Text) : w3s = Val(CampoNumero)
        Texto_NumeroTotal(FrmPensaox.txtPensao_Desconto.Text) : w4s = Val(CampoNumero)

        If Opcao = "CAD_PEN_INC" Then
            ' Código = sequência (2) + registro (6): 01000123, 02000123 ...
            If Val(wws(0)) > 0 Then
                ' wws(0) must hold the highest code already used for this employee: 1000123 gives
                ' 2000123, the second pensioner of registro 123. With none used yet, 1000000 + 123
                ' gives 1000123.
                wCodigo = Val(wws(0)) + 1000000
            Else
                wCodigo = 1000000 + CLng(xRow_CAD("registro"))
            End If
            ' registro and centrocusto are written only on inclusion. An alteration leaves them
            ' unchanged and finds the row by pensionista_codigo.
            SQLTEXTO = "INSERT INTO tabpensao (registro, pensionista_codigo, nome, cpf, datanascimento, datainicial, datafinal, formula, valorfixo, qtdsm, perdesconto, relacionamento, centrocusto) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)"
            wValores = {CLng(xRow_CAD("registro")), wCodigo, Registros_Texto(RTrim(FrmPensaox.txtPensao_Nome.Text)), w1s, wNasc, wInicio, wFinal, Registros_Texto(wFormula),
                        Val(w2s), Val(w3s), Val(w4s), Registros_Texto(wRelacao), Registros_Texto(xRow_CAD("centrocustow") & "")}
            wLogTexto = "Inclusão de Pensionista: "
        Else
            ' For an alteration, Acesso_TabPensao is used as the pensionista_codigo, both in the
            ' WHERE clause and in the log text.
            wCodigo = Acesso_TabPensao
            SQLTEXTO = "UPDATE tabpensao SET nome = ?, cpf = ?, datanascimento = ?, datainicial = ?, datafinal = ?, formula = ?, valorfixo = ?, qtdsm = ?, perdesconto = ?, relacionamento = ? WHERE pensionista_codigo = ?"
            wValores = {Registros_Texto(RTrim(FrmPensaox.txtPensao_Nome.Text)), w1s, wNasc, wInicio, wFinal, Registros_Texto(wFormula), Val(w2s), Val(w3s), Val(w4s), Registros_Texto(wRelacao), wCodigo}
            wLogTexto = "Alteração de Pensionista: "
        End If
        Gravacao_BANCODADOS(SQLTEXTO, "tabpensao", "FOLHAnnn", wValores)
        ' The log goes under the employee's registro rather than 0.
        If ERRO <> "E" Then Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), wLogTexto & Str(wCodigo) & " - " & RTrim(FrmPensaox.txtPensao_Nome.Text))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Dependentes de FrmPensaoDEPx.ListDEP (acesso nas 6 primeiras posições) passam para a
    ' pensionista Acesso_TabPensao a partir da data informada.
    '----------------------------------------------------------------------------------------------
    Public Sub Grava_TabPensaoDEP()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Grava_TabPensaoDEP"

        Dim z As Integer
        Dim wAcesso As Long
        For z = 0 To FrmPensaoDEPx.ListDEP.Items.Count - 1
            ' Items whose first 6 characters do not give a positive number are skipped.
            wAcesso = Val(Mid(FrmPensaoDEPx.ListDEP.Items(z).ToString(), 1, 6))
            If wAcesso > 0 Then
                SQLTEXTO = "UPDATE tabdep SET pensionista = ? WHERE acesso = ?"
                ' Every listed dependant is updated to point to Acesso_TabPensao and logged on its
                ' own. The log line is written without testing ERRO.
                Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn", Acesso_TabPensao, wAcesso)
                Gravacao_LOG(wwTimer3x, Val(FrmPensaoDEPx.lblREG2.Text), "Dependente " & RTrim(FrmPensaoDEPx.ListDEP.Items(z).ToString()) & " vinculado à Pensionista " & RTrim(FrmPensaoDEPx.lblPensionista2.Text) & " a partir de " & FrmPensaoDEPx.txtData.Text)
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Responsável pelo SEFIP (um só registro em tabresp): FrmRespx e o endereço de FrmEnderecox.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabRESP()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabRESP"

        ' A checked CEI box gives type 2, otherwise 1.
        Dim wTipo As String = IIf(FrmRespx.chkCEI.Checked, "2", "1")
        Texto_NumeroTotal(FrmRespx.txtCNPJ.Text) : w1s = CampoNumero
        Texto_NumeroTotal(FrmEnderecox.txtCEP.Text) : w2s = CampoNumero

        ' Deleting every row before the insert keeps tabresp at a single responsible, whatever it
        ' held before.
        SQLTEXTO = "DELETE FROM tabresp"
        Gravacao_BANCODADOS(SQLTEXTO, "tabresp", "folhafix")
        SQLTEXTO = "INSERT INTO tabresp (tipo, cnpj, nome, contato, endereco, numero, complemento, bairro, cidade, estado, cep, ddd, fone, email) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        ' The CNPJ and CEP go as digits only. The bairro and cidade labels have their first 9
        ' characters dropped, which keeps the name; Gravacao_TabSIND instead reads the first 6
        ' characters of the same labels as a number.
        Gravacao_BANCODADOS(SQLTEXTO, "tabresp", "folhafix", wTipo, w1s, Registros_Texto(RTrim(FrmRespx.txtNome.Text)), Registros_Texto(RTrim(FrmRespx.txtContato.Text)),
                            Registros_Texto(RTrim(FrmEnderecox.txtEndereco.Text)), Registros_Texto(RTrim(FrmEnderecox.txtNumero.Text)), Registros_Texto(RTrim(FrmEnderecox.txtComplemento.Text)),
                            Registros_Texto(RTrim(Mid(FrmEnderecox.lblBairro1.Text, 10))), Registros_Texto(RTrim(Mid(FrmEnderecox.lblCidade1.Text, 10))), Registros_Texto(RTrim(FrmEnderecox.txtUF.Text)),
                            w2s, Registros_Texto(RTrim(FrmEnderecox.txtDDD.Text)), Registros_Texto(RTrim(FrmEnderecox.txtFoneFixo.Text)), Registros_Texto(RTrim(FrmEnderecox.txteMail.Text)))
        If ERRO <> "E" Then
            Gravacao_LOG(wwTimer3x, 0, "Responsável SEFIP: " & FrmRespx.txtCNPJ.Text & " - " & RTrim(FrmRespx.txtNome.Text))
            ' The delete button becomes visible once a responsible is stored.
            FrmRespx.cmdExcluir.Visible = True
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Gravacao_TabRESP_Exclusao()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabRESP_Exclusao"

        SQLTEXTO = "DELETE FROM tabresp"
        Gravacao_BANCODADOS(SQLTEXTO, "tabresp", "folhafix")
        If ERRO <> "E" Then
            Gravacao_LOG(wwTimer3x, 0, "Responsável SEFIP excluído: " & FrmRespx.txtCNPJ.Text & " - " & RTrim(FrmRespx.txtNome.Text))
            ' QtdReg1_RESP goes to 0 and the fields are cleared, so the form shows no responsible
            ' after the deletion.
            QtdReg1_RESP = 0
            FrmRespx.txtCNPJ.Text = "" : FrmRespx.txtNome.Text = "" : FrmRespx.txtContato.Text = ""
            FrmRespx.cmdExcluir.Visible = False
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Retorno do afastamento em aberto (tabreg op1 6, data1f 0) que começou em txtDataAfasta.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Retorno_Afastamento()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Retorno_Afastamento"

        Dim wRegistro As Integer = xRow_CAD("registro")
        Dim wAfasta As String = Registros_Data_Invertida(FrmAfastax.txtDataAfasta.Text)
        Dim wRetorno As String = Registros_Data_Invertida(FrmAfastax.txtDataRetorno.Text)

        ' wwTimer3x is switched to 2-2-3 just for the log below and set back to 2-2-1 afterwards,
        ' because Gravacao_LOG records wwTimer3x as the menu.
        Timer3x = 1 : wwTimer3x = "2-2-3"
        Dim wValores As New List(Of Object) From {wRetorno, nOS, wRegistro}
        SQLTEXTO = "UPDATE tabreg SET data1f = ?, os = ? WHERE registro = ? AND op1 = 6 AND op2 < 100 AND (data1f = '0' OR data1f = '')"
        ' Only open absences are closed: data1f 0 or empty and op2 below 100. With a start date,
        ' only the absence that began that day is closed; without one, every open absence of the
        ' employee is.
        If wAfasta <> "" Then SQLTEXTO = SQLTEXTO & " AND data1i = ?" : wValores.Add(wAfasta)
        Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", wValores.ToArray())

        ' The log is written whatever ERRO holds after the update.
        Gravacao_LOG(wwTimer3x, wRegistro, "Retorno do Afastamento de " & FrmAfastax.txtDataAfasta.Text & " em " & FrmAfastax.txtDataRetorno.Text & " motivo: " & RTrim(FrmAfastax.lblMotivo2.Text))
        Timer3x = 1 : wwTimer3x = "2-2-1"

        ' The absence form closes and the employee picker comes back with its prompt, focused on
        ' the registro field for the next employee.
        FrmAfastax.Hide()
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR AFASTAMENTO"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Mov Fixo: troca o valor atual (Frm400 406) pelo novo (407) da verba de 405 em todos os
    ' movimentos fixos ativos desta empresa.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_MovFixo_Valor_Valor()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_MovFixo_Valor_Valor"

        ' The verba is the first 4 characters of lbl405b. The current and new values are the
        ' digits of lbl406b and lbl407b.
        Dim wVerba As Integer = Val(Mid(Frm400x.lbl405b.Text, 1, 4))
        Dim wAtual As Long, wNovo As Long
        Texto_NumeroTotal(Frm400x.lbl406b.Text) : wAtual = Val(CampoNumero)
        Texto_NumeroTotal(Frm400x.lbl407b.Text) : wNovo = Val(CampoNumero)

        ' Nothing changes without a verba or with a new value of 0. A current value of 0 is
        ' accepted.
        If wVerba > 0 And wNovo > 0 Then
            ' The rows are counted with the same filter before the update, and that count goes
            ' into the log. Rows ending in or after the open payroll are included, as are those
            ' with folhaf 999999.
            SQLTEXTO = "SELECT * FROM tabfix WHERE verba = ? AND valor = ? AND situacao = 'A' AND (folhaf >= ? OR folhaf = 999999)"
            ACCESS_DATASET(SQLTEXTO, "tabfix", "FOLHAnnn", wVerba, wAtual, FolhaUSU)
            w1 = xTabFIX.Rows.Count
            SQLTEXTO = "UPDATE tabfix SET valor = ? WHERE verba = ? AND valor = ? AND situacao = 'A' AND (folhaf >= ? OR folhaf = 999999)"
            Gravacao_BANCODADOS(SQLTEXTO, "tabfix", "FOLHAnnn", wNovo, wVerba, wAtual, FolhaUSU)
            Gravacao_LOG(wwTimer3x, 0, "Mov Fixo Verba " & Str(wVerba) & ": valor " & Frm400x.lbl406b.Text & " alterado para " & Frm400x.lbl407b.Text & " em" & Str(w1) & " registros")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Valor do Vale Transporte (tabreg op1 145, registro 0: campotxt16 = código do vale, ref1 =
    ' valor em centavos, data1i início, data1f = 0 enquanto vale).  O tipo vem de Frm400 405 e o
    ' novo valor de 406; o valor anterior termina no dia antes da folha aberta.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_ValeT_Valor()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_ValeT_Valor"

        ' The vale code is the first 2 characters of lbl405b, trimmed, and the new value is the
        ' digits of lbl406b. Both must be present for anything to be written.
        Dim wCodigo As String = RTrim(Mid(Frm400x.lbl405b.Text, 1, 2))
        Dim wValor As Long
        Texto_NumeroTotal(Frm400x.lbl406b.Text) : wValor = Val(CampoNumero)

        If wCodigo <> "" And wValor > 0 Then
            ' Data_Xdias_Data with -1 leaves in wd the day before FolhaUSU_DataI. That day becomes
            ' the end date of the old value.
            Data_Xdias_Data(FolhaUSU_DataI, -1, "I")
            ' The close has no registro filter, so every open op1 145 row with this code is ended.
            ' The new row is then inserted open, with data1f '0'.
            SQLTEXTO = "UPDATE tabreg SET data1f = ? WHERE op1 = 145 AND campotxt16 = ? AND (data1f = '0' OR data1f = '')"
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", wd, Registros_Texto(wCodigo))
            ' The new row starts on the open payroll's first day. It has registro 0, the whole
            ' lbl405b text as comentario and the company code as empresa.
            SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES (?,?,?,0,?,145,1,?,'0','0','0',?,0,0,?,'0',0,?,?,?,0,'0')"
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, FolhaUSU, FolhaUSU_DataI, wValor,
                                Registros_Texto(wCodigo), nOS, Registros_Texto(Frm400x.lbl405b.Text), Val(Empresa_Codigo))
            Nova_Linha()
            ' The listing line is written into mLinhas at ELmLinhas, the slot Nova_Linha has just
            ' prepared.
            mLinhas(ELmLinhas) = "Empresa " & Empresa_Codigo & "  Vale " & wCodigo & " - " & Mid(Frm400x.lbl405b.Text, 3) & "   Novo Valor R$ " & Frm400x.lbl406b.Text
            Gravacao_LOG(wwTimer3x, 0, "Vale Transporte " & wCodigo & ": novo valor R$ " & Frm400x.lbl406b.Text)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Parada do Vale Transporte dos funcionários de FrmFunVTx.ListREG (registro nas 8 primeiras
    ' posições): o vale ativo (op1 1 / op2 145) termina no dia antes da folha aberta.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_ValeT_Parada_Funcionario()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_ValeT_Parada_Funcionario"

        Dim z As Integer
        Dim wRegistro As Long
        ' Ordem_Servico runs once before the loop, and nOS is not changed inside it, so every
        ' employee closed in this call gets the same os.
        Ordem_Servico()
        Data_Xdias_Data(FolhaUSU_DataI, -1, "I")
        ' The end date, the day before the open payroll's first day, is computed once and kept in
        ' w1s for all employees.
        w1s = wd
        For z = 0 To FrmFunVTx.ListREG.Items.Count - 1
            ' Only the first 8 characters of each item are read as digits. Items giving 0 are
            ' skipped.
            Texto_NumeroTotal(Mid(FrmFunVTx.ListREG.Items(z).ToString(), 1, 8))
            wRegistro = Val(CampoNumero)
            If wRegistro > 0 Then
                ' Only open rows are closed, so running it twice keeps the first end date.
                SQLTEXTO = "UPDATE tabreg SET data1f = ?, os = ? WHERE registro = ? AND op1 = 1 AND op2 = 145 AND (data1f = '0' OR data1f = '')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", w1s, nOS, wRegistro)
                Gravacao_LOG(wwTimer3x, wRegistro, "Vale Transporte interrompido a partir da Folha " & Mid(FolhaUSU_DataI, 5, 2) & "/" & Mid(FolhaUSU_DataI, 1, 4))
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Dias trabalhados na folha aberta por um horário ESCALA (tabreg op1 1 / op2 183, ref1 =
    ' horário, comentario = dias com 2 dígitos, lidos no cálculo dos dias úteis).  O horário vem
    ' de Frm400 405 e os dias de 406.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Escala_Dias_Trabalhados()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Escala_Dias_Trabalhados"

        Dim wHorario As Long = Val(Mid(Frm400x.lbl405b.Text, 1, 6))
        Dim wDias As String = ""
        ' Commas and hyphens become spaces, so a hyphen separates days rather than marking a
        ' range: "1,2-15 31" gives 01021531, and "5-8" gives only 05 and 08. Values outside 1 to
        ' 31 or not numeric are dropped; repeated days are kept.
        Dim wPartes() As String = Split(Replace(Replace(Frm400x.lbl406b.Text, ",", " "), "-", " "), " ")
        Dim wParte As String
        For Each wParte In wPartes
            If Val(wParte) >= 1 And Val(wParte) <= 31 Then
                ZeroAntes(Val(wParte), 2)
                wDias = wDias & CampoZero
            End If
        Next

        If wHorario > 0 And wDias <> "" Then
            ' The earlier row for this payroll and horário is deleted first, so at most one row
            ' exists per pair.
            SQLTEXTO = "DELETE FROM tabreg WHERE op1 = 1 AND op2 = 183 AND folha = ? AND ref1 = ?"
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", FolhaUSU, wHorario)
            SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES (?,?,?,0,?,1,183,?,?,'0','0',?,?,0,'0','0',0,?,?,?,0,'0')"
            ' ref2 is the number of days, the string length over 2, e.g. 01021531 gives 4. data1i
            ' and data1f span the open payroll.
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, FolhaUSU, FolhaUSU_DataI, FolhaUSU_DataF,
                                wHorario, Len(wDias) / 2, nOS, wDias, Val(Empresa_Codigo))
            Gravacao_LOG(wwTimer3x, 0, "Escala " & RTrim(Frm400x.lbl405b.Text) & ": dias trabalhados " & wDias)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' TÚNEL DO TEMPO: os campos de trabalho do cadastro (funcaow, centrocustow, filialw, salariow
    ' e agentenocivow) passam a mostrar o que valia numa folha passada (gravado em tabtotal);
    ' HOJE devolve os campos atuais do cadastro.
    '----------------------------------------------------------------------------------------------
    Private Sub TuneldoTempo_Aplica_Folha(ByVal wFolha As Long)
        Dim z As Integer
        Dim wSalario As Double
        Dim wGuarda As Short = nTabTOTAL

        ' nTabTOTAL is set to 4 only for this read, so the rows are taken from xTabTOTAL4. The
        ' previous value is restored at once.
        nTabTOTAL = 4
        ' Rows come ordered by registro and folhaseq. An employee with several rows is updated
        ' once per row, so the values of the highest sequence are the ones left.
        Leitura_TabTotal(0, CInt(wFolha), 0, "", "registro, folhaseq")
        nTabTOTAL = wGuarda
        For z = 0 To xTabTOTAL4.Rows.Count - 1
            xRow_TOTAL4 = xTabTOTAL4.Rows(z)
            ' Only payroll types N and R move the fields.
            If xRow_TOTAL4("folhatipo") & "" = "N" Or xRow_TOTAL4("folhatipo") & "" = "R" Then
                wSalario = Val(xRow_TOTAL4("valor_salario_base") & "")
                ' The base salary is used first, then the plain salary. If both are 0, salariow
                ' keeps its value.
                If wSalario = 0 Then wSalario = Val(xRow_TOTAL4("valor_salario") & "")
                Dim wValores As New List(Of Object) From {Val(xRow_TOTAL4("funcao") & ""), Registros_Texto(xRow_TOTAL4("centrocusto")),
                                                          Registros_Texto(xRow_TOTAL4("filial")), Registros_Texto(xRow_TOTAL4("agentenocivo"))}
                SQLTEXTO = "UPDATE tabcad SET funcaow = ?, centrocustow = ?, filialw = ?, agentenocivow = ?"
                If wSalario > 0 Then SQLTEXTO = SQLTEXTO & ", salariow = ?" : wValores.Add(wSalario)
                ' The registro placeholder is added last, after the optional salariow, so it
                ' matches the order in SQLTEXTO.
                SQLTEXTO = SQLTEXTO & " WHERE registro = ?" : wValores.Add(CLng(xRow_TOTAL4("registro")))
                Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", wValores.ToArray())
            End If
        Next
    End Sub

    Public Sub Gravacao_TuneldoTempo_HOJE(ByVal wRegistro As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TuneldoTempo_HOJE"

        ' The working fields take the employee's current fields. A registro of 0 or blank resets
        ' every employee.
        SQLTEXTO = "UPDATE tabcad SET funcaow = funcao, centrocustow = centrocusto, filialw = filial, salariow = salario, agentenocivow = agentenocivo"
        Dim wValores As New List(Of Object)
        If Val(wRegistro) > 0 Then SQLTEXTO = SQLTEXTO & " WHERE registro = ?" : wValores.Add(Val(wRegistro))
        Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", wValores.ToArray())
        ' Com o Túnel do Tempo ligado pelo menu, o cadastro volta para a data escolhida.
        If Val(wRegistro) = 0 And Frm200x.lblTunelTempo1.Visible = True And Val(HojeBaseI) > 0 Then
            ' The first 6 characters of HojeBaseI give the payroll, e.g. 20230815 gives 202308.
            TuneldoTempo_Aplica_Folha(Val(Mid(HojeBaseI, 1, 6)))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Gravacao_TuneldoTempo_DATA()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TuneldoTempo_DATA"

        ' Everyone is reset to current values first, so employees with no N or R row in the chosen
        ' payroll show today's data.
        SQLTEXTO = "UPDATE tabcad SET funcaow = funcao, centrocustow = centrocusto, filialw = filial, salariow = salario, agentenocivow = agentenocivo"
        Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
        TuneldoTempo_Aplica_Folha(Val(Mid(HojeBaseI, 1, 6)))
        Gravacao_LOG(wwTimer3x, 0, "Túnel do Tempo para " & HojeBase_com_Barras)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Gravacao_TuneldoTempo_Data_TabTotal()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TuneldoTempo_Data_TabTotal"

        ' The open payroll's totals are applied over the working fields as they stand, with no
        ' reset first.
        TuneldoTempo_Aplica_Folha(FolhaUSU)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Cópia de segurança: as bases (Base_Local\*.ACCDB) compactadas em
    ' C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\<cliente>\; o nome do arquivo fica em wwsNew(202).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_COPIA_SEGURANCA()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_COPIA_SEGURANCA"

        Dim wDestino As String = "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\" & F10Cliente & "\"
        ' The folder and the file-name prefix come from a model path built on Base_Local. Only
        ' files in that folder that start with the prefix and end in .ACCDB, in any letter case,
        ' are zipped.
        Dim wModelo As String = System.IO.Path.GetFullPath(Base_Local & "\X.ACCDB")
        Dim wPasta As String = System.IO.Path.GetDirectoryName(wModelo)
        Dim wPrefixo As String = System.IO.Path.GetFileName(wModelo)
        Dim wArquivoZip As String
        Dim wArquivo As String
        Dim wQtd As Integer = 0

        wPrefixo = Mid(wPrefixo, 1, Len(wPrefixo) - Len("X.ACCDB"))
        ' The zip name carries the client, the date and the time to the second, so copies on the
        ' same day get separate files. The name is left in wwsNew(202) for the caller.
        wwsNew(202) = "Lannelor_" & F10Cliente & "_" & HojeInvertido & "_" & Format(Now, "HHmmss") & ".zip"
        wArquivoZip = System.IO.Path.GetFullPath(wDestino & wwsNew(202))
        ' CreateDirectory makes any missing folders along the path and does nothing if they exist.
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(wArquivoZip))

        ' The bases are zipped between BANCODADOS_FECHAR_2022 and BANCODADOS_CONEXAO_NNN_2022. The
        ' reconnection runs after the Try whether or not the zip was written.
        BANCODADOS_FECHAR_2022("S", "S", "S")
        Try
            Using wZip As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(wArquivoZip, System.IO.Compression.ZipArchiveMode.Create)
                For Each wArquivo In System.IO.Directory.GetFiles(wPasta, wPrefixo & "*")
                    If UCase(System.IO.Path.GetExtension(wArquivo)) = ".ACCDB" Then
                        ' Each entry is named by the file name after the prefix, without the
                        ' folder path.
                        System.IO.Compression.ZipFileExtensions.CreateEntryFromFile(wZip, wArquivo, Mid(System.IO.Path.GetFileName(wArquivo), Len(wPrefixo) + 1))
                        wQtd += 1
                    End If
                Next
            End Using
            Gravacao_LOG(wwTimer3x, 0, "Cópia de Segurança: " & Str(wQtd) & " bases em " & wDestino & wwsNew(202))
        Catch ex As Exception
            ' On any exception ERRO becomes E and the message is shown, and no log line is
            ' written.
            ERRO = "E"
            MsgBox("Cópia de Segurança NÃO gravada" & vbLf & vbLf & ex.Message, MsgBoxStyle.Critical, "Mensagem 19510: CÓPIA DE SEGURANÇA")
        End Try
        BANCODADOS_CONEXAO_NNN_2022()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Header de Lote CNAB 240 (depois do header do arquivo gravado por
    ' Gravacao_BANCO_Arquivo_Credito_CNAB240_Header, que deixa banco, inscrição, convênio e conta
    ' em CNAB240H).  Opcao NF = lote de cobrança; os demais, lote de pagamento de salários.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_Header_Lote()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_Header_Lote"

        ' The lot header copies bank, registration, agreement and account from CNAB240H, so the
        ' file header must be written first in the same run.
        CNAB240HL.Banco = CNAB240H.Banco
        CNAB240HL.Lote = "0001"
        CNAB240HL.TipoRegistro = "1"
        ' NF writes a collection lot: operation R, service 01, layout 030. Every other Opcao
        ' writes a salary payment lot: C, 30, form 01, layout 040.
        If Opcao = "NF" Then
            CNAB240HL.TipoOperacao = "R"
            CNAB240HL.TipoServico = "01"
            CNAB240HL.FormaLanca = "  "
            CNAB240HL.VersaoLayout = "030"
        Else
            CNAB240HL.TipoOperacao = "C"
            CNAB240HL.TipoServico = "30"
            CNAB240HL.FormaLanca = "01"
            CNAB240HL.VersaoLayout = "040"
        End If
        CNAB240HL.Brancos1 = " "
        CNAB240HL.InscricaoTipo = CNAB240H.InscricaoTipo
        CNAB240HL.InscricaoNumero = CNAB240H.InscricaoNumero
        CNAB240HL.Convenio = CNAB240H.Convenio
        CNAB240HL.Agencia = CNAB240H.Agencia
        CNAB240HL.AgenciaDV = CNAB240H.AgenciaDV
        CNAB240HL.Conta = CNAB240H.Conta
        CNAB240HL.ContaDV = CNAB240H.ContaDV
        CNAB240HL.ContaDAC = CNAB240H.ContaDAC
        CNAB240HL.RazaoSocial = CNAB240H.RazaoSocial
        CNAB240HL.Mensagem = Space(40)
        ' Linha_Endereco_Empresa fills wwsNew with the company's address parts. Each
        ' Troca_Cedilha_Acento then leaves its result in wwsNew(1), so each call must come right
        ' before the field that reads it.
        Linha_Endereco_Empresa()
        Troca_Cedilha_Acento(UCase(wwsNew(91))) : CNAB240HL.Endereco_Rua = Left(wwsNew(1) & Space(30), 30)
        ' The address number is taken as a number into 5 positions. wwsNew(2) is not one of the
        ' slots the accent calls overwrite here.
        ZeroAntes(Val(wwsNew(2)), 5) : CNAB240HL.Endereco_Numero = CampoZero
        Troca_Cedilha_Acento(UCase(wwsNew(3))) : CNAB240HL.Endereco_Complemento = Left(wwsNew(1) & Space(15), 15)
        Troca_Cedilha_Acento(UCase(wwsNew(5))) : CNAB240HL.Endereco_Cidade = Left(wwsNew(1) & Space(20), 20)
        ' The CEP digits are padded on the right with zeros to 8, e.g. 12345 gives 12345000.
        Texto_NumeroTotal(wwsNew(6)) : CNAB240HL.Endereco_CEP = Left(CampoNumero & "00000000", 8)
        CNAB240HL.Endereco_Estado = Left(UCase(wwsNew(7)) & "  ", 2)
        CNAB240HL.Brancos18 = Space(18)
        CNAB240HL.Final = vbCrLf
        ' FilePut with no record number writes at the next position of channel 30, right after the
        ' file header.
        FilePut(30, CNAB240HL)

        ' O lote começa com este header: os segmentos numeram a partir de 1 e o trailler de lote
        ' soma os seus registros a este.
        NumSeq = 0
        TotalQtdRegsLote = 1
        TotalValorLote = 0

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Arquivo NIS para a CAIXA (canal 30, registros TypeNIS): HEADER abre o arquivo na pasta de
    ' Frm400 406 com o CPF do responsável de 405; DETALHE grava um registro por informação do
    ' funcionário de xRow_CAD (sem nome da mãe ou data de nascimento: ERRO = "E"); TRAILER
    ' fecha com as quantidades.
    '----------------------------------------------------------------------------------------------
    Private Sub NIS_Grava(ByVal wTipo As String, ByVal wCampo As String, ByVal wConteudo As String)
        Dim wTexto As String
        ' ContaREG counts every record written and numbers it. SeqLogico repeats w1, the worker
        ' counter, so the header carries 000 and all records of a worker share that worker's
        ' number.
        ContaREG += 1
        ZeroAntes(ContaREG, 11) : NisReg.NumSeq = CampoZero
        ' The company's CNPJ digits are left-padded with zeros to 14 and then filled with blanks
        ' to 18.
        Texto_NumeroTotal(xRow_EMP("cnpj")) : NisReg.CodigoOrigem = Left(CampoNumero.PadLeft(14, "0"c) & Space(18), 18)
        NisReg.NIS = New String("0"c, 11)
        ' The NIS field holds the employee's PIS only on worker records, type 01. Header and
        ' trailer keep 11 zeros.
        If wTipo = "01" Then
            Texto_NumeroTotal(xRow_CAD("pis") & "") : NisReg.NIS = Right(New String("0"c, 11) & CampoNumero, 11)
        End If
        NisReg.TipoReg = wTipo
        ZeroAntes(w1, 3) : NisReg.SeqLogico = CampoZero
        NisReg.CampoCodigo = wCampo
        NisReg.CampoSeq = "01"
        NisReg.CampoFlag = Space(2)
        ' The content is uppercased, has its accents replaced, is read back from wwsNew(1), and is
        ' padded or cut to 180.
        Troca_Cedilha_Acento(UCase(wConteudo)) : wTexto = wwsNew(1)
        NisReg.CampoConteudo = Left(wTexto & Space(180), 180)
        NisReg.EspacoCaixa = Space(32)
        NisReg.NISativo = Space(11)
        NisReg.Retorno = Space(4)
        NisReg.Final = vbCrLf
        FilePut(30, NisReg)
    End Sub

    Public Sub Gravacao_NIS_Caixa_Registros(ByVal wTipo As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_NIS_Caixa_Registros"

        Dim wArquivo As String
        Dim wNasc As String, wMae As String

        If wTipo = "HEADER" Then
            ' HEADER resets the worker counter w1. An existing file with the same name, which
            ' depends on company and day, is deleted before opening.
            w1 = 0
            Texto_NumeroTotal(xRow_EMP("cnpj"))
            wArquivo = Frm400x.lbl406b.Text & "NIS_" & CampoNumero & "_" & HojeInvertido & ".TXT"
            FileClose(30)
            If System.IO.File.Exists(wArquivo) Then Kill(wArquivo)
            ' Random mode with record length Len(NisReg) makes each FilePut write one whole
            ' record, and the Final field supplies the line ending.
            FileOpen(30, wArquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(NisReg))
            Texto_NumeroTotal(Frm400x.lbl405b.Text)
            ' The responsible's CPF digits from lbl405b are left-padded with zeros and cut to 11.
            NIS_Grava("00", "0000", "CADASTRAMENTO NIS " & HojeInvertido & " " & Left(CampoNumero.PadLeft(11, "0"c), 11) & " " & RTrim(xRow_EMP("razaosocial") & ""))
        ElseIf wTipo = "DETALHE" Then
            wNasc = Trim(xRow_CAD("datanascimento") & "")
            wMae = Trim(xRow_CAD("nomemae") & "")
            ' Without a birth date or mother's name, the worker gets no records and is not
            ' counted. ERRO E and the message tell the caller, and later workers can still be
            ' written.
            If Val(wNasc) = 0 Or wMae = "" Then
                ERRO = "E"
                ZeroAntes(xRow_CAD("registro"), 6)
                MsgBox("Registro " & CampoZero & " - " & RTrim(xRow_CAD("nome")) & vbLf & vbLf & "Falta a Data de Nascimento ou o Nome da Mãe", MsgBoxStyle.Information, "Mensagem 19511: NIS da CAIXA")
            Else
                ' w1 is raised before the eight records, so all of them carry the new worker
                ' number.
                w1 += 1
                NIS_Grava("01", "0001", RTrim(xRow_CAD("nome")))
                NIS_Grava("01", "0002", wMae)
                ' The birth date goes out as ddmmyyyy, e.g. 19900315 becomes 15031990.
                NIS_Grava("01", "0003", Mid(wNasc, 7, 2) & Mid(wNasc, 5, 2) & Mid(wNasc, 1, 4))
                NIS_Grava("01", "0004", xRow_CAD("sexo") & "")
                Texto_NumeroTotal(xRow_CAD("cpf") & "") : NIS_Grava("01", "0005", CampoNumero)
                NIS_Grava("01", "0006", Trim(xRow_CAD("ctps_numero") & "") & "/" & Trim(xRow_CAD("ctps_serie") & "") & "/" & Trim(xRow_CAD("ctps_uf") & ""))
                NIS_Grava("01", "0007", Trim(xRow_CAD("cidadenasc") & "") & "/" & Trim(xRow_CAD("estadonasc") & ""))
                NIS_Grava("01", "0008", Trim(xRow_CAD("dataadmissao") & ""))
            End If
        ElseIf wTipo = "TRAILER" Then
            ZeroAntes(w1, 6) : w2s = CampoZero
            ' ContaREG + 1 counts the trailer itself. A header and 2 workers make 17 records
            ' before it, and 18 in the total.
            ZeroAntes(ContaREG + 1, 11)
            NIS_Grava("99", "9999", "TOTAL DE TRABALHADORES " & w2s & " TOTAL DE REGISTROS " & CampoZero)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' CAGED (registros A, B e C de 240 posições) da folha aberta, um arquivo para as empresas
    ' escolhidas: a 1a empresa cria o arquivo e o registro A, cada empresa grava o seu B e um C por
    ' admissão ou desligamento do mês; a última reescreve o A com os totais.  Frm400: 406 = qtd
    ' no dia 1 (ou calculada), 407 = pasta, 408 = data, 409 = listagem para conferência.
    '----------------------------------------------------------------------------------------------
    Private wCAGED_Arquivo As String = ""
    ''' <summary>
    ''' wCAGED_Seq numbers the records across the whole file, with A as 00001. It, wCAGED_Mov and
    ''' wCAGED_Empresas keep their values between calls, and only the first company resets them.
    ''' </summary>
    Private wCAGED_Seq As Integer
    ''' <summary>
    ''' Counts the C records; the last company writes the count into A.
    ''' </summary>
    Private wCAGED_Mov As Integer
    ''' <summary>
    ''' Counts the companies, that is the B records, for record A.
    ''' </summary>
    Private wCAGED_Empresas As Integer

    ' Campos de colunas fixas dos arquivos texto (CAGED aqui, RPS em SR_NF1): texto em maiúsculas
    ' sem acento completado com brancos; número só com os dígitos, com zeros à esquerda.
    Friend Function Arquivo_Alfa(ByVal wTexto As Object, ByVal wTamanho As Integer) As String
        Dim wT As String = ""
        ' Nothing and DBNull give blanks. The text is trimmed and uppercased, passed through
        ' Troca_Cedilha_Acento, read back from wwsNew(1), and padded or cut, e.g. "rua" in 5 gives
        ' "RUA  ".
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then wT = CStr(wTexto)
        Troca_Cedilha_Acento(UCase(Trim(wT)))
        Return Left(wwsNew(1) & Space(wTamanho), wTamanho)
    End Function

    Friend Function Arquivo_Num(ByVal wValor As Object, ByVal wTamanho As Integer) As String
        Dim wT As String = ""
        If Not (wValor Is Nothing OrElse IsDBNull(wValor)) Then wT = CStr(wValor)
        ' The value is reduced into CampoNumero and any hyphen removed. With too many digits the
        ' rightmost are kept; with too few the value is left-padded with zeros: "123456" in 4
        ' gives "3456", "12" in 5 gives "00012".
        Texto_NumeroTotal(wT)
        wT = Replace(CampoNumero, "-", "") & ""
        If Len(wT) > wTamanho Then wT = Right(wT, wTamanho)
        Return wT.PadLeft(wTamanho, "0"c)
    End Function

    Private Function CAGED_Data(ByVal wData As Object) As String
        ' An 8-digit yyyymmdd date becomes ddmmyyyy. An empty date gives 00000000.
        Dim wD As String = Arquivo_Num(wData, 8)
        Return Mid(wD, 7, 2) & Mid(wD, 5, 2) & Mid(wD, 1, 4)
    End Function

    Public Sub Gravacao_CAGED()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_CAGED"

        Dim z As Integer
        ' First and last are decided by comparing the company code with mEmpresas(1) and
        ' mEmpresas(ELEmpresas), so the calls must follow the order of mEmpresas. With a single
        ' company both are true.
        Dim wPrimeira As Boolean = (ELEmpresas <= 1 Or Val(xRow_EMP("codigo")) = mEmpresas(1))
        Dim wUltima As Boolean = (ELEmpresas <= 1 Or Val(xRow_EMP("codigo")) = mEmpresas(ELEmpresas))
        ' wComp is mmyyyy, e.g. 202403 gives 032024. It is used only in the log.
        Dim wComp As String = Mid(CStr(FolhaUSU), 5, 2) & Mid(CStr(FolhaUSU), 1, 4)
        Dim wQtdDia1 As Integer = 0
        Dim wTipoMov As String
        Dim wSeqRegistro As Integer

        ' Channel 31 is reopened for each company. Only the first deletes the file and resets the
        ' counters; later companies append to the path kept in wCAGED_Arquivo.
        FileClose(31)
        If wPrimeira Then
            wCAGED_Arquivo = Frm400x.lbl407b.Text & "CAGED_" & CStr(FolhaUSU) & ".TXT"
            If System.IO.File.Exists(wCAGED_Arquivo) Then Kill(wCAGED_Arquivo)
            wCAGED_Seq = 1 : wCAGED_Mov = 0 : wCAGED_Empresas = 0
        End If
        FileOpen(31, wCAGED_Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(Caged_RegA))
        ' The next record number is the file length over the record length plus 1, e.g. 5 records
        ' already there give 6. This treats A, B and C records as having one length.
        wSeqRegistro = CInt(LOF(31) / Len(Caged_RegA)) + 1
        ' The first company writes A at record 1, with zero totals for now, so its B goes to
        ' record 2.
        If wPrimeira Then CAGED_RegistroA() : wSeqRegistro = 2

        ' Estabelecimento
        SQLTEXTO = "SELECT * FROM tabcad WHERE dataadmissao < ? AND (situacao <> 'D' OR datademissao >= ?) ORDER BY registro"
        ' Como Leitura_TABCAD(), com os valores da SQL
        ACCESS_DATASET(SQLTEXTO, "tabcad", IIf(Base_FolhaNNN2 = 0, "FOLHAnnn", "FOLHAnnn2"), FolhaUSU_DataI, FolhaUSU_DataI)
        ' The headcount on day 1 counts those admitted before the payroll's first day and not
        ' dismissed before it. A positive value in lbl406b replaces it.
        wQtdDia1 = xTabCAD.Rows.Count
        If Val(Frm400x.lbl406b.Text) > 0 Then wQtdDia1 = Val(Frm400x.lbl406b.Text)

        Linha_Endereco_Empresa()
        ' Each company's B takes the next sequence number and adds one company to the total.
        wCAGED_Seq += 1 : wCAGED_Empresas += 1
        Caged_RegB.TipoReg = "B"
        ' Only a cnpj_tipo of 2 is written as 2; anything else becomes 1.
        Caged_RegB.InscricaoTipo = IIf(xRow_EMP("cnpj_tipo") & "" = "2", "2", "1")
        Caged_RegB.InscricaoNumero = Arquivo_Num(xRow_EMP("cnpj"), 14)
        Caged_RegB.Sequencia = Arquivo_Num(wCAGED_Seq, 5)
        Caged_RegB.Declara1 = "2"
        Caged_RegB.Alteracao = "1"
        Caged_RegB.CEP = Arquivo_Num(wwsNew(6), 8)
        Caged_RegB.Brancos5 = Space(5)
        Caged_RegB.Nome = Arquivo_Alfa(xRow_EMP("razaosocial"), 40)
        Caged_RegB.Endereco = Arquivo_Alfa(wwsNew(91) & " " & wwsNew(2) & " " & wwsNew(3), 40)
        Caged_RegB.Bairro = Arquivo_Alfa(wwsNew(4), 20)
        Caged_RegB.UF = Arquivo_Alfa(wwsNew(7), 2)
        Caged_RegB.TotalDIA1 = Arquivo_Num(wQtdDia1, 5)
        ' A simples of 3 gives 1, 2 gives 2, and any other value gives 3.
        Caged_RegB.Empresa_Porte = IIf(Val(xRow_EMP("simples") & "") = 3, "1", IIf(Val(xRow_EMP("simples") & "") = 2, "2", "3"))
        Caged_RegB.CNAE = Arquivo_Num(xRow_EMP("cnae"), 7)
        Caged_RegB.DDD = Arquivo_Num(xRow_EMP("ddd"), 4)
        Caged_RegB.Telefone = Arquivo_Num(xRow_EMP("telefone"), 8)
        Caged_RegB.email = Space(50)
        Caged_RegB.Brancos27 = Space(27)
        Caged_RegB.Final = vbCrLf
        FilePut(31, Caged_RegB, wSeqRegistro) : wSeqRegistro += 1

        ' Movimentações do mês: admissões e desligamentos
        SQLTEXTO = "SELECT * FROM tabcad WHERE (dataadmissao >= ? AND dataadmissao <= ?) OR (situacao = 'D' AND datademissao >= ? AND datademissao <= ?) ORDER BY registro"
        ' Movements are admissions and dismissals dated from the open payroll's first to its last
        ' day, read from the same base as the headcount.
        ACCESS_DATASET(SQLTEXTO, "tabcad", IIf(Base_FolhaNNN2 = 0, "FOLHAnnn", "FOLHAnnn2"), FolhaUSU_DataI, FolhaUSU_DataF, FolhaUSU_DataI, FolhaUSU_DataF)
        ' The functions are loaded once, with 0, and each C record looks up the employee's funcaow
        ' in xtabFuncao by acesso.
        Leitura_TabFuncao(0)
        For z = 0 To xTabCAD.Rows.Count - 1
            xRow_CAD = xTabCAD.Rows(z)
            ' The query returns rows matching either condition, so both conditions are tested
            ' again here. An employee admitted and dismissed in the same month gets two C records,
            ' the admission first.
            Dim wAdmitido As Boolean = (xRow_CAD("dataadmissao") & "" >= FolhaUSU_DataI And xRow_CAD("dataadmissao") & "" <= FolhaUSU_DataF)
            Dim wDemitido As Boolean = (xRow_CAD("situacao") & "" = "D" And xRow_CAD("datademissao") & "" >= FolhaUSU_DataI And xRow_CAD("datademissao") & "" <= FolhaUSU_DataF)
            Dim wVez As Integer
            For wVez = 1 To 2
                If (wVez = 1 And Not wAdmitido) Or (wVez = 2 And Not wDemitido) Then Continue For
                If wVez = 1 Then
                    wTipoMov = "20"
                Else
                    ' The dismissal reason selects the movement type from the listed groups. Any
                    ' other reason, blank included, gives 31.
                    Select Case Val(xRow_CAD("motivodemissao") & "")
                        Case 10 : wTipoMov = "32"
                        Case 12 : wTipoMov = "45"
                        Case 20, 21 : wTipoMov = "40"
                        Case 30, 31 : wTipoMov = "80"
                        Case 60, 62, 64 : wTipoMov = "60"
                        Case 70, 72, 73, 74, 76, 78 : wTipoMov = "50"
                        Case 13 : wTipoMov = "43"
                        Case Else : wTipoMov = "31"
                    End Select
                End If
                wCAGED_Seq += 1 : wCAGED_Mov += 1
                Caged_RegC.TipoReg = "C"
                Caged_RegC.InscricaoTipo = Caged_RegB.InscricaoTipo
                Caged_RegC.InscricaoNumero = Caged_RegB.InscricaoNumero
                ' The sequence continues from the B record and numbers every C across all
                ' companies.
                Caged_RegC.Sequencia = Arquivo_Num(wCAGED_Seq, 5)
                Caged_RegC.PIS = Arquivo_Num(xRow_CAD("pis"), 11)
                Caged_RegC.Sexo = IIf(UCase(xRow_CAD("sexo") & "") = "F", "2", "1")
                Caged_RegC.Data_Nascimento = CAGED_Data(xRow_CAD("datanascimento"))
                Caged_RegC.Grau_Instrucao = Arquivo_Num(xRow_CAD("grauinstrucao"), 2)
                Caged_RegC.Brancos4 = Space(4)
                ' The salary goes as a whole number. CLng rounds the Val result half to even, e.g.
                ' 1500.5 to 1500 and 1501.5 to 1502.
                Caged_RegC.Remuneracao = Arquivo_Num(CLng(Val(xRow_CAD("salario") & "")), 8)
                Caged_RegC.HorasTrab = Arquivo_Num(xRow_CAD("horastrabsemanaw"), 2)
                Caged_RegC.DataAdmissao = CAGED_Data(xRow_CAD("dataadmissao"))
                Caged_RegC.TipoMov = wTipoMov
                ' The dismissal day is written only on the dismissal pass, as the last two digits
                ' of the yyyymmdd date. Admissions get 2 blanks.
                Caged_RegC.DiaDesligamento = IIf(wVez = 2, Mid(Arquivo_Num(xRow_CAD("datademissao"), 8), 7, 2), Space(2))
                Caged_RegC.Nome = Arquivo_Alfa(xRow_CAD("nome"), 40)
                Caged_RegC.CTPS = Arquivo_Num(xRow_CAD("ctps_numero"), 8) & Arquivo_Num(xRow_CAD("ctps_serie"), 4)
                Caged_RegC.Atualizacao = " "
                Caged_RegC.Competencia = Space(6)
                Caged_RegC.Raca = Arquivo_Num(xRow_CAD("raca"), 1)
                Caged_RegC.Deficiente = IIf(Val(xRow_CAD("deficiente") & "") > 0, "1", "2")
                Caged_RegC.CBO = "000000"
                ' The CBO stays 000000 when no function matches or none was loaded.
                If Not xtabFuncao Is Nothing Then
                    For Each wFuncao As System.Data.DataRow In xtabFuncao.Rows
                        If Val(wFuncao("acesso") & "") = Val(xRow_CAD("funcaow") & "") Then Caged_RegC.CBO = Arquivo_Num(wFuncao("cbo"), 6) : Exit For
                    Next
                End If
                ' EvitaDUP_Qual_Categoria leaves a category code in wwsNew(1). Only "07" sets
                ' MenorAprendiz to 1.
                EvitaDUP_Qual_Categoria()
                Caged_RegC.MenorAprendiz = IIf(wwsNew(1) = "07", "1", "2")
                Caged_RegC.CTPS_UF = Arquivo_Alfa(xRow_CAD("ctps_uf"), 2)
                Caged_RegC.TipoDeficiencia = IIf(Val(xRow_CAD("deficiente") & "") > 0, Arquivo_Num(xRow_CAD("deficiente"), 1), " ")
                Caged_RegC.CPF = Arquivo_Num(xRow_CAD("cpf"), 11)
                Caged_RegC.CEP = New String("0"c, 8)
                Caged_RegC.ExameMedico_Codigo = Space(17)
                Caged_RegC.ExameMedico_Data = Space(8)
                Caged_RegC.ExameMedico_CNPJ_Lab = Space(14)
                Caged_RegC.ExameMedico_UF_Lab = Space(2)
                Caged_RegC.ExameMedico_CRM = Space(10)
                Caged_RegC.TrabalhoParcial = "2"
                Caged_RegC.TeleTrabalho = "2"
                Caged_RegC.TrabalhoIntermitente = "2"
                Caged_RegC.Brancos27 = Space(27)
                Caged_RegC.Final = vbCrLf
                ' Each C is written at the current record number, which then moves on by one.
                FilePut(31, Caged_RegC, wSeqRegistro) : wSeqRegistro += 1

                ' Line 9: the listing for checking, when asked.
                If Mid(Frm400x.lbl409b.Text, 1, 3) <> "SIM" Then Continue For
                Nova_Linha()
                ZeroAntes(xRow_CAD("registro"), 6)
                ' The listing shows the admission date on both passes, next to the movement type.
                mLinhas(ELmLinhas) = "Empresa " & Empresa_Codigo & "  " & CampoZero & " - " & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40) & IIf(wVez = 1, "  ADMISSÃO    ", "  DESLIGAMENTO ") & Caged_RegC.DataAdmissao & "  Tipo " & wTipoMov
            Next
        Next

        If wUltima Then
            ' The last company rewrites A over record 1 with the final company and movement totals
            ' before the file is closed.
            CAGED_RegistroA()
            FileClose(31)
            If Mid(Frm400x.lbl409b.Text, 1, 3) = "SIM" Then
                Nova_Linha()
                mLinhas(ELmLinhas) = "Arquivo CAGED gravado: " & wCAGED_Arquivo & "   Empresas:" & Str(wCAGED_Empresas) & "   Movimentações:" & Str(wCAGED_Mov)
            Else
                ' Without the listing a message names the file; with it a summary line is added to
                ' the listing instead.
                MSGBOX_ROTINA("0091", wCAGED_Arquivo)
            End If
            Gravacao_LOG(wwTimer3x, 0, "CAGED " & wComp & " gravado em " & wCAGED_Arquivo)
        Else
            ' Every company but the last only closes the channel, so A keeps zero totals until the
            ' last call.
            FileClose(31)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Registro A (autorizado = a empresa da primeira declaração), sempre no registro 1
    Private Sub CAGED_RegistroA()
        ' Called with zero totals by the first company and again with the final totals by the
        ' last. The competence is the open payroll as mmyyyy, and the company data and address are
        ' those of the company in the current call.
        Caged_RegA.TipoReg = "A"
        Caged_RegA.Layout = "L2009"
        Caged_RegA.Brancos2 = Space(2)
        Caged_RegA.MeioMag = "2"
        Caged_RegA.Competencia = Mid(CStr(FolhaUSU), 5, 2) & Mid(CStr(FolhaUSU), 1, 4)
        Caged_RegA.Alteracao = "1"
        Caged_RegA.Sequencia = "00001"
        Caged_RegA.InscricaoTipo = IIf(xRow_EMP("cnpj_tipo") & "" = "2", "2", "1")
        Caged_RegA.InscricaoNumero = Arquivo_Num(xRow_EMP("cnpj"), 14)
        Caged_RegA.Nome = Arquivo_Alfa(xRow_EMP("razaosocial"), 35)
        Linha_Endereco_Empresa()
        Caged_RegA.Endereco = Arquivo_Alfa(wwsNew(91) & " " & wwsNew(2) & " " & wwsNew(3), 40)
        Caged_RegA.CEP = Arquivo_Num(wwsNew(6), 8)
        Caged_RegA.UF = Arquivo_Alfa(wwsNew(7), 2)
        Caged_RegA.DDD = Arquivo_Num(xRow_EMP("ddd"), 4)
        Caged_RegA.Telefone = Arquivo_Num(xRow_EMP("telefone"), 8)
        Caged_RegA.RAMAL = New String("0"c, 5)
        Caged_RegA.Total_Empresas = Arquivo_Num(wCAGED_Empresas, 5)
        Caged_RegA.Total_QTD = Arquivo_Num(wCAGED_Mov, 5)
        Caged_RegA.Brancos92 = Space(92)
        Caged_RegA.Final = vbCrLf
        FilePut(31, Caged_RegA, 1)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Verba da tela FrmVerbax (Opcao CAD_VERBA ou CAD_VERBA_INFO), depois de Teste_Erro_FrmVerba:
    ' inclui a verba nova ou altera a gravada.  As posições da receita, do indicadort e da
    ' incidência (a tela tem a 1 INSS, 2 IRRF, 3 FGTS e 5 PIS) que a tela não mostra ficam como
    ' estavam gravadas.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabVERBA()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabVERBA"

        Dim wVerba As Integer = Val(FrmVerbax.lblVerba_Numero2.Text)
        Dim wReceita As String = "NNNNNNNNNN"
        Dim wIndicador As String = "NNNNNNNNNNNNNNNNNNN"
        Dim wIncidencia As String = "NNNNN"
        Dim wBase As String = ""

        ' An ERRO of E after the read marks a new verba. ERRO is cleared right away, so the later
        ' tests see only the outcome of the save.
        Call Leitura_TABVERBA_1VERBA(wVerba)
        Dim wNova As Boolean = (ERRO = "E")
        ERRO = ""
        If Not wNova Then
            ' Stored strings are padded with N to their full length, e.g. a receita of "SN"
            ' becomes "SNNNNNNNNN".
            wReceita = Mid(RTrim(Preenche_Campo(xRow_Verba, "receita")) & wReceita, 1, 10)
            wIndicador = Mid(RTrim(Preenche_Campo(xRow_Verba, "indicadort")) & wIndicador, 1, 19)
            ' Incidência keeps its stored characters and fills the rest from "NNNNN", e.g. "SS"
            ' becomes "SSNNN". A stored value of 5 or more characters is kept whole.
            wIncidencia = RTrim(Preenche_Campo(xRow_Verba, "incidencia")) & Mid(wIncidencia, Len(RTrim(Preenche_Campo(xRow_Verba, "incidencia"))) + 1)
        End If
        With FrmVerbax
            ' Only these positions come from the screen: receita 1, 7 and 8, incidência 1, 2, 3
            ' and 5, and indicador 2 to 18. All others keep the stored value, or N for a new
            ' verba.
            Mid(wReceita, 1, 1) = IIf(.chkReceita01.Checked, "S", "N")
            Mid(wReceita, 7, 1) = IIf(.chkReceita07.Checked, "S", "N")
            Mid(wReceita, 8, 1) = IIf(.chkReceita08.Checked, "S", "N")
            For Each z9 As Integer In {1, 2, 3, 5}
                ' The checkbox is found by a name built from the position, e.g. position 5 reads
                ' chkIncidencia05 inside gbIncidencia.
                Mid(wIncidencia, z9, 1) = IIf(CType(.gbIncidencia.Controls("chkIncidencia" & Format(z9, "00")), CheckBox).Checked, "S", "N")
            Next
            For z9 As Integer = 2 To 18
                Mid(wIndicador, z9, 1) = IIf(CType(.gbOutros.Controls("chkOutras" & Format(z9, "00")), CheckBox).Checked, "S", "N")
            Next
            For z9 As Integer = 0 To .ListVerbasBase.Items.Count - 1
                ' Each base verba is the first 4 characters of its item as a 4-digit code, and the
                ' codes are concatenated, e.g. 0010 and 0150 give 00100150. An empty list is
                ' stored as *.
                Call ZeroAntes(Val(Mid(.ListVerbasBase.Items(z9).ToString(), 1, 4)), 4)
                wBase = wBase & CampoZero
            Next
            If wBase = "" Then wBase = "*"
            ' The percentual's digits stay in CampoNumero and are read when the values array is
            ' built below.
            Texto_NumeroTotal(.txtPercentual.Text)

            ' The 15 values follow the placeholder order of both statements. For an inclusion
            ' codigo is the 15th column; for an alteration it fills the WHERE, so one array serves
            ' both. Unidade is V or H as checked, and D when neither box is checked.
            Dim wValores() As Object = {RTrim(.txtVerba_NomeC.Text), RTrim(.txtVerba_NomeR.Text), IIf(.chkSinal_Provento.Checked, "+", "-"),
                IIf(.chkUnidade_Valor.Checked, "V", IIf(.chkUnidade_Hora.Checked, "H", "D")), wIncidencia,
                Gravacao_Verba_Incidencia(.chkIncFerias_NAO, .chkIncFerias_12u, .chkIncFerias_PA, .chkIncFerias_ULTIMO),
                Gravacao_Verba_Incidencia(.chkIncRescisao_NAO, .chkIncRescisao_12u, Nothing, .chkIncRescisao_ULTIMO),
                Gravacao_Verba_Incidencia(.chkInc13_NAO, .chkInc13_12u, Nothing, .chkInc13_ULTIMO),
                Gravacao_Verba_Incidencia(.chkInc13a_NAO, .chkInc13a_12u, Nothing, .chkInc13a_ULTIMO),
                wReceita, wIndicador, wBase, Val(CampoNumero), Trim(Mid(.lblEsocial.Text, 1, 4)), wVerba}
            If wNova Then
                SQLTEXTO = "INSERT INTO tabverba (nomec, nomer, sinal, unidade, incidencia, ferias, rescisao, [13sal], [13sala], receita, indicadort, verbasbase, percentual, esocial_tab03, codigo, empresa, alteracao, situacao, formula, familia, codigoantigo)"
                SQLTEXTO += " VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,0,'0','A','*',0,0)"
                w1s = "Inclusão da Verba: "
            Else
                SQLTEXTO = "UPDATE tabverba SET nomec = ?, nomer = ?, sinal = ?, unidade = ?, incidencia = ?, ferias = ?, rescisao = ?, [13sal] = ?, [13sala] = ?,"
                SQLTEXTO += " receita = ?, indicadort = ?, verbasbase = ?, percentual = ?, esocial_tab03 = ? WHERE codigo = ?"
                w1s = "Alteração da Verba: "
            End If
            Gravacao_BANCODADOS(SQLTEXTO, "tabverba", "folhafix", wValores)
            If ERRO <> "E" Then Gravacao_LOG(wwTimer3x, 0, w1s & .lblVerba_Numero2.Text & " - " & RTrim(.txtVerba_NomeC.Text))
            ' Its accounts for the accounting export (7-I) in tabtab 300, as the export reads them:
            ' codigo the verba and D or C, nome the account.
            If ERRO <> "E" Then
                ' The verba's accounts are replaced, not merged. The LIKE pattern, the 4-digit
                ' code plus one character, removes its D and C rows. Each ListContas item is then
                ' inserted with its first character appended to the code and characters 3 to 24 as
                ' the name, e.g. "D 1.1.01 Caixa" for 0010 gives 0010D.
                Gravacao_BANCODADOS("DELETE FROM tabtab WHERE tabela = 300 AND codigo LIKE ?", "tabtab", "folhafix", Mid(.lblVerba_Numero2.Text, 1, 4) & "_")
                For Each wConta As String In .ListContas.Items
                    Gravacao_BANCODADOS("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 300, ?, ?)", "tabtab", "folhafix", Mid(.lblVerba_Numero2.Text, 1, 4) & Mid(wConta, 1, 1), Trim(Mid(wConta, 3, 22)))
                Next
            End If
        End With

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Function Gravacao_Verba_Incidencia(ByVal wNAO As CheckBox, ByVal w12U As CheckBox, ByVal wPAQ As CheckBox, ByVal wULT As CheckBox) As String
        ' The boxes are checked in the order NAO, 12U, PAQ, ULT, falling back to CAL when none is
        ' checked. Only férias has a PAQ box, so the other calls pass Nothing for it.
        If wNAO.Checked Then Return "NAO"
        If w12U.Checked Then Return "12U"
        If wPAQ IsNot Nothing AndAlso wPAQ.Checked Then Return "PAQ"
        If wULT.Checked Then Return "ULT"
        Return "CAL"
    End Function

    '----------------------------------------------------------------------------------------------
    ' Horário (FrmHorax; Opcao CAD_HORA_INC, ou CAD_HORA_ALT de Acesso_TabHORA): o nome (o de
    ' escala começa por ESCALA) e tabhorario.horario, 7 dias x 4 horas de 6 colunas (HH:MM, FOLGA
    ' ou COMPE).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabHORA()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabHORA"

        Dim wNome As String = RTrim(FrmHorax.txtNome.Text)
        Dim wHorario As String = ""
        ' The ESCALA prefix is added only when the box is checked and the name does not already
        ' start with it, in any letter case.
        If FrmHorax.chkEscala.Checked And UCase(Mid(wNome, 1, 6)) <> "ESCALA" Then wNome = "ESCALA " & wNome
        For wDia As Integer = 1 To 7
            For wSlot As Integer = 1 To 4
                w1s = UCase(RTrim(FrmHorax.Hora_Campo(wDia, wSlot).Text))
                ' A time is rebuilt from its first 4 digits, so 0800 and 08:00 both become 08:00.
                ' FOLGA, COMPE and blanks are kept as written.
                If w1s <> "" And w1s <> "FOLGA" And w1s <> "COMPE" Then
                    Texto_NumeroTotal(w1s)
                    w1s = Mid(CampoNumero, 1, 2) & ":" & Mid(CampoNumero, 3, 2)
                End If
                ' Each slot takes exactly 6 characters, so 7 days of 4 slots always give 168
                ' characters. A blank slot is 6 spaces.
                wHorario = wHorario & Mid(w1s & Space(6), 1, 6)
            Next
        Next
        If Opcao = "CAD_HORA_INC" Then
            Gravacao_BANCODADOS("INSERT INTO tabhorario (situacao, nome, horario) VALUES ('A',?,?)", "tabhorario", "folhafix", wNome, wHorario)
            w1s = "Inclusão do Horário: "
        Else
            ' Any Opcao other than CAD_HORA_INC is treated as an alteration of Acesso_TabHORA.
            Gravacao_BANCODADOS("UPDATE tabhorario SET nome = ?, horario = ? WHERE acesso = ?", "tabhorario", "folhafix", wNome, wHorario, Acesso_TabHORA)
            w1s = "Alteração do Horário: "
        End If
        If ERRO <> "E" Then Gravacao_LOG(wwTimer3x, 0, w1s & wNome)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Sindicato (FrmSindX; Opcao CAD_SIND_INC, ou CAD_SIND_ALT de Acesso_TabSIND): código, nome,
    ' CNPJ (dígitos), empresa (0 = de todas), o endereço da tela de endereço e o percentual do
    ' adiantamento (peradianta, os dígitos: acima de 99 com 2 decimais).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabSIND()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabSIND"

        Texto_NumeroTotal(FrmSindX.txtSind2.Text)
        ' The first nine values follow the column order of both statements. The CNPJ is kept as
        ' digits, empresa is 0 unless the box is checked, and bairro and cidade are the numbers in
        ' the first 6 characters of their labels.
        Dim wValores As New List(Of Object) From {RTrim(FrmSindX.txtSind0.Text), RTrim(FrmSindX.TxtSind1.Text), CampoNumero,
            IIf(FrmSindX.ChkEmpresa.Checked, Val(Empresa_Codigo), 0), RTrim(FrmEnderecox.txtEndereco.Text), RTrim(FrmEnderecox.txtNumero.Text),
            RTrim(FrmEnderecox.txtComplemento.Text), Val(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)), Val(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))}
        Texto_NumeroTotal(FrmSindX.txtSind3.Text)
        ' peradianta is added tenth. An alteration then adds Acesso_TabSIND last, for the WHERE.
        wValores.Add(Val(CampoNumero))
        If Opcao = "CAD_SIND_INC" Then
            SQLTEXTO = "INSERT INTO tabsind (codigo, nome, cnpj, empresa, endereco, numero, complemento, bairro, cidade, peradianta, situacao) VALUES (?,?,?,?,?,?,?,?,?,?,'A')"
            w1s = "Inclusão do Sindicato: "
        Else
            SQLTEXTO = "UPDATE tabsind SET codigo = ?, nome = ?, cnpj = ?, empresa = ?, endereco = ?, numero = ?, complemento = ?, bairro = ?, cidade = ?, peradianta = ? WHERE acesso = ?"
            wValores.Add(Acesso_TabSIND)
            w1s = "Alteração do Sindicato: "
        End If
        Gravacao_BANCODADOS(SQLTEXTO, "tabsind", "folhafix", wValores.ToArray())
        If ERRO <> "E" Then Gravacao_LOG(wwTimer3x, 0, w1s & RTrim(FrmSindX.TxtSind1.Text))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Usuário (FrmUSUx): nome, senha, grupo e data limite (AAAAMMDD, "0" sem limite) do login; um
    ' login já gravado é alterado, um novo é incluído.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabUSU()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabUSU"

        Dim wLogin As String = Trim(FrmUSUx.txtLogin.Text)
        Texto_NumeroTotal(FrmUSUx.txtDataLimite.Text)
        ' A date typed as the 8 digits ddmmyyyy is stored as yyyymmdd, e.g. 31122024 gives
        ' 20241231. Anything else gives "0", no limit.
        Dim wData As String = IIf(Len(CampoNumero) = 8, Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2), "0")
        Call ACCESS_DATASET("SELECT * FROM tabusuario WHERE login = ?", "tabusuario", "folhafix", wLogin)
        ' Whether the login already exists decides between insert and update. Both statements take
        ' the same five values, with the login last.
        If xTabUSU.Rows.Count = 0 Then
            SQLTEXTO = "INSERT INTO tabusuario (nome, senha, grupo, datalimite, login, situacao) VALUES (?,?,?,?,?,'A')"
            w1s = "Inclusão do Usuário: "
        Else
            SQLTEXTO = "UPDATE tabusuario SET nome = ?, senha = ?, grupo = ?, datalimite = ? WHERE login = ?"
            w1s = "Alteração do Usuário: "
        End If
        ' The group is the number in the first 6 characters of lblGrupo2.
        Gravacao_BANCODADOS(SQLTEXTO, "tabusuario", "folhafix", RTrim(FrmUSUx.txtNome.Text), RTrim(FrmUSUx.txtSenha.Text), Val(Mid(FrmUSUx.lblGrupo2.Text, 1, 6)), wData, wLogin)
        If ERRO <> "E" Then Gravacao_LOG(wwTimer3x, 0, w1s & wLogin & " - " & RTrim(FrmUSUx.txtNome.Text))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Parâmetros da empresa de Empresa_Codigo marcados no FrmEmpx: 1 Filiais, 2 Centros de Custo,
    ' 3 Locais de Trabalho, 4 Tomadores (tabparat da empresa, "S" ou "N", com a descrição da linha
    ' de todas as empresas), que Leitura_TabParaT põe em mPara1.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_TabParaT_Empresa()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabParaT_Empresa"

        ' The checkbox at index codigo - 1 answers parameter codigo, which runs from 1 to 4.
        Dim wMarcas() As CheckBox = {FrmEmpx.chkFiliais, FrmEmpx.chkCC, FrmEmpx.chkLT, FrmEmpx.chkTomador}
        For wCodigo As Integer = 1 To 4
            ' The company's row is deleted and then copied again from the empresa 0 row, keeping
            ' that row's descricao, nivel and maximum size and setting the S or N answer. If no
            ' empresa 0 row exists for a code, the company is left without one.
            Gravacao_BANCODADOS("DELETE FROM tabparat WHERE codigo = ? AND empresa = ?", "tabparat", "folhafix", wCodigo, Val(Empresa_Codigo))
            SQLTEXTO = "INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta)"
            SQLTEXTO += " SELECT codigo, descricao, ?, nivel, ?, tamanhomaxresposta FROM tabparat WHERE codigo = ? AND empresa = 0"
            Gravacao_BANCODADOS(SQLTEXTO, "tabparat", "folhafix", Val(Empresa_Codigo), IIf(wMarcas(wCodigo - 1).Checked, "S", "N"), wCodigo)
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
