''' <summary>
''' Maintains the company's branch records: inclusion, alteration, deactivation, reactivation, a
''' per-branch FAP and a printed listing. Each menu handler sets the shared Opcao, the status texts
''' and Acesso_TabFilial. Alteration, deactivation, reactivation and FAP also fill mParaForm slots
''' and open FrmList so the user can pick a branch. cmdGravar_Click_1 then branches on Opcao to
''' write tabfilial through SQL built here, stage a type-34 record through the wTabReg_* globals,
''' log the change and, for inclusion and alteration, queue an eSocial 1005 entry. Address fields
''' are read straight from the controls of the shared FrmEnderecox, which cmdEndereco opens, so a
''' menu choice must come before the address entry and the save.
''' </summary>
Public Class FrmFilial

#Region "TXTcnpj GOTFOCUS   "
    ''' <summary>
    ''' Every GotFocus in this form paints its box White and every LostFocus paints it Gainsboro, so
    ''' the active field stands out. Each GotFocus also sets Timer1x = 1 together with a hint in
    ''' wwTimer1x; this one also sets a LocalHelp key.
    ''' </summary>
    Private Sub TXTcnpj_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCNPJ.GotFocus
        txtCNPJ.BackColor = Color.White
        LocalHelp = "1-7-2=001"
        Timer1x = 1
        wwTimer1x = "Terminação do CNPJ.   99.999.999/XXXX-XX   A terminação é o XXXX-XX"
    End Sub
#End Region

#Region "TXTcnpj KEYPRESS"
    ''' <summary>
    ''' Escape repositions the form and ends the handler, and Enter moves to the name. Any other key
    ''' is only checked, and a rejected one leaves ERRO = "E", which cmdGravar_Click_1 clears before
    ''' it validates.
    ''' </summary>
    Private Sub TXTcnpj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCNPJ.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            Posicao_FrmFilial(0)
            Exit Sub
        End If
        If e.KeyChar = Chr(Keys.Enter) Then
            txtNome.Focus()
        Else
            ' Keys.D0 and Keys.D9 are 48 and 57, so Chr gives "0" and "9". For "a" (97), 97 > 57
            ' and it is rejected; "5" (53) lies inside the range and passes; Backspace and Space
            ' are allowed explicitly.
            If (e.KeyChar <> Chr(Keys.Back)) And (e.KeyChar <> Chr(Keys.Space)) And (e.KeyChar < Chr(Keys.D0) Or e.KeyChar > Chr(Keys.D9)) Then
                ERRO = "E"
                MSGBOX_ROTINA("0009", "Apenas Teclas Numéricas: de 0 a 9")
                txtCNPJ.Focus()
            End If
        End If
    End Sub
#End Region

#Region "TXTcnpj LOSTFOCUS"
    Private Sub txtCNPJ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCNPJ.LostFocus
        txtCNPJ.BackColor = Color.Gainsboro
    End Sub
#End Region

#Region "TXTNOME GOTFOCUS"
    Private Sub txtNome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.GotFocus
        ' For companies whose cnpj_tipo is not "1", the CNPJ box stays locked, matching the fixed
        ' termination that the inclusion menu writes.
        If xRow_EMP.Item("cnpj_tipo") <> "1" Then
            txtCNPJ.Enabled = False
        End If
        txtNome.BackColor = Color.White
        LocalHelp = "1-7-2=002"
        Timer1x = 1
        wwTimer1x = "Nome da Filial"
    End Sub
#End Region

#Region "TXTNOME KEYPRESS"
    Private Sub txtNome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        ' Escape returns to the CNPJ box. Enter jumps to txtFAP only while including a branch for
        ' a company that is not of type "1"; otherwise Enter leaves focus where it is.
        If e.KeyChar = Chr(Keys.Escape) Then
            txtCNPJ.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(Keys.Enter) Then
            If Opcao = "CAD_FILIAL_INC" And xRow_EMP.Item("cnpj_tipo") <> "1" Then
                txtFAP.Focus()
            End If
        End If
    End Sub
#End Region

#Region "TXTNOME LOSTFOCUS"
    Private Sub txtNome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub
#End Region

#Region "LISTFiliais KEYPRESS"
    Private Sub ListFilial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListFilial.KeyPress
    End Sub
#End Region

#Region "cmdGravar CLICK"
    ''' <summary>
    ''' This handler has no Handles clause; the button's Click is wired to cmdGravar_Click_1.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region

#Region "MENU LISTAGEM DE FILIAIS"
    ''' <summary>
    ''' Builds the report in mLinhas, one block per active branch, and calls Nova_Linha before each
    ''' line is assigned. A block has a CNPJ/name/FAP line, a fixed-width address line and a
    ''' separator. ELLocal is advanced and the new LocalPro slot records this form; Cabec0 and
    ''' Pagina restart at 0 for a fresh report.
    ''' </summary>
    Private Sub Menu_FILIAL_Lista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FILIAL_Lista.Click
        ELLocal += 1
        LocalPro(ELLocal) = "FrmFilial" + " = " + "cmdImprimir"
        Dim xxcidade As Int64
        Dim xxbairro As Int64
        Dim xxnomecidade As String = ""
        Dim xxnomebairro As String = ""
        Cabec0 = 0 : Pagina = 0
        Cabec1 = "Relação das  FILIAIS"
        Cabec2 = "CNPJ    NOME DA FILIAL"
        Cabec3 = "        ENDERECO                                 NUMERO  COMPLEMENTO          BAIRRO               CIDADE                UF  C E P"
        ' Only situacao 'A' rows are listed, so branches set to 'D' by deactivation are left out.
        SQLTEXTO = "SELECT * FROM tabfilial where situacao = 'A'"
        SQLTEXTO += " ORDER BY cnpj"
        ' The loop below reads its rows from xTabFilial.
        ACCESS_DATASET(SQLTEXTO, "tabfilial", "FOLHAnnn")
        For z = 0 To xTabFilial.Rows.Count - 1
            xRow_Filial = xTabFilial.Rows(z)
            ' cidade and bairro hold numeric codes that are looked up in TABTAB by acesso, and
            ' only the first row found is used (Exit For). The name variables are not cleared for
            ' each branch, so when no row is found the previous branch's name is kept.
            Acesso_TABTAB = Val(xRow_Filial.Item("cidade"))
            Leitura_TABTAB("", "acesso")
            For z1 = 0 To xTabTab.Rows.Count - 1
                xRow_TABTAB = xTabTab.Rows(z1)
                xxcidade = xRow_TABTAB.Item("acesso")
                xxnomecidade = xRow_TABTAB.Item("nome")
                Exit For
            Next
            Acesso_TABTAB = Val(xRow_Filial.Item("bairro"))
            Leitura_TABTAB("", "acesso")
            For z1 = 0 To xTabTab.Rows.Count - 1
                xRow_TABTAB = xTabTab.Rows(z1)
                xxbairro = xRow_TABTAB.Item("acesso")
                xxnomebairro = xRow_TABTAB.Item("nome")
                Exit For
            Next
            Nova_Linha()
            ' Record type 34 is the one written by both save paths below, with the branch's CNPJ in
            ' op2. Ordering campotxt16 DESC puts this branch's latest FAP year in row 0.
            Leitura_TabREG("", "34", xRow_Filial.Item("cnpj"), "", "", "", "", "", "", "", "", "", "campotxt16 DESC")
            ' The placeholder stays when the branch has no type-34 record. Otherwise PONTUA gets
            ' the stored number and 4, and its output is read back from wwsNew(1), overwriting the
            ' placeholder before the year is appended.
            wwsNew(1) = "FAP  = ?????"
            If xTabREG.Rows.Count > 0 Then
                xRow_REG = xTabREG.Rows(0)
                PONTUA(Val(xRow_REG.Item("campotxt24")), 4)
                wwsNew(1) = "FAP = " + wwsNew(1) + " no Ano= " + xRow_REG.Item("campotxt16")
            End If
            mLinhas(ELmLinhas) = xRow_Filial.Item("cnpj") + "  " + xRow_Filial.Item("nome") + "     " + wwsNew(1)
            Nova_Linha()
            ' The column widths match Cabec3. The address gets an 8-space indent and is padded to
            ' 41, the number is right-aligned in 6, and complemento takes 21 (all blanks when
            ' null). Bairro takes 21 and cidade 22, then come UF and CEP. Example: endereco "RUA
            ' A" (5 chars) gets 36 spaces. Text longer than its width gives Space a negative
            ' count, which raises ArgumentException.
            mLinhas(ELmLinhas) = Space(8) + RTrim(xRow_Filial.Item("endereco")) + Space(41 - Len(RTrim(xRow_Filial.Item("endereco"))))
            mLinhas(ELmLinhas) += Space(6 - Len(RTrim(xRow_Filial.Item("numero")))) + xRow_Filial.Item("numero") + Space(2)
            If xRow_Filial.IsNull("complemento") Then
                mLinhas(ELmLinhas) += Space(21)
            Else
                mLinhas(ELmLinhas) += RTrim(xRow_Filial.Item("complemento")) + Space(21 - Len(RTrim(xRow_Filial.Item("complemento"))))
            End If
            mLinhas(ELmLinhas) += RTrim(xxnomebairro) + Space(21 - Len(RTrim(xxnomebairro)))
            mLinhas(ELmLinhas) += RTrim(xxnomecidade) + Space(22 - Len(RTrim(xxnomecidade)))
            mLinhas(ELmLinhas) += RTrim(xRow_Filial.Item("estado")) + Space(2) + RTrim(xRow_Filial.Item("cep"))
            Nova_Linha()
            ' Linha_Tracos closes each branch block.
            mLinhas(ELmLinhas) = Linha_Tracos
        Next
        ' Hands the collected lines to the print form and brings it forward; mParaForm(400) is set
        ' to "N" before it is shown.
        Timer3x = 1
        wwTimer3x = "1-7-2-5"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        mParaForm(400) = "N"
        FrmPRINTx.Show()
        FrmPRINTx.Activate()
        FrmPRINTx.Focus()
    End Sub
#End Region

#Region "MENU DE ENDERECO"
    ''' <summary>
    ''' Hides this form and opens the shared address form with gb2 and gb3 hidden. The save later
    ''' reads txtEndereco, txtNumero, txtComplemento, lblBairro1, lblCidade1, txtUF and txtCEP
    ''' straight from FrmEnderecox, so those controls must keep their values until the save;
    ''' Limpa_FrmEndereco runs only after it.
    ''' </summary>
    Private Sub cmdEndereco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEndereco.Click
        FrmEnderecox.Text = "Lannelor:  ENDEREÇO DA FILIAL"
        FrmEnderecox.Text = "Lannelor - Cadastro de Filais"
        FrmEnderecox.lblNome1.Text = "ENDEREÇO DA FILIAL: " + FrmFilialx.txtNome.Text
        Posicao_FrmEndereco(1)
        FrmEnderecox.gb2.Visible = False
        FrmEnderecox.gb3.Visible = False
        FrmEnderecox.Show()
        FrmEnderecox.txtEndereco.Focus()
        FrmFilialx.Hide()
    End Sub
#End Region

#Region "MOSTRA FILIAIS EXISTENTES = cmdMostrar"
    ''' <summary>
    ''' Toggles the branch list. The list is always emptied first, so hiding it also discards its
    ''' items, and showing it refills the list from mFilial(1..ELFilial), which
    ''' Preenche_Matriz_Filial fills with active branches.
    ''' </summary>
    Private Sub cmdMostrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMostrar.Click
        FrmFilialx.ListFilial.Items.Clear()
        If ListFilial.Visible = False Then
            Preenche_Matriz_Filial("ATIVOS")
            For i As Integer = 1 To ELFilial
                FrmFilialx.ListFilial.Items.Add(mFilial(i))
            Next
            Me.LBLFILIAL.Visible = True
            ListFilial.Visible = True
        Else
            Me.LBLFILIAL.Visible = False
            ListFilial.Visible = False
        End If
    End Sub
#End Region

#Region "MENU F0LHA = 1-7-2-1 = Inclusão da FILIAL"
    ''' <summary>
    ''' Starts an inclusion. Acesso_TabFilial is zeroed because the INSERT has no acesso column and
    ''' the key is read back from the table afterwards.
    ''' </summary>
    Private Sub Menu_FILIAL_INC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FILIAL_INC.Click
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-7-2-1"
        Preenche_Help_MENU()
        Opcao = "CAD_FILIAL_INC"
        Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()
        Posicao_FrmFilial(1)
        FrmFilialx.cmdGravar.Visible = True
        Acesso_TabFilial = 0
        Me.LBLFILIAL.Visible = True
        ListFilial.Visible = True
        gb1.Visible = True
        If xRow_EMP.Item("cnpj_tipo") <> "1" Then
            ' For a company whose cnpj_tipo is not "1", the termination is fixed to "000100" and
            ' cannot be typed. The next lines derive Enabled from the same test and choose the
            ' focus to match.
            Me.txtCNPJ.Text = "000100"
            Me.txtCNPJ.Enabled = False
            txtNome.Focus()
        End If
        cmdEndereco.Visible = True
        txtCNPJ.Enabled = (xRow_EMP.Item("cnpj_tipo") = "1")
        txtNome.Enabled = True
        If txtCNPJ.Enabled Then txtCNPJ.Focus() Else txtNome.Focus()
        cmdGravar.Visible = True
    End Sub
#End Region

#Region "MENU FOLHA = 1-7-2-2 = ALTERAÇÃO da FILIAL"
    ''' <summary>
    ''' The alteration, deactivation and reactivation menus differ only in Opcao, the status texts
    ''' and the title in mParaForm(12). Slots 1-4, 20 and 41 set up FrmList for LOAD_FrmLIST, and
    ''' the list is shown only when xTabFilial has at least one row.
    ''' </summary>
    Private Sub Menu_FILIAL_ALT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FILIAL_ALT.Click
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        Timer3x = 1
        wwTimer3x = "1-7-2-2"
        Preenche_Help_MENU()
        Opcao = "CAD_FILIAL_ALT"
        Posicao_FrmFilial(0)
        Acesso_TabFilial = 0
        mParaForm(1) = "*" 'I-nclusão  A-lteração
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "FILIAIS"
        mParaForm(12) = "Escolha a FILIAL para ALTERAÇÃO"
        mParaForm(41) = "LISTSELE"
        LOAD_FrmLIST()
        If xTabFilial.Rows.Count > 0 Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Focus()
        End If
    End Sub
#End Region

#Region "MENU FOLHA = 1-7-2-3 = DESATIVAÇÃO da FILIAL"
    Private Sub Menu_FILIAL_DES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FILIAL_DES.Click
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "DESATIVAÇÃO"
        Timer3x = 1
        wwTimer3x = "1-7-2-3"
        Preenche_Help_MENU()
        Opcao = "CAD_FILIAL_DES"
        Posicao_FrmFilial(0)
        Acesso_TabFilial = 0
        mParaForm(1) = "*" 'I-nclusão  A-lteração
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "FILIAIS"
        mParaForm(12) = "Escolha a FILIAL para DESATIVAR"
        mParaForm(41) = "LISTSELE"
        LOAD_FrmLIST()
        If xTabFilial.Rows.Count > 0 Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Focus()
        End If
    End Sub
#End Region

#Region "MENU FOLHA = 1-7-2-4 = REATIVAÇÃO da FILIAL"
    Private Sub Menu_FILIAL_REA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FILIAL_REA.Click
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "REATIVAÇÃO"
        Timer3x = 1
        wwTimer3x = "1-7-2-4"
        Preenche_Help_MENU()
        Opcao = "CAD_FILIAL_REA"
        Posicao_FrmFilial(0)
        Acesso_TabFilial = 0
        mParaForm(1) = "*" 'I-nclusão  A-lteração
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "FILIAIS"
        mParaForm(12) = "Escolha a FILIAL para REATIVAR"
        mParaForm(41) = "LISTSELE"
        LOAD_FrmLIST()
        If xTabFilial.Rows.Count > 0 Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Focus()
        End If
    End Sub
#End Region

#Region "ASPAS SQL"
    ''' <summary>
    ''' Doubles each apostrophe so that user text can sit inside a single-quoted SQL literal: "it's"
    ''' becomes "it''s".
    ''' </summary>
    Private Function Aspas(ByVal texto As String) As String
        Return Replace(texto, "'", "''")
    End Function
#End Region

#Region "cmdGravar CLICK"
    Private Sub cmdGravar_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        Dim wCpo As String = ""
        ' Cleared here because the KeyPress handlers leave ERRO = "E" after a rejected key, and
        ' that stale value would otherwise block the save.
        ERRO = ""
        ' Only INC, ALT and FAP are validated. DES and REA update by Acesso_TabFilial alone, which
        ' the menu resets to 0 and FrmList's return sets to the branch chosen.
        If Opcao = "CAD_FILIAL_INC" Or Opcao = "CAD_FILIAL_ALT" Or Opcao = "CAD_FILIAL_FAP" Then
            ' The termination is kept as its digits, as the check reads it ("0002-62" is 000262).
            Texto_NumeroTotal(FrmFilialx.txtCNPJ.Text) : FrmFilialx.txtCNPJ.Text = CampoNumero
            ' The result of the check is read from ERRO on the next line; any "E" stops the save
            ' before anything is written.
            Teste_Erro_FrmFilial(999)
        End If
        If ERRO = "E" Then
            Exit Sub
        End If
        '=====================================   GRAVAÇÃO do Texto

        Frm200_Mensagem1("Aguarde: GRAVANDO FILIAL")
        ' wwsNew(1..12) follow the INSERT column order: situacao 'A', empresa "0", cnpj, nome,
        ' endereco, numero, complemento, bairro, cidade, estado, cep, esocial_recibo. An empty
        ' complemento is stored as a single space.
        wwsNew(1) = "A"
        wwsNew(2) = "0"
        wwsNew(3) = FrmFilialx.txtCNPJ.Text
        wwsNew(4) = RTrim(FrmFilialx.txtNome.Text)
        wwsNew(5) = RTrim(FrmEnderecox.txtEndereco.Text)
        wwsNew(6) = RTrim(FrmEnderecox.txtNumero.Text)
        If RTrim(FrmEnderecox.txtComplemento.Text) = "" Then
            wwsNew(7) = " "
        Else
            wwsNew(7) = RTrim(FrmEnderecox.txtComplemento.Text)
        End If
        ' Bairro and cidade are the first six characters of their labels. The alteration UPDATE
        ' puts them in the SQL without quotes, so that text must be numeric.
        wwsNew(8) = Mid(FrmEnderecox.lblBairro1.Text, 1, 6)
        wwsNew(9) = Mid(FrmEnderecox.lblCidade1.Text, 1, 6)
        wwsNew(10) = RTrim(FrmEnderecox.txtUF.Text)
        wwsNew(11) = RTrim(FrmEnderecox.txtCEP.Text)
        If Opcao = "CAD_FILIAL_INC" Then
            ' esocial_recibo is stamped "I=" plus HojeInvertido on inclusion; alteration uses
            ' "A=".
            wwsNew(12) = "I=" + HojeInvertido
            SQLTEXTO = "INSERT INTO tabfilial (situacao,empresa,cnpj,nome,endereco,numero,complemento,bairro,cidade,estado,cep,esocial_recibo) VALUES ("
            SQLTEXTO += "'" + wwsNew(1)
            SQLTEXTO += "','" + wwsNew(2)
            SQLTEXTO += "','" + Aspas(wwsNew(3))
            SQLTEXTO += "','" + Aspas(wwsNew(4))
            SQLTEXTO += "','" + Aspas(wwsNew(5))
            SQLTEXTO += "','" + Aspas(wwsNew(6))
            SQLTEXTO += "','" + Aspas(wwsNew(7))
            SQLTEXTO += "','" + Aspas(wwsNew(8))
            SQLTEXTO += "','" + Aspas(wwsNew(9))
            SQLTEXTO += "','" + Aspas(wwsNew(10))
            SQLTEXTO += "','" + Aspas(wwsNew(11))
            SQLTEXTO += "','" + wwsNew(12) + "')"
            Gravacao_BANCODADOS(SQLTEXTO, "tabfilial", "FOLHAnnn")
            BarraData(Mid(wwsNew(2), 1, 8), "I")
            Gravacao_LOG(wwTimer3x, 0, "Inclusao de FILIAL: " + wwsNew(3))
            ' Reloads the branches and, when any exist, records the count and builds mQtdRegU(1)
            ' from row 0. ZeroAntes leaves its result in CampoZero: acesso 12 becomes "000012 - "
            ' plus the name.
            Leitura_TabFilial("")
            If xTabFilial.Rows.Count > 0 Then
                xRow_Filial = xTabFilial.Rows(0)
                QtdReg1_Filial = xTabFilial.Rows.Count
                ZeroAntes(xRow_Filial.Item("acesso"), 6)
                mQtdRegU(1) = CampoZero + " - " + xRow_Filial.Item("nome")
            End If
            ' Relies on the DateTime text having the hour at positions 12-13 and the minutes at
            ' 15-16, as in a dd/MM/yyyy HH:mm:ss layout, giving "HHmm".
            wTabReg_Hora = RTrim(Mid(System.DateTime.Now, 12, 2) + Mid(System.DateTime.Now, 15, 2))
            wTabReg_Empresa = Empresa_Codigo
            wTabReg_Registro = mselREG(1)
            ' Stages a type-34 record in the wTabReg_* globals for Gravacao_TabREG, with the CNPJ
            ' in OP2, the FAP year in campotxt16 and the FAP digits zero-padded to 5 in
            ' campotxt24. Example: "1234" becomes 1234 through Val and is stored as "01234". The
            ' listing reads this same record back.
            wTabReg_OP1 = 34
            wTabReg_OP2 = RTrim(FrmFilialx.txtCNPJ.Text)
            wTabReg_data1i = FolhaUSU_DataI
            wTabReg_data2i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2f = "0"
            wTabReg_Ref1 = 0
            wTabReg_Ref2 = 0
            wTabReg_Ref3 = 0
            wTabReg_campotxt16 = FrmFilialx.txtFAP_Ano.Text 'ano  referencia do FAP
            Texto_NumeroTotal(FrmFilialx.txtFAP.Text)  'FAP - Fator Previdenciário com 4 decimais
            ZeroAntes(Val(CampoNumero), 5) 'conteudo do campo= 1=0,8634
            wTabReg_campotxt24 = CampoZero
            wTabReg_Motivo = 0
            wTabReg_OS = Str(nOS)
            wTabReg_Comentario = ""
            Gravacao_TabREG()
            w1 = 0
            wCpo = "Inclusao Filial: " + RTrim(FrmFilialx.txtCNPJ.Text) + " = " + FrmFilialx.txtNome.Text
            Gravacao_LOG(wwTimer3x, w1, wCpo)
            ' Inclusion and alteration both queue an eSocial 1005 entry for the CNPJ, stamped "I="
            ' or "A=" with the date and HHmm. The FAP path below queues none, as its message tells
            ' the user.
            Preenche_eSocial_ID_Inicial("1005", RTrim(FrmFilialx.txtCNPJ.Text))
            Gravacao_TabeSocial(wwsNew(1), "0", "1005", 0, RTrim(FrmFilialx.txtCNPJ.Text), "I=" + HojeInvertido + "=" + RTrim(Mid(System.DateTime.Now, 12, 2) + Mid(System.DateTime.Now, 15, 2)), "0")
            Limpa_Campos_FrmFilial()
        ElseIf Opcao = "CAD_FILIAL_FAP" Then
            ' Same type-34 staging as the inclusion path, except that esocial_recibo is stamped
            ' "A=" plus HojeInvertido; tabfilial is not touched.
            wTabReg_Hora = RTrim(Mid(System.DateTime.Now, 12, 2) + Mid(System.DateTime.Now, 15, 2))
            wTabReg_Empresa = Empresa_Codigo
            wTabReg_Registro = mselREG(1)
            wTabReg_OP1 = 34
            wTabReg_OP2 = RTrim(FrmFilialx.txtCNPJ.Text)
            wTabReg_data1i = FolhaUSU_DataI
            wTabReg_data2i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2f = "0"
            wTabReg_Ref1 = 0
            wTabReg_Ref2 = 0
            wTabReg_Ref3 = 0
            wTabReg_campotxt16 = FrmFilialx.txtFAP_Ano.Text
            Texto_NumeroTotal(FrmFilialx.txtFAP.Text)  'FAP - Fator Previdenciário com 4 decimais
            ZeroAntes(Val(CampoNumero), 5) 'conteudo do campo= 1=0,8634
            wTabReg_campotxt24 = CampoZero
            wTabReg_Motivo = 0
            wTabReg_OS = Str(nOS)
            wTabReg_Comentario = ""
            wTabReg_esocial_recibo = "A=" + HojeInvertido
            Gravacao_TabREG()
            w1 = 0
            wCpo = "Filial FAP-Fator Previdenciário: " + RTrim(FrmFilialx.txtFAP.Text) + " Ano=" + FrmFilialx.txtFAP_Ano.Text
            Gravacao_LOG(wwTimer3x, w1, wCpo)
            MsgBox("Alteração de FAP:  NÂO precisa mandar mais para o eSocial", vbInformation, "Aviso: Não gera remessa s1005")
        ElseIf Opcao = "CAD_FILIAL_ALT" Then
            ' The key comes from xRow_Filial, the branch row currently held, not from
            ' Acesso_TabFilial. Text fields pass through Aspas, while bairro and cidade are
            ' written without quotes.
            Acesso_TabFilial = xRow_Filial.Item("acesso")
            wwsNew(12) = "A=" + HojeInvertido
            SQLTEXTO = "UPDATE tabfilial set nome = '" + Aspas(wwsNew(4)) + "' , cnpj = '" + Aspas(wwsNew(3)) + "' , endereco = '" + Aspas(wwsNew(5)) + "' , numero = '" + Aspas(wwsNew(6)) + "' , complemento = '" + Aspas(wwsNew(7)) + "' , bairro = " + wwsNew(8) + " , cidade = " + wwsNew(9) + " , estado = '" + Aspas(wwsNew(10)) + "' , cep = '" + Aspas(wwsNew(11)) + "' , esocial_recibo = '" + wwsNew(12) + "' WHERE acesso = " + Str(Acesso_TabFilial)
            Gravacao_BANCODADOS(SQLTEXTO, "tabfilial", "FOLHAnnn")
            Gravacao_LOG(wwTimer3x, 0, "Alterando a Filial: " + wwsNew(3) + " - " + wwsNew(4))
            Preenche_eSocial_ID_Inicial("1005", RTrim(FrmFilialx.txtCNPJ.Text))
            Gravacao_TabeSocial(wwsNew(1), "0", "1005", 0, RTrim(FrmFilialx.txtCNPJ.Text), "A=" + HojeInvertido + "=" + RTrim(Mid(System.DateTime.Now, 12, 2) + Mid(System.DateTime.Now, 15, 2)), "0")
            Limpa_Campos_FrmFilial()
            Posicao_FrmFilial(0)
        ElseIf Opcao = "CAD_FILIAL_DES" Then
            ' Deactivation and reactivation only flip situacao between 'D' and 'A' for
            ' Acesso_TabFilial and queue no eSocial entry. Their log text uses wwsNew(3) and
            ' wwsNew(4), filled from txtCNPJ and txtNome at the start of the save.
            SQLTEXTO = "UPDATE tabfilial SET situacao = 'D' WHERE acesso = " + Str(Acesso_TabFilial)
            Gravacao_BANCODADOS(SQLTEXTO, "tabfilial", "FOLHAnnn")
            Gravacao_LOG(wwTimer3x, 0, "Desativando a Filial: " + wwsNew(3) + " - " + wwsNew(4))
            Limpa_Campos_FrmFilial()
            Posicao_FrmFilial(0)
        ElseIf Opcao = "CAD_FILIAL_REA" Then
            SQLTEXTO = "UPDATE tabfilial SET situacao = 'A' WHERE acesso = " + Str(Acesso_TabFilial)
            Gravacao_BANCODADOS(SQLTEXTO, "tabfilial", "FOLHAnnn")
            Gravacao_LOG(wwTimer3x, 0, "Reativando a Filial: " + wwsNew(3) + " - " + wwsNew(4))
            Limpa_Campos_FrmFilial()
            Posicao_FrmFilial(0)
        End If
        ' Runs after every branch of the save: it clears the address form, waits, rebuilds the
        ' active-branch matrix and refills the list with the first 39 characters of each entry.
        ' SelectedIndex = 0 needs at least one entry and throws on an empty list.
        Limpa_FrmEndereco()
        ListFilial.Items.Clear()
        Pausa(1)
        Preenche_Matriz_Filial("ATIVO")
        If ERRO = "E" Then
            MSGBOX_ROTINA("0500", "DE FILIAIS")
        Else
            gb1.Visible = False
            ListFilial.BeginUpdate()
            For z = 1 To ELFilial
                ListFilial.Items.Add(Mid(mFilial(z), 1, 39))
            Next
            ListFilial.EndUpdate()
            ListFilial.SelectedIndex = 0
            ListFilial.Focus()
        End If
        ' Pairs with the Frm200_Mensagem1 call that opened the save.
        Frm200_Mensagem2()
    End Sub
#End Region

#Region "CMDVOLTAR"
    ''' <summary>
    ''' Leaves the form. wwsNew(77) = "EMPRESA" sends the user back to FrmEmpx, and the flag is
    ''' cleared so that later exits go to Frm200.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        gbForm.Visible = False
        cmdVoltar.Visible = True
        cmdVoltar.Text = "&Cancelar"
        cmdGravar.Visible = False
        FrmFilialx.Hide()
        If wwsNew(77) = "EMPRESA" Then
            wwsNew(77) = ""
            FrmEmpx.Show()
            FrmEmpx.Enabled = True
            FrmEmpx.Focus()
        Else
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If
    End Sub
#End Region

#Region "txtFAP = Fator Previdenciario do CNPJ ESPECIFICO dessa filial GOTFOCUS"
    Private Sub txtFAP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFAP.GotFocus
        txtFAP.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "FAP=Fator Previdenciario desta FILIAL com 4 decimais.  Exemplo:  12345 ou 01234"
    End Sub
#End Region

#Region "txtFAP = Fator Previdenciario do CNPJ ESPECIFICO dessa filial KEYPRESS"
    ''' <summary>
    ''' Escape does nothing here and Enter moves to the FAP year. Other keys get the same digit,
    ''' Backspace and Space check as the CNPJ box.
    ''' </summary>
    Private Sub txtFAP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFAP.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            Exit Sub
        End If

        If e.KeyChar = Chr(Keys.Enter) Then
            txtFAP_Ano.Focus()
        Else
            If (e.KeyChar <> Chr(Keys.Back)) And (e.KeyChar <> Chr(Keys.Space)) And (e.KeyChar < Chr(Keys.D0) Or e.KeyChar > Chr(Keys.D9)) Then
                ERRO = "E"
                MSGBOX_ROTINA("0009", "Apenas Teclas Numéricas: de 0 a 9")
                txtFAP.Focus()
            End If
        End If
    End Sub
#End Region

#Region "txtFAP = Fator Previdenciario do CNPJ ESPECIFICO dessa filial LOSTFOCUS"
    Private Sub txtFAP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFAP.LostFocus
        txtFAP.BackColor = Color.Gainsboro
    End Sub
#End Region

#Region "txtFAP_ANO = Ano de vigência do FAP de DESTA filial ESPECIFICA GOTFOCUS"
    Private Sub txtFAP_Ano_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFAP_Ano.GotFocus
        txtFAP_Ano.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "ANO do FAP=Fator Previdenciario"
    End Sub
#End Region

#Region "txtFAP_ANO = Ano de vigência do FAP de DESTA filial ESPECIFICA KEYPRESS"
    ''' <summary>
    ''' Escape steps back to txtFAP, and Enter ends the handler with no further move; saving is done
    ''' only through cmdGravar.
    ''' </summary>
    Private Sub txtFAP_Ano_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFAP_Ano.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtFAP.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(Keys.Enter) Then
            Exit Sub
        End If
        If (e.KeyChar <> Chr(Keys.Back)) And (e.KeyChar <> Chr(Keys.Space)) And (e.KeyChar < Chr(Keys.D0) Or e.KeyChar > Chr(Keys.D9)) Then
            ERRO = "E"
            MSGBOX_ROTINA("0009", "Apenas Teclas Numéricas: de 0 a 9")
            txtFAP_Ano.Focus()
        End If
    End Sub
#End Region

#Region "txtFAP_ANO = Ano de vigência do FAP de DESTA filial ESPECIFICA  LOSTFOCUS"
    Private Sub txtFAP_Ano_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFAP_Ano.LostFocus
        txtFAP_Ano.BackColor = Color.Gainsboro
    End Sub
#End Region

#Region "FILIAL  = 1-7-2-6 = FATOR DE PREVIDENCIA"
    ''' <summary>
    ''' Opens FrmList like the alteration menu, but uses Posicao_FrmFilial(1) as inclusion does. It
    ''' does not assign mParaForm(41), so that slot keeps whatever value it last held.
    ''' </summary>
    Private Sub Menu_FILIAL_FAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FILIAL_FAP.Click
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "FATOR PREVIDENCIARIO"
        Timer3x = 1
        wwTimer3x = "1-7-2-6"
        Preenche_Help_MENU()
        Opcao = "CAD_FILIAL_FAP"
        Posicao_FrmFilial(1)
        Acesso_TabFilial = 0
        mParaForm(1) = "*" 'I-nclusão  A-lteração
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "FILIAIS"
        mParaForm(12) = "Escolha a FILIAL para Alteração do FAP"
        LOAD_FrmLIST()
        If xTabFilial.Rows.Count > 0 Then
            FrmListx.Visible = True
            FrmListx.Activate()
            FrmListx.Focus()
        End If
    End Sub
#End Region

End Class
