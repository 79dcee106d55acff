' A general one-line input box that many menu options share. The caller fills mParaForm(101) to
' mParaForm(104), sets Opcao or pushes a step name onto Opcao1 at index ELop, and shows the form;
' txtTexto_GotFocus then applies the prompt, starting text, length and width. Enter hands the text
' over in wwsNew(1) and sets Resposta to 10301, and Timer1_Tick, polling that flag, clears it and
' runs the blocks whose Opcao or Opcao1(ELop) matches, writing the answer to a label, a list or a
' table. Most blocks pop their step by lowering ELop, so each later block tests the entry beneath
' and the order of the blocks matters. A block that sets Linha to 9999 keeps the box open for a
' retry or a second answer; otherwise the text is cleared and the form hidden. Esc and cmdVoltar
' close the box without the timer and undo the step in a few cases.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Diagnostics
Public Class FrmTexto
    Inherits Form

    Private Sub FrmTexto_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.GotFocus


    End Sub
    ''' <summary>
    ''' Runs on every focus gain, not only the first, so the caller's mParaForm values are applied
    ''' again whenever focus comes back to the box.
    ''' </summary>
    Private Sub txtTexto_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTexto.GotFocus
        txtTexto.BackColor = Color.White
        lblTexto.Text = mParaForm(101)
        ' The value * leaves whatever is already in the box; any other value, an empty one
        ' included, replaces the text.
        If mParaForm(102) <> "*" Then txtTexto.Text = mParaForm(102)
        ' Val of a zero, empty or non-numeric length gives 0, which falls to the default of 1000
        ' characters. Timer1_Tick puts 0 back after each answer, so the next prompt gets that
        ' default unless its caller sets a length.
        If Val(mParaForm(103)) > 0 Then
            txtTexto.MaxLength = Val(mParaForm(103))
        Else
            txtTexto.MaxLength = 1000
        End If
        ' A width above zero resizes the label and the box together and centres both on the form.
        ' With a form 400 wide and a width of 250, Left is (400 - 250) / 2 = 75. A width of 0
        ' keeps the sizes and positions already set.
        If Val(mParaForm(104)) > 0 Then
            lblTexto.Size = New System.Drawing.Size(Val(mParaForm(104)), 20)
            txtTexto.Size = New System.Drawing.Size(Val(mParaForm(104)), 20)
            lblTexto.Left = (Val(FrmTextox.Width) - Val(txtTexto.Width)) / 2
            txtTexto.Left = (Val(FrmTextox.Width) - Val(txtTexto.Width)) / 2
        End If
    End Sub

    ''' <summary>
    ''' Only Esc and Enter are acted on. Every other key returns at once and reaches the box as
    ''' ordinary typing.
    ''' </summary>
    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTexto.KeyPress

        ' Pushes this handler's name onto LocalPro at the next ELLocal index before any key is
        ' examined.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmTexto = txtTexto_KeyPress"
        ' Esc closes without the timer's dispatch. Under Opcao FERIADO, focus goes back to
        ' FrmFeriadox and the box is neither cleared nor hidden. In every other case the text is
        ' cleared and the form hidden, and the steps tested below undo themselves.
        If e.KeyChar = Chr(27) Then
            LinkLabel1.Visible = False
            If Opcao = "FERIADO" Then
                FrmFeriadox.Focus()
                Exit Sub
            End If
            txtTexto.Text = ""
            FrmTextox.Hide()

            ' Cancelling a DATA_FALTA step pops it and reopens Frm200 through LOAD_Frm200, the
            ' same route cmdVoltar takes for this step.
            If Opcao1(ELop) = "DATA_FALTA" Then
                ELop = ELop - 1
                FrmTextox.Hide()
                LOAD_Frm200()
            ElseIf Opcao1(ELop) = "PLANO-VALOR-UNICO" Or Opcao1(ELop) = "PLANO_VERBA" Then '-HS
                ELop = ELop - 1
                FrmTextox.Hide()
                FrmTABTABx.gbForm.Visible = False
                FrmTABTABx.Enabled = True
                FrmTABTABx.Focus()
            End If

            Exit Sub
        End If

        ' Only Enter (character 13) goes on to hand over the answer.
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

        ' The answer is not processed in this handler. Resposta = 10301 is the value Timer1_Tick
        ' waits for, so the work runs on the next tick, with the text also copied into wwsNew(1).
        wwsNew(1) = FrmTextox.txtTexto.Text
        LinkLabel1.Visible = False
        Resposta = 10301

    End Sub

    ''' <summary>
    ''' Linha is the keep-open flag: 9999 at the end leaves the box visible, and any other value
    ''' clears and hides it. Several blocks also use Linha as a loop counter, so a block that loops
    ''' over it must set it again afterwards if the box is to stay open.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Dim w As String, CountLinhas, CountColunas, Linha, IDAntiga, nArquivo As Integer, WWSSSS As String
        Dim w2, VALOR As Long

        w = ""
        w2 = 0
        VALOR = 0

        ' On every tick without a new Enter the method returns here.
        If Resposta <> 10301 Then
            Exit Sub
        End If

        ' The flag is cleared first, so a block that exits early or keeps the box open does not
        ' run again on the next tick. The length goes back to 0 so that the next prompt starts
        ' from the default in txtTexto_GotFocus.
        Resposta = 0
        mParaForm(103) = 0

        ' The three work-accident answers each pop their own step and are copied unchanged into a
        ' label of FrmAfastaAcidentex.
        If Opcao1(ELop) = "AFASTA_ACIDENTE_DIAGNOSTICO" Then
            ELop = ELop - 1
            FrmAfastaAcidentex.lblAtestado_Diagnostico2.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "AFASTA_ACIDENTE_ESPECIFICACAO_LOCAL" Then
            ELop = ELop - 1
            FrmAfastaAcidentex.lblEspecificaLocalAcidente.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "AFASTA_ACIDENTE_NATUREZA_LESAO" Then
            ELop = ELop - 1
            FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Text = FrmTextox.txtTexto.Text

        End If


        If Opcao1(ELop) = "AVISO_PREVIO_QTD_DIAS" Then
            ELop = ELop - 1
            Frm400x.lbl408b.Text = FrmTextox.txtTexto.Text

        End If

        ' Here the label is written before the pop; either order gives the same result.
        If Opcao1(ELop) = "FrmES2500-FATO" Then
            FrmES2500X.lblMotivoDeterminado_Fato.Text = FrmTextox.txtTexto.Text
            ELop = ELop - 1

        End If

        ' Copies the selected text under a new code. The first insert is the header row: code
        ' ww1(100) + 5 as six digits, name 000000, and the typed text as its textomemo. Single
        ' quotes are doubled so that the typed text stays inside the SQL string literal.
        If Opcao = "CAD_TEXTOS_COPIAR" Then 'AC

            Frm200_Mensagem1("Aguarde: Copiando um Texto para um NOVO")

            ZeroAntes(ww1(100) + 5, 6)
            SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) " & _
             "VALUES ('A','200','" & CampoZero & "','000000','" & Replace(txtTexto.Text, "'", "''") & "')"
            Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
            Pbar1_Prepara(ELtabtab)
            ' mWW rows 2 to ELtabtab become the body lines under the same code. Each is named by
            ' its position less one in five digits, so row 2 gives 00001, and holds up to 200
            ' characters taken from column 42 of that mWW row.
            For z2 = 2 To ELtabtab

                Pbar1_Rotina()

                ZeroAntes(z2 - 1, 5)
                wwsNew(1) = CampoZero

                ZeroAntes(ww1(100) + 5, 6)
                SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) " & _
                "VALUES ('A','200','" & CampoZero & "','" & wwsNew(1) & "','" & Replace(Mid(mWW(z2), 42, 200), "'", "''") & "')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

            Next z2
            Frm200_Mensagem2()
            MSGBOX_ROTINA("0090", "Novo Texto Gravado Igual ao Selecionado")

        End If

        ' All options whose first 11 characters are CAD_FUN_ALT pass here, and the sub-option
        ' picks which FrmFun5x field or list takes over next.
        If Mid(Opcao, 1, 11) = "CAD_FUN_ALT" Then

            ' For cost centre and work place, mParaForm(11) carries the next title and
            ' mParaForm(20) the kind, CC or LT. The work place opens the list form through
            ' LOAD_FrmLIST before focusing it.
            If Opcao = "CAD_FUN_ALT_CC" Then
                mParaForm(11) = "NOVO CENTRO DE CUSTO"
                mParaForm(20) = "CC"
                FrmFun5x.Focus()
            ElseIf Opcao = "CAD_FUN_ALT_LT" Then
                mParaForm(11) = "NOVO LOCAL DE TRABALHO"
                mParaForm(20) = "LT"
                LOAD_FrmLIST()
                FrmListx.Focus()

            ElseIf Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Then
                FrmFun5x.lblNova2.Visible = False
                FrmFun5x.txtNovo.Visible = True
                FrmFun5x.lblTXTNova.Width = 160
                FrmFun5x.txtNovo.Width = 160
                FrmFun5x.txtNovo.Focus()

            ElseIf Opcao = "CAD_FUN_ALT_DATAADMISSAOESPECIAL" Then
                ' Teste_Erro_DataAdmissaoEspecial(999) leaves ERRO at E for an unacceptable
                ' answer. An accepted date is reordered from characters 1-2, 3-4, 5-8 to 5-8, 3-4,
                ' 1-2 (12345678 becomes 56783412), turning day-month-year text into
                ' year-month-day, and is written to dataats of the tabcad row Acesso_TabCAD and
                ' logged. A rejected one sets Linha to 9999 and refocuses the box for a retry.
                Teste_Erro_DataAdmissaoEspecial(999)

                If ERRO <> "E" Then
                    Texto_Numero(FrmTextox.txtTexto.Text)
                    wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    SQLTEXTO = "UPDATE tabcad SET dataats = " & wd & " WHERE registro =" & Str(Acesso_TabCAD)
                    Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                    Call BarraData(wd, "I")
                    Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Data Admissão Especial: " & wd)
                Else
                    Linha = 9999
                    FrmTextox.txtTexto.Focus()
                End If
            End If
        End If

        ' The digits are passed through BarraData with N and the label shows wd. After the pop,
        ' later blocks see the entry beneath.
        If Opcao1(ELop) = "CAGED-DATA" Then
            ELop = ELop - 1
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl408b.Text = wd
        End If

        ' The typed number is kept as a TABREG row with op1 190 for the employee in FrmFun1x's
        ' TxtRegistro. Rows already found under 190 are deleted before the new row is written, so
        ' the typed number replaces them.
        If Opcao = "CAD_FUN_MATRICULA_ESOCIAL" Then 'AC-1408
            nTabREG = 0
            Leitura_TabREG(Val(FrmFun1x.TxtRegistro.Text), 190, 0, "", "", "", "", "", "", "", "", "", "acesso")
            ERRO = ""
            OK = 1
            If xTabREG.Rows.Count > 0 Then

                ' The test holds only when the box holds exactly 0. That deletes just the first
                ' row found and sets OK to 0, so no new row is written.
                If Trim(txtTexto.Text = "0") Then  'AC-1479 - permitir apagar sem guardar no TABLOG E TABREG
                    xRow_REG = xTabREG.Rows(0)
                    SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(xRow_REG.Item("acesso"))
                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    OK = 0
                Else
                    ' Otherwise the loop walks the rows found from the last index down to 0 and
                    ' deletes each row by its acesso.
                    For z2 = xTabREG.Rows.Count - 1 To 0 Step -1
                        xRow_REG = xTabREG.Rows(z2)
                        Leitura_TabREG(Val(Mid(FrmFun1x.TxtRegistro.Text, 1, 8)), 190, 0, "", "", "", "", "", "", "", "", "", "acesso")
                        ERRO = ""
                        SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(xRow_REG.Item("acesso"))
                        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    Next z2
                End If

            End If
            ' With OK still 1 (no rows found, or any answer but 0) a new row is built in the
            ' wTabReg fields and written by Gravacao_TabREG: op1 190, op2 1, start date
            ' HojeInvertido, and the typed text in campotxt24.
            If OK = 1 Then 'AC-1479 - permitir apagar sem guardar no TABLOG E TABREG
                wTabReg_OP1 = 190
                wTabReg_OP2 = 1
                wTabReg_Ref1 = 0
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                ' Characters 12-13 and 15-16 of the current date and time as text give the hour
                ' and minutes only when that text has a dd/MM/yyyy HH:mm:ss layout. The same cut
                ' is used for every wTabReg_Hora below.
                wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
                wTabReg_Registro = Val(Mid(FrmFun1x.TxtRegistro.Text, 1, 8))
                wTabReg_data1i = HojeInvertido
                wTabReg_data1f = "0"
                wTabReg_data2i = "0"
                wTabReg_data2f = "0"
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = FrmTextox.txtTexto.Text
                wTabReg_Motivo = 0
                wTabReg_OS = nOS
                wTabReg_Comentario = ""
                Gravacao_TabREG()
            End If
        End If

        If Opcao = "GRAVA_BEM4" Then

            mParaForm(41) = "LISTSELE"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "800"
            mParaForm(3) = "00"
            mParaForm(4) = "500"
            mParaForm(11) = "Lannelor: INTERROMPER  SUSPENSÕES/REDUÇÕES Lançadas nesta Folha"
            mParaForm(12) = mParaForm(11)
            mParaForm(20) = "*"
            mParaForm(80) = "*"
            mParaForm(81) = "2"
            mParaForm(82) = "2"
            mParaForm(83) = "2"
            mParaForm(84) = "2"

            Frm400x.lbl408b.Text = FrmTextox.txtTexto.Text
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Visible = True
            FrmListx.Focus()

        End If

        If Opcao1(ELop) = "LINHA=05" Then
            ELop = ELop - 1
            If Opcao <> "EVENTUAIS_LT_AG_NOC_FECHAR" Then
                Frm400x.lbl405b.Text = FrmTextox.txtTexto.Text
            End If
        End If

        If Opcao1(ELop) = "LINHA=06" Then
            ELop = ELop - 1

            If Opcao = "VR" Then
                Texto_NumeroTotal(FrmTextox.txtTexto.Text)
                PONTUA(Val(CampoNumero), 2)
                Frm400x.lbl406b.Text = wwsNew(1)
            Else
                Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text
            End If

        End If

        If Opcao1(ELop) = "LINHA=07" Then
            ELop = ELop - 1

            If Opcao = "VR" Then
                BarraData(FrmTextox.txtTexto.Text, "N")
                Frm400x.lbl407b.Text = wd
            Else
                Frm400x.lbl407b.Text = FrmTextox.txtTexto.Text
            End If

        End If

        If Opcao1(ELop) = "LINHA=08" Or Opcao1(ELop) = "CAGED-DATA" Then
            ELop = ELop - 1

            Frm400x.lbl408b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=09" Then
            ELop = ELop - 1
            Frm400x.lbl409b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=10" Then
            ELop = ELop - 1
            Frm400x.lbl410b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=11" Then
            ELop = ELop - 1
            Frm400x.lbl411b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=12" Then
            ELop = ELop - 1
            Frm400x.lbl412b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=14" Then
            ELop = ELop - 1
            Frm400x.lbl414b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=15" Then
            ELop = ELop - 1
            Frm400x.lbl415b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=16" Then
            ELop = ELop - 1
            Frm400x.lbl416b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LINHA=31" Then
            ELop = ELop - 1
            Frm400x.lbl431b.Text = FrmTextox.txtTexto.Text

        End If

        ' Keeps the typed date as a TABREG row with op1 35 and op2 the year, which is the first
        ' four characters of FolhaUSU_DataI. Resposta starts at 6, the Yes result of MsgBox, so
        ' when no row exists for that year the new one is written without asking.
        If Opcao = "DATA_CONVENCAO" Then 'AC-1822
            Texto_NumeroTotal(Trim(txtTexto.Text))
            nTabREG = 0
            Leitura_TabREG("", 35, Mid(FolhaUSU_DataI, 1, 4), "", "", "", "", "", "", "", "", "", "")
            Resposta = 6
            If xTabREG.Rows.Count > 0 Then
                xRow_REG = xTabREG.Rows(0)
                BarraData(xRow_REG.Item("data1i"), "I")
                ' An existing row's date is shown and the user confirms, with No as the default
                ' button. Yes deletes the old row so the new one replaces it; No keeps the old row
                ' and writes nothing.
                Resposta = MsgBox("Data já gravada para " & Mid(FolhaUSU_DataI, 1, 4) & " = " & wd, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 14556:  Devo gravar esta Nova?")
                If Resposta = 6 Then
                    SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(xRow_REG.Item("acesso"))
                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                End If
            End If
            If Resposta = 6 Then
                wTabReg_Empresa = 0
                wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
                wTabReg_Registro = 0
                wTabReg_OP1 = 35
                wTabReg_OP2 = Val(Mid(FolhaUSU_DataI, 1, 4))
                Texto_NumeroTotal(FrmTextox.txtTexto.Text)
                ' The answer is reordered from day-month-year to year-month-day digits, as in the
                ' other date blocks.
                wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                wTabReg_Ref1 = 0
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = Str(nOS)
                wTabReg_Comentario = ""
                Gravacao_TabREG()
            End If
        End If

        If Opcao = "EVENTOS_ESOCIAL_S1299" Then 'AC-1152
            If Len(txtTexto.Text) <> 6 Then
                MsgBox("Informe a Data em que foi Desativada assim 082020 (Mes e Ano)", 64, "Mensagem 14335: Data Desativação formato MMAAAA")
            Else
                Frm400x.lbl408b.Text = Mid(txtTexto.Text, 3, 4) & "-" & Mid(txtTexto.Text, 1, 2)
            End If
        End If

        ' Changes the end date of the leave chosen in FrmListx. Characters 201-206 of the chosen
        ' line give its os, and the first eight characters of FrmFun1x's TxtRegistro give the
        ' employee. The TABREG row is found by both values.
        If Opcao = "AFASTA_DATARETORNO" Then 'AC-1647
            ERRO = ""
            Data_Teste(Trim(txtTexto.Text), "")
            If ERRO <> "E" Then
                w1 = Val(Mid(FrmListx.ListSele.Text, 201, 6))
                Acesso_TabCAD = Val(Mid(FrmFun1x.TxtRegistro.Text, 1, 8))
                SQLTEXTO = "SELECT * FROM tabreg WHERE registro = " & Str(Acesso_TabCAD) & " AND os = " & Str(w1)
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    w1s = Trim(txtTexto.Text)
                    w1s = Mid(w1s, 5, 4) & Mid(w1s, 3, 2) & Mid(w1s, 1, 2)
                    ' Both sides are year-month-day digit text, so the string comparison follows
                    ' date order. A return date before data1i shows the start date, refocuses the
                    ' box and exits before the final hide, which leaves the box open.
                    If w1s < xRow_REG.Item("data1i") Then
                        ERRO = "E"
                        BarraData(xRow_REG.Item("data1i"), "I")
                        MsgBox("Nova Data de Retorno ANTERIOR a Data Incial", 64, "Mensagem 14833: Data Inicial = " & wd)
                        FrmTextox.txtTexto.Focus()
                        Exit Sub
                    End If
                    If ERRO <> "E" Then
                        w1s = Trim(txtTexto.Text)
                        w1s = Mid(w1s, 5, 4) & Mid(w1s, 3, 2) & Mid(w1s, 1, 2)
                        w1 = Val(Mid(FrmListx.ListSele.Text, 201, 6))
                        Acesso_TabREG = xRow_REG.Item("acesso")
                        BarraData(xRow_REG.Item("data1f"), "I")
                        wwsNew(101) = wd
                        BarraData(w1s, "I")
                        wwsNew(102) = wd
                        ' data1f is updated for the registro and os pair. The log records the old
                        ' end date and the new one, both as BarraData formats them.
                        SQLTEXTO = "UPDATE tabreg SET data1f = " & w1s & " WHERE registro = " & Str(Acesso_TabCAD) & " AND os = " & Str(w1)
                        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                        Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Data Retorno Alterada de " & wwsNew(101) & " para " & wwsNew(102) & " no Afastamento OS = " & Str(w1))
                    End If
                Else
                    ' With no matching row the message is shown and End stops the whole
                    ' application.
                    MSGBOX_ROTINA("9999", "18259 - NÃO ENCONTREI O REGISTRO DE AFASTAMENTO NO TABREG")
                    End
                End If
            End If
        End If

        ' A zero or empty value shows message 1011 and keeps the box open. Otherwise a TABREG row
        ' is written with op1 32, op2 the plan's TABTAB acesso, ref1 the value, ref2 999 and start
        ' date FolhaUSU_DataI, and the change is logged with the value passed through PONTUA.
        If Opcao1(ELop) = "PLANO-VALOR-UNICO" Then '-HS
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            If Val(CampoNumero) = 0 Then
                MSGBOX_ROTINA("1011", "Valor Desconto do Plano de Saude")
                Linha = 9999
                FrmTextox.Focus()
            Else
                wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
                wTabReg_Empresa = 0
                wTabReg_Registro = 0
                wTabReg_OP1 = 32
                wTabReg_OP2 = xRow_TABTAB.Item("acesso")
                wTabReg_data1i = FolhaUSU_DataI
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                wTabReg_Ref1 = CampoNumero
                wTabReg_Ref2 = 999
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = Str(nOS)
                wTabReg_Comentario = ""
                Gravacao_TabREG()

                ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                PONTUA(Val(CampoNumero), 2)
                Gravacao_LOG(wwTimer3x, 0, "Plano Saude:  " & CampoZero & "-" & RTrim(xRow_TABTAB.Item("nome")) & " novo Valor para Desconto = " & wwsNew(1))

                nTabREG = 0
                ' The plan's rows are read in acesso DESC order. Row index 0, the highest acesso,
                ' is left as it is, and every later row with no data1f and registro 0 is closed.
                ' Its data1f is set to the six digits ZeroAntes makes from ww1(1) after
                ' FolhaAtual_Menos_Mais(0, -1), followed by 30.
                Leitura_TabREG(0, 32, xRow_TABTAB.Item("acesso"), "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count > 0 Then
                    FolhaAtual_Menos_Mais(0, -1)
                    ZeroAntes(ww1(1), 6)
                    wwsNew(100) = CampoZero & "30"
                    For Linha = 1 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(Linha)
                        If (Val(xRow_REG.Item("data1f")) = 0 And xRow_REG.Item("registro") = 0) Then
                            nTabREG = 2
                            Acesso_TabREG = xRow_REG.Item("acesso")
                            SQLTEXTO = "UPDATE tabreg SET data1f = " & wwsNew(100) & " WHERE acesso = " & Str(Acesso_TabREG)
                            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                            nTabREG = 0
                        End If
                    Next Linha
                End If

                MsgBox("Novo Valor do Plano de Saude GRAVADO", MsgBoxStyle.Information, "Mensagem 14588: GRAVADO COM SUCESSO")

                ' After saving, the TABTAB group and form are hidden and Frm200 is reloaded.
                FrmTABTABx.gbForm.Visible = False
                FrmTABTABx.Hide()
                LOAD_Frm200()
            End If

        End If

        If Opcao1(ELop) = "PLANO_VERBA" Then
            ' 1-7-S > 6: the plan's discount verba, in columns 21-24 of its textomemo (the CNPJ in
            ' the 20 before), where Calculo_Plano_Saude adds the plan's value.
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            ' A zero verba shows message 1011 and keeps the box open. Otherwise the verba is made
            ' four digits and written after what is kept of textomemo. Space(20 - Len(w)) pads
            ' that part, so a 14-character start gets 6 spaces. The update passes both values as
            ' parameters.
            If Val(CampoNumero) = 0 Then
                MSGBOX_ROTINA("1011", "Verba do Desconto do Plano de Saude")
                Linha = 9999
            Else
                ZeroAntes(Val(CampoNumero), 4)
                w = Mid(Preenche_Campo(xRow_TABTAB, "textomemo"), 1, 20)
                Gravacao_BANCODADOS("UPDATE tabtab SET textomemo = ? WHERE acesso = ?", "tabtab", "folhafix", w & Space(20 - Len(w)) & CampoZero, xRow_TABTAB("acesso"))
                Gravacao_LOG(wwTimer3x, 0, "Plano Saude:  " & RTrim(xRow_TABTAB("nome")) & " Verba do Desconto = " & CampoZero)
                MSGBOX_ROTINA("0090", "Verba do Plano de Saude GRAVADA")
                FrmTABTABx.gbForm.Visible = False
                FrmTABTABx.Hide()
                LOAD_Frm200()
            End If
        End If

        If Opcao = "CAD_TEXTOS_COPIAR" Then 'AC

        End If

        ' Teste_Erro_Data_PG_Folha(999) rejects an unacceptable date and keeps the box open. An
        ' accepted one is reordered to year-month-day digits and passed to
        ' Gravacao_Data_Pagamento_Folha.
        If Opcao = "DATA_PG_FOLHA" Then 'ZAC-1133
            Teste_Erro_Data_PG_Folha(999)
            If ERRO <> "E" Then
                Texto_NumeroTotal(txtTexto.Text)
                CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                Gravacao_Data_Pagamento_Folha(CampoNumero)
            Else
                Linha = 9999
            End If
        End If

        ' These three options pass nLacre to Autenticacao_Decodificacao; the payroll option below
        ' passes the folha row's lacre_numero padded to six digits instead.
        If Opcao = "FERIAS_AUTENTICAR" Or _
        Opcao = "RESCISAO_AUTENTICAR" Or _
        Opcao = "ADIANTA_AUTENTICAR" Then 'AC
            Autenticacao_Decodificacao(nLacre)
        End If

        If Opcao = "FOLHA_AUTENTICAR" Then 'AC

            ZeroAntes(xRow_Folha.Item("lacre_numero"), 6)
            Autenticacao_Decodificacao(CampoZero)

        End If

        If Opcao1(ELop) = "FRM400=LINHA05" Then
            ELop = ELop - 1
            Frm400x.lbl405b.Text = FrmTextox.txtTexto.Text

        End If

        ' When mParaForm(20) is DATA1 the answer is read as digits, passed through BarraData with
        ' N, and wd is shown. Otherwise the raw text is shown. CampoNumero holds the result either
        ' way.
        If Opcao1(ELop) = "FRM400=LINHA06" Then
            ELop = ELop - 1
            CampoNumero = FrmTextox.txtTexto.Text

            If mParaForm(20) = "DATA1" Then
                Texto_Numero(FrmTextox.txtTexto.Text)
                BarraData(CampoNumero, "N")
                CampoNumero = wd
            End If

            Frm400x.lbl406b.Text = CampoNumero

        End If

        If Opcao1(ELop) = "FRM400=LINHA07" Then
            ELop = ELop - 1
            CampoNumero = FrmTextox.txtTexto.Text

            If mParaForm(20) = "DATA1" Then
                Texto_Numero(FrmTextox.txtTexto.Text)
                BarraData(CampoNumero, "N")
                CampoNumero = wd
            End If

            Frm400x.lbl407b.Text = CampoNumero


        End If

        If Opcao1(ELop) = "FRM400=LINHA08" Then
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            Frm400x.lbl408b.Text = CampoNumero


        End If

        If Opcao1(ELop) = "FRM400=LINHA09" Then
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            Frm400x.lbl409b.Text = CampoNumero


        End If

        If Opcao1(ELop) = "FRM400=LINHA13" Then
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            Frm400x.lbl413b.Text = CampoNumero


        End If

        ' The credit value is shown with two decimals, as wwsNew(1) after PONTUA.
        If Opcao1(ELop) = "FRM400_SODEXO_VALOR_CREDITO" Then '-HS
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl410b.Text = wwsNew(1)
        End If

        If Opcao1(ELop) = "FRM400_BANCO_CREDITO_REMESSA" Then 'ac-1552
            ELop = ELop - 1
            Frm400x.lbl408b.Text = FrmTextox.txtTexto.Text
        End If

        If Opcao1(ELop) = "NIS_CAIXA_LINHA5" Then
            ELop = ELop - 1
            Frm400x.lbl405b.Text = FrmTextox.txtTexto.Text


        End If

        If Opcao1(ELop) = "NIS_CAIXA_LINHA6" Then
            ELop = ELop - 1
            Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "INTEGRACAO_CONTABIL_LOCAL_GRAVA" Then
            ELop = ELop - 1
            Frm400x.lbl405b.Text = FrmTextox.txtTexto.Text

        End If '-HS

        If Opcao1(ELop) = "CAGED_LOCAL_GRAVA" Or Opcao1(ELop) = "BANCO_CREDITO_LOCAL_GRAVA" Then 'ac-1552 e ac-1660
            ELop = ELop - 1
            Frm400x.lbl407b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "CAGED_QTD_DIA1" Then
            ELop = ELop - 1
            Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text

        End If

        ' Only X and - are accepted, for a pattern such as X-XX-XXX. An empty answer has no
        ' characters to test and passes. The loop runs on Linha, so the failure branch sets it to
        ' 9999 again after the loop to keep the box open.
        If Opcao1(ELop) = "CC-ESTRUTURA" Then
            '//--TECLEI X-XX-XXX
            ERRO = ""

            For Linha = 1 To Len(txtTexto.Text)

                If Mid(txtTexto.Text, Linha, 1) <> "X" And Mid(txtTexto.Text, Linha, 1) <> "-" Then
                    MsgBox("Exemplo de uma Estrutura de Centro de Custo: X-XX-XXX.   Use apenas X e -", MsgBoxStyle.Information, "Mensagem 10090:  Estrutura do Centro de Custo fora do Padrão")
                    ERRO = "E"
                    Exit For
                End If
            Next Linha

            If ERRO <> "E" Then

                ' A valid pattern is saved as the answer to parameter 12 of company 0 in tabparat
                ' and copied to mPara1(12). The step is popped only on success, and FrmCCx is
                ' shown and enabled.
                SQLTEXTO = "UPDATE tabparat SET resposta = '" & txtTexto.Text & "' WHERE codigo = 12 and empresa = 0"
                Gravacao_BANCODADOS(SQLTEXTO, "tabparat", "folhafix")
                mPara1(12) = RTrim(txtTexto.Text)
                ELop = ELop - 1
                FrmCCx.Show()
                FrmCCx.Enabled = True
                FrmCCx.Focus()

            Else

                Linha = 9999
            End If

        End If

        If Opcao = "ESOCIAL_RECIBO_MANUAL" Then 'AC-1658

            eSocial_Recibo_Formato_Padrao(RTrim(FrmTextox.txtTexto.Text), "S")

            If ERRO <> "E" Then
                Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text
            End If
        End If

        ' 9-1: the answer of the chosen line of FrmPara (code in columns 1-4, company in 35-40).
        If Opcao1(ELop) = "PARAMETRO_ALTERA" Then
            ELop = ELop - 1
            SQLTEXTO = "UPDATE tabparat SET resposta = ? WHERE codigo = ? AND empresa = ?"
            ' The answer is trimmed on the right and written as a parameter, not pasted into the
            ' SQL. The list is refilled so that the new answer shows, and focus returns to
            ' FrmParax.
            Gravacao_BANCODADOS(SQLTEXTO, "tabparat", "folhafix", RTrim(txtTexto.Text), Val(Mid(FrmParax.ListPara.Text, 1, 4)), Val(Mid(FrmParax.ListPara.Text, 35, 6)))
            Preenche_Frmpara_ListPara()
            FrmParax.Focus()
        End If

        ' Both process labels show the first character of FrmListx's chosen line, then =, then the
        ' typed text.
        If Opcao1(ELop) = "EMPRESA_ESOCIAL_PROCESSO_FAP" Then 'AC-1133
            wwsNew(1) = Mid(FrmListx.ListSele.Text, 1, 1) & " = " & txtTexto.Text
            FrmEmpESocialx.lblProcessoFAP.Text = wwsNew(1)
        End If
        If Opcao1(ELop) = "EMPRESA_ESOCIAL_PROCESSO_RAT" Then 'AC-1133
            wwsNew(1) = Mid(FrmListx.ListSele.Text, 1, 1) & " = " & txtTexto.Text
            FrmEmpESocialx.lblProcessoRAT.Text = wwsNew(1)
        End If

        ' Linha is set to 9999 before the check, so a rejected date keeps the box open, and on
        ' success the form is hidden explicitly. Each checked line of FrmListx is selected so that
        ' its Text can be read. Characters 201-208 give the TABREG acesso whose data1f gets the
        ' date, and characters 1-6 give the employee for the log.
        If Opcao = "EVENTUAIS_ESTABILIDADE_FINALIZAR" Then 'AC-1645
            Teste_Erro_Eventuais_Esocial_Estabilidade(999)
            Linha = 9999
            If ERRO <> "E" Then

                Texto_NumeroTotal(txtTexto.Text)
                CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                BarraData(CampoNumero, "I")
                For z2 = 0 To FrmListx.ListSele.Items.Count - 1

                    If FrmListx.ListSele.GetItemCheckState(z2) = CheckState.Checked Then
                        FrmListx.ListSele.SelectedIndex = z2
                        Acesso_TabREG = Val(Mid(FrmListx.ListSele.Text, 201, 8))
                        SQLTEXTO = "UPDATE tabreg SET data1f = " & CampoNumero & " WHERE acesso = " & Str(Acesso_TabREG)
                        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                        Gravacao_LOG(wwTimer3x, Val(Mid(FrmListx.ListSele.Text, 1, 6)), "Final da Estabilidade em  " & wd)
                    End If

                Next z2

                FrmTextox.Hide()
                LOAD_Frm200()
            End If
        End If

        ' Same flow as the stability block above, except that the TABREG acesso is read from
        ' characters 101-108 of each checked line.
        If Opcao = "EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_FINALIZAR" Then 'AC-1645/46/47/48
            Teste_Erro_Eventuais_Esocial_CondicaoDiferenciada_Finalizar(999)
            Linha = 9999
            If ERRO <> "E" Then

                Texto_NumeroTotal(txtTexto.Text)
                CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                BarraData(CampoNumero, "I")
                For z2 = 0 To FrmListx.ListSele.Items.Count - 1

                    If FrmListx.ListSele.GetItemCheckState(z2) = CheckState.Checked Then
                        FrmListx.ListSele.SelectedIndex = z2
                        Acesso_TabREG = Val(Mid(FrmListx.ListSele.Text, 101, 8))
                        SQLTEXTO = "UPDATE tabreg SET data1f = " & CampoNumero & " WHERE acesso = " & Str(Acesso_TabREG)
                        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                        Gravacao_LOG(wwTimer3x, Val(Mid(FrmListx.ListSele.Text, 1, 6)), "Final da Condição Diferenciada em " & wd)
                    End If

                Next z2

                FrmTextox.Hide()
                LOAD_Frm200()
            End If
        End If

        ' Rebuilds the chosen account line with the new percentage. The name is padded to 24
        ' characters, the value right-aligned in 6, and 70 spaces added. Since 24 + 6 + 70 = 100,
        ' the eight characters copied from columns 101-108 of the old line land at the same
        ' columns in the new one.
        If Opcao1(ELop) = "FRMVERBA_CONTA_PERCENTUAL" Then 'AC-1952
            Texto_NumeroTotal(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            wwsNew(11) = wwsNew(1)
            w = RTrim(Mid(FrmVerbax.ListContas.Text, 1, 24)) & Space(24 - Len(RTrim(Mid(FrmVerbax.ListContas.Text, 1, 24)))) & Space(6 - Len(wwsNew(11))) & wwsNew(11)
            w = w & Space(70) & RTrim(Mid(FrmVerbax.ListContas.Text, 101, 8))
            ' The edited line is removed and added again, so it moves to the end of the list.
            FrmVerbax.ListContas.Items.RemoveAt(FrmVerbax.ListContas.SelectedIndex)
            FrmVerbax.ListContas.Items.Add(w)
        End If

        ' Second step of a fixed column: wwsNew(163) holds the header from the first step and
        ' wwsNew(164) holds this text.
        If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO_COLUNAFIXA_TEXTO" Then

            ELop = ELop - 1
            wwsNew(164) = RTrim(FrmTextox.txtTexto.Text)

            ' Text longer than the header is refused with a message, and nothing is added.
            If Len(wwsNew(164)) > Len(wwsNew(163)) Then
                MsgBox("ERRO: Tamanho do Cabeçalho MENOR QUE Tamanho do Campo Fixo", MsgBoxStyle.Information, "Mensagem 10457:  Linha com Coluna Fixa NÃO pode ser incluida")
            Else

                ' Shorter text is padded to the header's length: a 4-character header and the text
                ' XY give XY followed by two spaces.
                If Len(wwsNew(163)) > Len(RTrim(wwsNew(164))) Then
                    wwsNew(164) = RTrim(wwsNew(164)) & Space(Len(RTrim(wwsNew(163))) - Len(RTrim(wwsNew(164))))
                End If

                ' wwsNew(123) set to VALOR labels the line as a fixed value; anything else labels
                ' it a fixed column.
                If wwsNew(123) = "VALOR" Then
                    FrmGeraRx.ListCampos.Items.Add("Valor Fixo : " & wwsNew(163) & " = " & wwsNew(164))
                Else
                    FrmGeraRx.ListCampos.Items.Add("Coluna Fixa: " & wwsNew(163) & " = " & wwsNew(164))
                End If

                ' The width list gets the header length plus 2 as three digits, so a 4-character
                ' header adds 006.
                ZeroAntes(Len(RTrim(wwsNew(163))) + 2, 3)
                FrmGeraRx.ListEspaco.Items.Add(CampoZero)
            End If
        End If

        If Opcao1(ELop) = "GERAR_FILTROS" Then
            ' Relatórios: the value of the report generator's filter on the column chosen in FrmList.
            ELop = ELop - 1
            FrmGeraRx.ListFiltros.Items.Add(wwsNew(163) & " = " & RTrim(FrmTextox.txtTexto.Text))
            FrmGeraRx.Show()
        End If

        ' First of two steps. The header is kept in wwsNew(163), and the step is popped and pushed
        ' again as the TEXTO step. The box is then reset: centred, prompt TEXTO da Coluna Fixa, 20
        ' characters. Exit Sub skips the final hide so the second answer goes into the same box.
        ' The TEXTO block sits above this one, so it cannot run on this same tick.
        If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO_COLUNAFIXA_CABEC" Then
            ELop = ELop - 1
            wwsNew(163) = RTrim(FrmTextox.txtTexto.Text)
            ELop = ELop + 1
            Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO_COLUNAFIXA_TEXTO"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "500"
            mParaForm(3) = "120"
            mParaForm(4) = "250"
            mParaForm(11) = "TEXTO da Coluna Fixa"
            mParaForm(20) = "CAMPO1"
            mParaForm(101) = mParaForm(11)
            mParaForm(102) = ""
            mParaForm(103) = 20
            FrmTextox.txtTexto.Text = ""
            Configura_FrmTexto(0)
            Exit Sub
        End If

        ' The code is taken as 28 digits. Digito_CNPJ checks digits 1-12 with 25-26 and, only if
        ' those pass, digits 13-24 with 27-28. Either failure shows message 0030.
        If Opcao = "LEITURA_CODIGO_COMPRA" Then
            Texto_NumeroTotal(txtTexto.Text)
            Digito_CNPJ(Mid(CampoNumero, 1, 12) & Mid(CampoNumero, 25, 2), "NAO")
            If ERRO <> "E" Then
                Digito_CNPJ(Mid(CampoNumero, 13, 12) & Mid(CampoNumero, 27, 2), "NAO")
            End If
            If ERRO = "E" Then
                MSGBOX_ROTINA("0030", "CÓDIGO DE COMPRA")
            Else

                ' wwsNew(20) is built from NrandomT, which Numero_Randomico fills after Tamanho is
                ' set to 2, followed by digits 17-18, 15-16, 7-10, 11-14 and 1-6 of the code.
                Tamanho = 2
                Numero_Randomico("")
                wwsNew(20) = NrandomT '-Numero aleatorio de duas posições
                wwsNew(20) = wwsNew(20) & Mid(CampoNumero, 17, 2) & Mid(CampoNumero, 15, 2)
                wwsNew(20) = wwsNew(20) & Mid(CampoNumero, 7, 4)
                wwsNew(20) = wwsNew(20) & Mid(CampoNumero, 11, 4)
                wwsNew(20) = wwsNew(20) & Mid(CampoNumero, 1, 6)
                ' The answer: the code is valid, and whose it is (the buyer's CNPJ it carries).
                w1s = CampoNumero
                ' The buyer's CNPJ is digits 1-12 plus 25-26, formatted by
                ' Pontua_CNPJ_CEI_CPF_PIS. CampoNumero is saved in w1s and put back afterwards.
                Pontua_CNPJ_CEI_CPF_PIS(Mid(w1s, 1, 12) & Mid(w1s, 25, 2), "CNPJ")
                CampoNumero = w1s
                MSGBOX_ROTINA("0090", "CÓDIGO DE COMPRA VÁLIDO - CNPJ " & wwsNew(1))
            End If
        End If
        wwsNew(20) = wwsNew(20) & Mid(CampoNumero, 1, 6)

        ' The date is passed through BarraData and Dia_Semana. wd followed by wwsNew(1) is added
        ' as one line to FrmFun5x's ListDados, and its Gravar button is shown.
        If Opcao1(ELop) = "DATA_FALTA" Then
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            Dia_Semana(CampoNumero, "N")
            FrmFun5x.cmdGravar.Visible = True
            FrmFun5x.ListDados.Items.Add(wd & " - " & wwsNew(1))
            FrmFun5x.Show()
            FrmFun5x.Focus()

        End If

        ' The line number follows the 17-character prefix FRM400_DIRF_LINHA: FRM400_DIRF_LINHA7
        ' gives 7 at character 18, and FRM400_DIRF_LINHA10 gives 10 at characters 18-19.
        If Mid(Opcao1(ELop), 1, 17) = "FRM400_DIRF_LINHA" Then
            If RTrim(Mid(Opcao1(ELop), 18, 1)) = "7" Or Mid(Opcao1(ELop), 18, 1) = "9" Then 'AC-1661
                If Len(RTrim(txtTexto.Text)) = 11 Then
                    Pontua_CNPJ_CEI_CPF_PIS(txtTexto.Text, "CPF")
                    If RTrim(Mid(Opcao1(ELop), 18, 1)) = "7" Then
                        Frm400x.lbl407b.Text = wwsNew(1)

                    End If
                    If RTrim(Mid(Opcao1(ELop), 18, 1)) = "9" Then
                        Frm400x.lbl409b.Text = wwsNew(1)

                    End If
                End If

            End If
            If Mid(Opcao1(ELop), 18, 1) = "8" Then
                If Len(RTrim(txtTexto.Text)) = 11 Or Len(RTrim(txtTexto.Text)) = 14 Then
                    If Len(RTrim(txtTexto.Text)) = 11 Then
                        Pontua_CNPJ_CEI_CPF_PIS(txtTexto.Text, "CPF")
                    End If
                    If Len(RTrim(txtTexto.Text)) = 14 Then 'AC-1544
                        Pontua_CNPJ_CEI_CPF_PIS(txtTexto.Text, "CNPJ")
                    End If
                    Frm400x.lbl408b.Text = wwsNew(1)

                End If
            End If

            If Mid(Opcao1(ELop), 18, 2) = "10" Then
                Frm400x.lbl410b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 18, 2) = "11" Then
                Frm400x.lbl411b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 18, 2) = "12" Then
                Frm400x.lbl412b.Text = txtTexto.Text

            End If

            ' Three codes get their description appended; any other code is shown as typed.
            If Mid(Opcao1(ELop), 18, 2) = "13" Then 'AC-CODIGO DE MOVIMENTO
                Frm400x.lbl413b.Text = txtTexto.Text
                If txtTexto.Text = "2062" Then
                    Frm400x.lbl413b.Text = "2062 - Sociedade Empresária Limitada"

                End If
                If txtTexto.Text = "2135" Then
                    Frm400x.lbl413b.Text = "2135 - Empresário(Individual)"

                End If
                If txtTexto.Text = "3085" Then
                    Frm400x.lbl413b.Text = "3085 - Condomínios Edificio"

                End If
            End If

            ' The step is popped whatever line it named.
            ELop = ELop - 1
        End If

        If Opcao1(ELop) = "ROTINA_ANUAL_RAIS_PROPRIETARIOS" Then 'AC-1662
            Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text
            ELop = ELop - 1
        End If

        If Opcao1(ELop) = "FRM400_RAIS_VERBA106" Then 'AC-768
            ELop = ELop - 1
            Pontua_CNPJ_CEI_CPF_PIS(RTrim(txtTexto.Text), "CNPJ")
            Frm400x.lbl417b.Text = wwsNew(1)
        End If

        If Mid(Opcao1(ELop), 1, 17) = "FRM400_RAIS_LINHA" Then

            If Mid(Opcao1(ELop), 18, 2) = "13" Then 'AC-CODIGO DE MOVIMENTO
                Frm400x.lbl413b.Text = txtTexto.Text
                If txtTexto.Text = "2062" Then
                    Frm400x.lbl413b.Text = "2062 - Sociedade Empresária Limitada"

                End If
                If txtTexto.Text = "2135" Then
                    Frm400x.lbl413b.Text = "2135 - Empresário(Individual)"

                End If
                If txtTexto.Text = "3085" Then
                    Frm400x.lbl413b.Text = "3085 - Condomínios Edificio"

                End If
            End If

            ELop = ELop - 1
        End If

        ' For warnings and suspensions, any step but FRMFUN5_DATA2 shows the date in lblData2 and
        ' keeps its digits in wwsNew(89). For suspensions, EvitaDUP_Suspensao_DataRetorno then
        ' runs with DATA, and focus moves to txtNovo.
        If (Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Or Opcao = "EVENTOS_SUSPENSOES_INFORMAR") And Opcao1(ELop) <> "FRMFUN5_DATA2" Then
            FrmFun5x.lblTXTNova.Visible = True
            FrmFun5x.txtNovo.Visible = True
            Texto_Numero(txtTexto.Text)
            wwsNew(89) = CampoNumero
            BarraData(CampoNumero, "N")
            FrmFun5x.lblData2.Text = wd
            If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                EvitaDUP_Suspensao_DataRetorno("DATA")
            End If
            FrmFun5x.txtNovo.Focus()

        End If

        ' When mParaForm(20) is DATA the second answer is a date shown as wd. Otherwise it is
        ' shown as typed and kept in wwsNew(89), and suspensions run
        ' EvitaDUP_Suspensao_DataRetorno with QTD DIAS. In both cases wwsNew(88) takes
        ' CampoNumero.
        If Opcao1(ELop) = "FRMFUN5_DATA2" Then

            ELop = ELop - 1
            FrmFun5x.lblTXTNova.Visible = True
            FrmFun5x.txtNovo.Visible = True
            If mParaForm(20) = "DATA" Then
                Texto_Numero(txtTexto.Text)
                BarraData(CampoNumero, "N")
                FrmFun5x.lblData22.Text = wd
            Else
                FrmFun5x.lblData22.Text = txtTexto.Text
                wwsNew(89) = txtTexto.Text
                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                    EvitaDUP_Suspensao_DataRetorno("QTD DIAS")
                End If

            End If
            wwsNew(88) = CampoNumero
            FrmFun5x.txtNovo.Focus()
        End If

        If Opcao = "EVENTUAIS_ADVERTENCIAS" Then 'AC-1916
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl407b.Text = wd

        End If

        If Opcao1(ELop) = "FGTS_SEFIP_LOCAL_GRAVA" Then
            ELop = ELop - 1
            Frm400x.lbl413b.Text = RTrim(FrmTextox.txtTexto.Text)

        End If

        If Opcao1(ELop) = "SD_WEB_LOCAL_GRAVA" Then
            ELop = ELop - 1
            Frm400x.lbl412b.Text = RTrim(FrmTextox.txtTexto.Text)

        End If
        If Opcao1(ELop) = "RESCISAO_GRRF_LOCAL_GRAVA" Then 'AC-1181
            ELop = ELop - 1
            Frm400x.lbl410b.Text = FrmTextox.txtTexto.Text

        End If

        ' Only one branch of this chain runs per answer. Each shows its value in its own Frm400x
        ' line and pops the step.
        If Opcao1(ELop) = "SEGURO_DESEMPREGO_LINHAS_ANTES" Then
            Frm400x.lbl405b.Text = FrmTextox.txtTexto.Text
            ELop = ELop - 1

        ElseIf Opcao1(ELop) = "SEGURO_DESEMPREGO_ESPAÇOS_ANTES" Then
            Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text
            ELop = ELop - 1

        ElseIf Mid(Opcao1(ELop), 1, 25) = "SEGURO_DESEMPREGO_SALARIO" Then
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)

            If Mid(Opcao1(ELop), 26, 1) = "3" Then
                Frm400x.lbl408b.Text = Space(15 - Len(RTrim(wwsNew(1)))) & wwsNew(1)

            End If

            If Mid(Opcao1(ELop), 26, 1) = "2" Then
                Frm400x.lbl409b.Text = Space(15 - Len(RTrim(wwsNew(1)))) & wwsNew(1)

            End If

            If Mid(Opcao1(ELop), 26, 1) = "1" Then
                Frm400x.lbl410b.Text = Space(15 - Len(RTrim(wwsNew(1)))) & wwsNew(1)

            End If

            ELop = ELop - 1

        ElseIf Opcao1(ELop) = "SEGURO_DESEMPREGO_MESES36" Then
            Frm400x.lbl411b.Text = FrmTextox.txtTexto.Text
            ELop = ELop - 1
        End If

        If Opcao1(ELop) = "FGTS_SEFIP_DATAPG_SEFIP" Then
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl408b.Text = wd

        End If

        If Opcao1(ELop) = "MOV_FIXO_VALOR_ATUAL" Then
            ELop = ELop - 1
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl406b.Text = wwsNew(1)

        End If

        If Opcao1(ELop) = "MOV_FIXO_VALOR_NOVO" Then
            ELop = ELop - 1
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl407b.Text = wwsNew(1)

        End If

        ' An empty answer becomes 0 so the SQL stays valid. With Acesso_TabREG above 0, that row's
        ' ref1 is updated. Otherwise a new company row is written with op1 164, op2 1 and ref1 the
        ' value.
        If Opcao = "VALOR_COMPENSAR" Then 'AC-1777

            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            If CampoNumero = "" Then CampoNumero = "0"
            If Acesso_TabREG > 0 Then
                SQLTEXTO = "UPDATE tabreg set ref1 = " & CampoNumero & " where acesso = " & Str(Acesso_TabREG)
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
            Else
                wTabReg_Empresa = Empresa_Codigo
                wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
                wTabReg_Registro = 0
                wTabReg_OP1 = 164
                wTabReg_OP2 = 1
                wTabReg_data1i = "0"
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                wTabReg_Ref1 = CampoNumero
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = Str(nOS)
                wTabReg_Comentario = ""
                Gravacao_TabREG()
            End If
        End If

        If Opcao1(ELop) = "FGTS_SEFIP_DATAPG_INSS" Then
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl410b.Text = wd

        End If

        If Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_DATA_AUMENTO" Then 'AC-1801
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl407b.Text = wd

        End If
        ' Val reads the typed text directly and stops at the first character that is not part of a
        ' number. The result is shown with two decimals after R$.
        If Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_LIMITE_INFERIOR" Then 'AC-1801
            ELop = ELop - 1
            PONTUA(Val(FrmTextox.txtTexto.Text), 2)
            Frm400x.lbl405b.Text = "R$ " & wwsNew(1)

        End If

        If Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_LIMITE_SUPERIOR" Then 'AC-1801
            ELop = ELop - 1
            PONTUA(Val(FrmTextox.txtTexto.Text), 2)
            Frm400x.lbl406b.Text = "R$ " & wwsNew(1)

        End If
        If Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_PERCENTUAL" Then 'AC-1801
            ELop = ELop - 1
            ' The percentage is shown with three decimals, as wwsNew(1) after PONTUA with 3,
            ' followed by %.
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 3)
            Frm400x.lbl410b.Text = wwsNew(1) & " %"

        End If

        If Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_LIMITE_SUPERIOR" Then 'AC-1801
            ELop = ELop - 1
            PONTUA(Val(FrmTextox.txtTexto.Text), 2)
            Frm400x.lbl406b.Text = "R$ " & wwsNew(1)

        End If

        ' The three risk percentages share FrmFun2x's ListVariavel3: item 0 is periculosidade,
        ' item 1 insalubridade and item 2 risco de vida.
        If Opcao1(ELop) = "FRMFUN2_PERICULOSIDADE" Or _
           Opcao1(ELop) = "FRMFUN2_INSALUBRIDADE" Or _
           Opcao1(ELop) = "FRMFUN2_RISCOVIDA" Then
            'AC-1101
            Texto_Numero(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            ' The formatted value is copied to wwsNew(9) because the loop below overwrites
            ' wwsNew(0) to wwsNew(2), wwsNew(1) included, with the list's current lines.
            wwsNew(9) = wwsNew(1)
            ' Each item is selected so that its Text can be read. The list is then rebuilt in the
            ' same order with only the chosen item replaced.
            For z2 = 0 To 2
                FrmFun2x.ListVariavel3.SelectedIndex = z2
                wwsNew(z2) = FrmFun2x.ListVariavel3.Text
            Next z2

            If Opcao1(ELop) = "FRMFUN2_PERICULOSIDADE" Then
                wwsNew(0) = "Periculosidade: " & wwsNew(9) & "%"
            End If
            If Opcao1(ELop) = "FRMFUN2_INSALUBRIDADE" Then
                wwsNew(1) = "Insalubridade:  " & wwsNew(9) & "%"
            End If
            If Opcao1(ELop) = "FRMFUN2_RISCOVIDA" Then
                wwsNew(2) = "Risco de Vida:  " & wwsNew(9) & "%"
            End If

            FrmFun2x.ListVariavel3.Items.Clear()
            For z2 = 0 To 2
                FrmFun2x.ListVariavel3.Items.Add(wwsNew(z2))
            Next z2
            ELop = ELop - 1
        End If

        ' The days are padded to three characters, so 45 becomes 45 and a space. Val of 0 or of
        ' non-numeric text shows NÃO instead. The line goes into item 4 of ListOutros, and the
        ' other four items are copied back unchanged.
        If Opcao1(ELop) = "FRMFUN2_CONTRATOEXPERIENCIA" Then
            wwsNew(1) = txtTexto.Text
            If Len(RTrim(wwsNew(1))) < 3 Then
                wwsNew(1) = RTrim(wwsNew(1)) & Space(3 - Len(RTrim(wwsNew(1))))
            End If
            If Val(wwsNew(1)) = 0 Then
                wwsNew(1) = "NÃO"

            End If
            wwsNew(22) = "Contrato de Experiencia: " & wwsNew(1) & " dias"
            For z2 = 0 To 4 - 0
                FrmFun2x.ListOutros.SelectedIndex = z2
                wwsNew(z2) = FrmFun2x.ListOutros.Text
            Next z2
            wwsNew(4) = wwsNew(22) 'CONTRATO EXPERIENCIA
            FrmFun2x.ListOutros.Items.Clear()
            For z2 = 0 To 4 - 0
                FrmFun2x.ListOutros.Items.Add(wwsNew(z2))
            Next z2
            ELop = ELop - 1
        End If

        ' The salary line is kept in wwsNew(22) before the loop overwrites wwsNew(0) to wwsNew(4),
        ' and it then replaces item 2 of ListVariavel2.
        If Opcao1(ELop) = "FRMFUN2_SALARIO" Then 'AC-CARGO
            Texto_Numero(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            wwsNew(22) = "Salário: R$ " & wwsNew(1)

            For z2 = 0 To 4
                FrmFun2x.ListVariavel2.SelectedIndex = z2
                wwsNew(z2) = FrmFun2x.ListVariavel2.Text
            Next z2
            wwsNew(2) = wwsNew(22) 'agora, salario
            FrmFun2x.ListVariavel2.Items.Clear()
            For z2 = 0 To 4
                FrmFun2x.ListVariavel2.Items.Add(wwsNew(z2))
            Next z2

            ELop = ELop - 1
        End If

        If Opcao1(ELop) = "FRMCONDTRAB_DATA" Then 'AC-CONDICOES DE TRABALHO
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            FrmCondTrabx.lblData2.Text = wd
            FrmCondTrabx.txtIntensidade.Focus()

        End If
        ' Unless p1 is 1959, the date goes to FrmFun5x's lblData2, with the suspension duplicate
        ' check first, and focus moves to txtNovo. The step is popped in both cases.
        If Opcao1(ELop) = "FRMFUN5_DATA" Then
            ELop = ELop - 1
            If p1 <> 1959 Then 'AC-1101-fim do ciclo
                wwsNew(1) = FrmTextox.txtTexto.Text
                Texto_Numero(txtTexto.Text)
                BarraData(CampoNumero, "N")
                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                    EvitaDUP_Suspensao_DataRetorno("DATA")
                End If
                FrmFun5x.lblData2.Text = wd
                FrmFun5x.txtNovo.Focus()
            End If
        End If

        If Opcao1(ELop) = "FRMFUN6_DATA" Then
            ELop = ELop - 1
            Texto_Numero(txtTexto.Text)
            BarraData(CampoNumero, "N")
            FrmFun6x.lblData2.Text = wd

        End If

        ' Second answer of the salary change, reached after the VALOR1 block below renamed the
        ' step on the first Enter. The old amount kept in wwsNew(11) and the new one are both
        ' formatted with two decimals, and one line is added with each right-aligned in 12. The
        ' pop then exposes the entry beneath to the VALOR1 test.
        If Opcao1(ELop) = "FRMFUN6_SALARIO_VALOR_VALOR2" Then
            Linha = 0
            ELop = ELop - 1
            Texto_NumeroTotal(wwsNew(11))
            PONTUA(Val(CampoNumero), 2)
            wwsNew(11) = wwsNew(1)
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            wwsNew(12) = wwsNew(1)
            FrmFun6x.ListAltera.Items.Add("de " & Space(12 - Len(wwsNew(11))) & wwsNew(11) & "  para  " & Space(12 - Len(wwsNew(12))) & wwsNew(12))

        End If
        ' On the first Enter the step is renamed, not pushed. The old amount is kept in
        ' wwsNew(11), the box is emptied and retitled, and Linha 9999 keeps the box open for the
        ' new amount.
        If Opcao1(ELop) = "FRMFUN6_SALARIO_VALOR_VALOR1" Then
            Linha = 9999
            Opcao1(ELop) = "FRMFUN6_SALARIO_VALOR_VALOR2"
            wwsNew(11) = FrmTextox.txtTexto.Text
            FrmTextox.txtTexto.Text = ""
            FrmTextox.Text = "Valor do NOVO Salário (PARA)"
            lblTexto.Text = "Valor NOVO SALÁRIO"

        End If

        If Opcao1(ELop) = "FRMMOVI_LOTE" Then
            FrmMovIx.lblMov_Lote2.Text = FrmTextox.txtTexto.Text
            ELop = ELop - 1
            ' After the batch is set, focus goes to the value field for verbas in unit V and to
            ' the quantity field for any other unit.
            If xRow_Verba.Item("unidade") = "V" Then
                FrmMovIx.txtMOV_VALOR.Focus()
            Else
                FrmMovIx.txtMOV_QTD.Focus()
            End If
        End If

        ' The complement, batch and value steps of FrmMovAx each empty ListChkMOV and hide gbAcao
        ' and gbLista after storing their answer.
        If Opcao1(ELop) = "FRMMOVA_COMPLEMENTO" Then
            FrmMovAx.lblMov_Complemento.Text = FrmTextox.txtTexto.Text
            FrmMovAx.ListChkMOV.Items.Clear()
            FrmMovAx.gbAcao.Visible = False
            FrmMovAx.gbLista.Visible = False
            ELop = ELop - 1

        End If

        If Opcao1(ELop) = "FRMMOVA_LOTE" Then
            FrmMovAx.lblMov_Lote2.Text = FrmTextox.txtTexto.Text
            FrmMovAx.ListChkMOV.Items.Clear()
            FrmMovAx.gbAcao.Visible = False
            FrmMovAx.gbLista.Visible = False
            ELop = ELop - 1
        End If

        If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO" Then 'AC-1876
            Imprimir_Gerador_Relatorio()
            ' The file is written: the generator's next print is a report again.
            ELop = ELop - 1

        End If

        If Opcao1(ELop) = "FGTS_SEFIP_LOCAL_GRAVA" Then
            ELop = ELop - 1
            Frm400x.lbl413b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "LISTAGEM_FUNCIONARIO_DATABASE" Then
            Texto_Numero(FrmTextox.txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl405b.Text = wd
            ELop = ELop - 1

        End If


        If Opcao1(ELop) = "FRMMOVA_VALOR" Then
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            FrmMovAx.lblMOV_Valor.Text = "R$ " & wwsNew(1)
            ELop = ELop - 1
            FrmMovAx.ListChkMOV.Items.Clear()
            FrmMovAx.gbAcao.Visible = False
            FrmMovAx.gbLista.Visible = False

        End If

        If Opcao1(ELop) = "GERAR_TAMANHO_COLUNA" Then 'AC-1061

            Texto_Numero(FrmTextox.txtTexto.Text)
            ZeroAntes(Val(CampoNumero), 3)

            ELop = ELop - 1
            ' The index is saved first because the loop moves the selection in order to read each
            ' line.
            IDAntiga = FrmGeraRx.ListEspaco.SelectedIndex '-guardo o ID da linha que alterei
            CountColunas = 0
            ' The count is taken before the list is cleared, and wws holds the new lines in the
            ' meantime.
            CountLinhas = FrmGeraRx.ListEspaco.Items.Count - 1
            For Linha = 0 To FrmGeraRx.ListEspaco.Items.Count - 1 'AC-1061
                FrmGeraRx.ListEspaco.SelectedIndex = Linha
                If Linha = IDAntiga Then
                    CountColunas = CountColunas + Val(FrmTextox.txtTexto.Text)
                    ZeroAntes(Val(FrmTextox.txtTexto.Text), 3)
                    wws(Linha) = " " & CampoZero

                Else
                    CountColunas = CountColunas + Val(FrmGeraRx.ListEspaco.Text)
                    wws(Linha) = FrmGeraRx.ListEspaco.Text
                End If

            Next Linha

            FrmGeraRx.lblTotalEspaco2.Text = Str(CountColunas)

            'Limpa LISTA para grava-la corretamente
            FrmGeraRx.ListEspaco.Items.Clear()
            For Linha = 0 To CountLinhas
                FrmGeraRx.ListEspaco.Items.Add(wws(Linha))

            Next Linha
            ' Linha is reset after its use as a loop counter, so the box closes.
            Linha = 0
        End If

        If Opcao = "MOV_IMP_LAYOUT" Then

            If Mid(Opcao1(ELop), 16, 7) = "EMPRESA" Then
                Frm400x.lbl405b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 16, 3) = "MES" Then
                Frm400x.lbl406b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 16, 3) = "ANO" Then
                Frm400x.lbl407b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 16, 8) = "REGISTRO" Then
                Frm400x.lbl408b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 16, 5) = "VERBA" Then
                Frm400x.lbl409b.Text = txtTexto.Text

            End If

            If Mid(Opcao1(ELop), 16, 3) = "QTD" Then
                Frm400x.lbl410b.Text = txtTexto.Text

            End If

            ELop = ELop - 1

        End If

        ' Renames client F10CliN, doubling single quotes so the name stays inside the SQL literal.
        ' The clients are then read again in code order, and the first row becomes xRow_CLI.
        If Opcao = "NOME_CLIENTE_LANNELOR" Then 'AC-1566
            w1 = F10CliN
            SQLTEXTO = "UPDATE tabclientes SET " & _
            "cliente_nome = '" & Replace(FrmTextox.txtTexto.Text, "'", "''") & "' " & _
            "WHERE cliente_codigo = " & Str(w1)
            Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "lannelorx")

            SQLTEXTO = "SELECT * FROM tabclientes "
            SQLTEXTO += " ORDER BY cliente_codigo"
            ACCESS_DATASET(SQLTEXTO, "tabclientes", "lannelorx")
            xRow_CLI = xTabCLI.Rows(0)

            FrmTextox.Hide()
            LOAD_Frm200()

        End If

        'AC-1027
        If Opcao1(ELop) = "RESCISAO-MAIORREM" Then
            ' Shows the value in both lblMaiorRem2 and lblMaiorRem132, marks the first in red, and
            ' sets RescMaiorREMFlag. The termination is then prepared and recalculated with
            ' RescData set to the employee's datademissao. The 13 variant below sets only
            ' lblMaiorRem132 and RescMaiorREMFlag13.
            Texto_Numero(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            FrmRescisaox.lblMaiorRem2.Text = wwsNew(1)
            FrmRescisaox.lblMaiorRem132.Text = wwsNew(1)
            FrmTextox.Hide()
            FrmRescisaox.lblMaiorRem2.ForeColor = Color.Red
            RescMaiorREMFlag = 1
            RescData = xRow_CAD.Item("datademissao")
            Rescisao_Preenche_Antes_do_Calculo()
            Rescisao_ReCalculando()

        End If
        'AC-1027
        If Opcao1(ELop) = "RESCISAO-MAIORREM13" Then
            Texto_Numero(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            FrmRescisaox.lblMaiorRem132.Text = wwsNew(1)
            FrmTextox.Hide()
            FrmRescisaox.lblMaiorRem132.ForeColor = Color.Red
            RescMaiorREMFlag13 = 1
            RescData = xRow_CAD.Item("datademissao")
            Rescisao_Preenche_Antes_do_Calculo()
            Rescisao_ReCalculando()
        End If

        If Opcao1(ELop) = "MES_ANO_FINAL_MENSAGENS" Then
            Data_Teste(FrmTextox.txtTexto.Text, "MMAAAA")

            If ERRO = "E" Then
                Linha = 9999
            Else
                w = RTrim(FrmTextox.txtTexto.Text)
                w = Mid(w, 3, 4) & Mid(w, 1, 2)


                If Val(w) < FolhaUSU Then
                    Linha = 9999
                    MSGBOX_ROTINA("2252", "")
                Else
                    Linha = 0
                    Frm400x.lbl407b.Text = Mid(FrmTextox.txtTexto.Text, 1, 2) & "/" & Mid(FrmTextox.txtTexto.Text, 3, 4)
                End If
            End If
        End If

        If Opcao1(ELop) = "MOV_TRA_FATOR" Then
            ELop = ELop - 1
            FrmMovTx.lblFator.Text = FrmTextox.txtTexto.Text
        End If

        If Opcao1(ELop) = "MOV_TRA_LOTE" Then
            ELop = ELop - 1
            FrmMovTx.lblLote.Text = FrmTextox.txtTexto.Text
        End If

        If Opcao1(ELop) = "FRM400_RAIS_CNPJ_SINDICATO_PATRONAL" Then 'AC-1126
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            Pontua_CNPJ_CEI_CPF_PIS(CampoNumero, "CNPJ")
            Frm400x.lbl408b.Text = wwsNew(1)
            Frm400x.chk409.Enabled = True
            Frm400x.chk410.Enabled = True
            Frm400x.chk411.Enabled = True
            Frm400x.chk412.Enabled = True

        End If

        ' The four contribution lines show R$ followed by the value right-aligned in 14
        ' characters.
        If Opcao1(ELop) = "FRM400_RAIS_CONT_PATRONAL_ASSOCIATIVA" Then 'AC-1126
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl409b.Text = "R$" & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        End If

        If Opcao1(ELop) = "FRM400_RAIS_CONT_PATRONAL_SINDICAL" Then 'AC-1126
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl410b.Text = "R$" & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        End If

        If Opcao1(ELop) = "FRM400_RAIS_CONT_PATRONAL_ASSISTENCIAL" Then 'AC-1126
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl411b.Text = "R$" & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        End If

        If Opcao1(ELop) = "FRM400_RAIS_CONT_PATRONAL_CONFEDERATIVA" Then 'AC-1126
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl412b.Text = "R$" & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        End If
        'AC-1096
        If Opcao1(ELop) = "FRM400_RELATO_FORMULARIO_NIS - LINHA 1" Then
            ELop = ELop - 1
            Frm400x.lbl407b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "FRM400_RELATO_FORMULARIO_NIS - LINHA 2" Then
            ELop = ELop - 1
            Frm400x.lbl408b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "RESCISAO_AVISOPREVIO_DATAHORA" Then
            ELop = ELop - 1
            Frm400x.lbl405b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao = "CAD_FUN_ALT_APOSENTADORIA" Then 'AC-1444
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl405b.Text = wd

        End If

        If Opcao1(ELop) = "RESCISAO_AVISOPREVIO_LOCAL" Then
            ELop = ELop - 1
            Frm400x.lbl406b.Text = FrmTextox.txtTexto.Text

        End If

        If Opcao1(ELop) = "RESCISAO_AVISOPREVIO_DATA" Then
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl408b.Text = wd

        End If

        ' The chosen line of ListREG keeps its first 68 characters and gets the date plus **
        ' appended. It is removed and added again, so it moves to the end.
        If Opcao1(ELop) = "RESCISAO_INFORMAR" Then
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            BarraData(CampoNumero, "N")
            w = FrmFun5x.ListREG.Text 'AC-765-  Mensagem nfomrando limite e total calculo
            w = Mid(w, 1, 68) & wd & " **"
            FrmFun5x.ListREG.Items.RemoveAt(FrmFun5x.ListREG.SelectedIndex)
            FrmFun5x.ListREG.Items.Add(w)

        End If

        If Opcao1(ELop) = "FRM400_GRRF_DATAPG" Then
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            BarraData(CampoNumero, "N")
            Frm400x.lbl405b.Text = wd

        End If

        ' Acesso_TabREG 0 means there is no row yet. A new row with op1 1 and op2 156 is written
        ' for mselREG(1), with ref1 the digits. Otherwise that row's ref1, os, date and hour are
        ' updated in place.
        If Opcao1(ELop) = "RESCISAO_GRRF_VALORBASE_1REG" Then 'AC-1181
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl408b.Text = "R$ " & wwsNew(1)

            wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
            If Acesso_TabREG = 0 Then
                wTabReg_Empresa = Empresa_Codigo
                wTabReg_Registro = mselREG(1)
                wTabReg_OP1 = 1
                wTabReg_OP2 = 156
                wTabReg_data1i = "0"
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                wTabReg_Ref1 = CampoNumero
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = Str(nOS)
                wTabReg_Comentario = ""
                Gravacao_TabREG()
            Else
                SQLTEXTO = "UPDATE tabreg SET ref1 = " & CampoNumero & " , os = " & Str(nOS) & " , datagravacao = " & HojeInvertido & " , horagravacao = " & wTabReg_Hora & " WHERE acesso = " & Str(Acesso_TabREG)
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
            End If
        End If

        If Opcao1(ELop) = "RESCISAO_GRRF_VALORBASE_nREG" Then 'AC-1181
            ELop = ELop - 1
            Texto_Numero(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl408b.Text = "** Lista com Valores do FGTS"
            wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
            ' Characters 57-66 of the chosen ListList line hold the value shown for that employee,
            ' and characters 1-8 the employee. Digits of 0 there insert a new op1 1 / op2 156 row;
            ' anything else updates the first row read for that employee.
            wwsNew(1) = Mid(FrmListx.ListList.Text, 57, 10)
            Texto_Numero(wwsNew(1))
            Acesso_TabCAD = Val(Mid(FrmListx.ListList.Text, 1, 8))
            If Val(CampoNumero) = 0 Then
                wTabReg_Empresa = Empresa_Codigo
                wTabReg_Registro = Mid(FrmListx.ListList.Text, 1, 8)
                wTabReg_OP1 = 1
                wTabReg_OP2 = 156
                wTabReg_data1i = "0"
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                Texto_Numero(FrmTextox.txtTexto.Text)
                wTabReg_Ref1 = CampoNumero
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = Str(nOS)
                wTabReg_Comentario = ""
                Gravacao_TabREG()
            Else
                Leitura_TabREG(Acesso_TabCAD, 1, 156, "", "", "", "", "", "", "", "", "", "")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    Acesso_TabREG = xRow_REG.Item("acesso")
                    Texto_Numero(FrmTextox.txtTexto.Text)
                    SQLTEXTO = "UPDATE tabreg SET ref1 = " & CampoNumero & " , os = " & Str(nOS) & " , datagravacao = " & HojeInvertido & " , horagravacao = " & wTabReg_Hora & " WHERE acesso = " & Str(Acesso_TabREG)
                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                End If
            End If
            ' The value goes to MMOVV(index + 1, 0) because list index 0 shows mselREG(1). The
            ' list is then rebuilt for all ELselREG employees: an eight-digit code, the name
            ' padded to 42, R$, and the value right-aligned in 10.
            k = FrmListx.ListList.SelectedIndex
            Texto_Numero(FrmTextox.txtTexto.Text)
            MMOVV(k + 1, 0) = Val(CampoNumero)

            FrmListx.ListList.Items.Clear()
            For z = 1 To ELselREG
                PONTUA(MMOVV(z, 0), 2)
                ZeroAntes(mselREG(z), 8)
                Leitura_TABCAD_1REG(mselREG(z))
                FrmListx.ListList.Items.Add(CampoZero & " - " & RTrim(xRow_CAD.Item("nome")) & Space(42 - Len(RTrim(xRow_CAD.Item("nome")))) & "R$ " & Space(10 - Len(wwsNew(1))) & wwsNew(1))
            Next z

        End If

        ' Adds a manually typed verba to the open termination. Memo is set to 1 just before its
        ' test, so the memo lines are always written. The value goes to MMOVV, MMOVq or the day
        ' calculation by unit, the matching total is raised, and the taxes and totals are
        ' recalculated.
        If Opcao1(ELop) = "RESCISAO" Then 'AC
            ELop = ELop - 1
            Memo = 1

            If Memo > 0 Then
                MemoID = 31500
                ZeroAntes(MemoID, 6)
                ZeroAntes(xRow_CAD.Item("registro"), 6)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                Nova_Linha()
                mLinhas(ELmLinhas) = "MEMÓRIA DE CÁLCULO (Continuação) = RESCISAO:    " & CampoZero & " - " + xRow_CAD.Item("nome")
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Inclusão Manual de Verba"
            End If

            ZeroAntes(xRow_Verba.Item("codigo"), 4)
            Texto_Numero(txtTexto.Text)
            VALOR = Val(CampoNumero)
            ' w is the four-digit verba code, a dash, and the short name padded to 20. For value
            ' verbas the empty wwsNew(21) adds 6 spaces and the value is right-aligned in 14.
            w = CampoZero & "-" & RTrim(xRow_Verba.Item("nomer")) & Space(20 - Len(RTrim(xRow_Verba.Item("nomer"))))
            If xRow_Verba.Item("unidade") = "V" Then 'AC-CCT
                wwsNew(21) = ""
                PONTUA(VALOR, 2)
                wwsNew(22) = wwsNew(1)
                MMOVV(xRow_Verba.Item("codigo"), 0) = VALOR
                w = w & Space(6 - Len(wwsNew(21))) & wwsNew(21) & Space(14 - Len(wwsNew(22))) & wwsNew(22)
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & w

                End If

            ElseIf xRow_Verba.Item("unidade") = "H" Then 'AC-1197
                ' For unit H the typed value is stored as a quantity and
                ' Calculo_Verba_em_Horas(60) runs with ww1(99) cleared first. For unit D the
                ' text's Val goes to MMOVq before Calculo_Verba_em_Dias(0).
                MMOVq(xRow_Verba.Item("codigo"), 0) = VALOR
                Acesso_TabVerba = xRow_Verba.Item("codigo")
                ww1(99) = 0 'por tabCalculo
                Calculo_Verba_em_Horas(60)
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & w

                End If
                w1 = MMOVq(xRow_Verba.Item("codigo"), 0)
            ElseIf xRow_Verba.Item("unidade") = "D" Then 'AC-1479
                Acesso_TabVerba = xRow_Verba.Item("codigo")
                MMOVq(Acesso_TabVerba, 0) = Val(FrmTextox.txtTexto.Text)
                Calculo_Verba_em_Dias(0)
            End If

            ' An S at position 15 of indicadort only shows the notice; nothing is adjusted.
            If Mid(xRow_Verba.Item("indicadort"), 15, 1) = "S" Then
                MsgBox("Quando a Falta é Informada diretamente na Rescisão" & Chr(10) & _
                "a perda do Repouso Remunerado deve ser informado manualmente" & Chr(10) & Chr(10) & _
                "O ideal é informar a(s) Falta(s) antes da Rescisão pelo Menu 2-6-1", MsgBoxStyle.Information, "Aviso 10391:  FALTA INFORMADA NA RESCISÃO")
            End If

            ' VALOR is added to the total already shown, read back from the label through
            ' Texto_Numero: provents for +, discounts for -. For + verbas with S at indicator
            ' position 4, 11, 12 or 19, Verifica_Semanas_da_Folha and Calculo_RepousoRemunerado
            ' run again up to the dismissal date.
            If xRow_Verba.Item("sinal") = "+" Then
                Texto_Numero(FrmRescisaox.lblTotalProv2.Text)
                w2 = Val(CampoNumero)
                w2 = w2 + VALOR
                PONTUA(w2, 2)
                FrmRescisaox.lblTotalProv2.Text = wwsNew(1)
                If Mid(xRow_Verba.Item("indicadort"), 4, 1) = "S" Or Mid(xRow_Verba.Item("indicadort"), 11, 1) = "S" Or Mid(xRow_Verba.Item("indicadort"), 12, 1) = "S" Or Mid(xRow_Verba.Item("indicadort"), 19, 1) = "S" Then
                    Verifica_Semanas_da_Folha(FolhaUSU_DataI, xRow_CAD.Item("datademissao"), "II")
                    Calculo_RepousoRemunerado(xRow_CAD.Item("horariow"))
                End If

            ElseIf xRow_Verba.Item("sinal") = "-" Then
                Texto_Numero(FrmRescisaox.lblTotalDesc2.Text)
                w2 = Val(CampoNumero)
                w2 = w2 + VALOR
                PONTUA(w2, 2)
                FrmRescisaox.lblTotalDesc2.Text = wwsNew(1)

            End If

            FrmRescisaox.ListProventos.Items.Clear()
            FrmRescisaox.ListDescontos.Items.Clear()
            FrmRescisaox.ListBases.Items.Clear()

            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "********** Abaixo, novo calculo do INSS,IRRF e FGTS devido a inclusão de novos eventos **********"
            End If

            ' The verba is marked M in MMOVo before the INSS, IRRF and FGTS recalculation and the
            ' totals run. The lists cleared above are left for those routines.
            MMOVo(xRow_Verba.Item("codigo"), 0) = "M" 'AC-1413
            Rescisao_Calculo_INSS_IRRF_FGTS()
            EvitaDUP_SalarioFamilia_Rescisao()
            Rescisao_Calculo_Totais()

            FrmVerba0x.Hide()
            FrmTextox.Hide()
            Rescisao_FLAG_Gravada(0)
            FrmRescisaox.Focus()

        End If

        ' Only the first 16 characters are used. A blank at position 1 or at position 16 is
        ' refused with a message.
        If Opcao = "SENHA_LIBERACAO=SENHA_CLIENTE" Then
            wwsNew(10) = Mid(RTrim(FrmTextox.txtTexto.Text), 1, 16)
            If Mid(wwsNew(10), 1, 1) = " " Or Mid(wwsNew(10), 16, 1) = " " Then
                MsgBox("SENHA DE LIBERAÇÃO COM ESPAÇOS EM BRANCO NO INÍCIO OU FIM" & Chr(10) & Chr(10) & _
                "Verifique se a Senha foi Copiada e Colada Corretamente", MsgBoxStyle.Critical, "Mensagem 10432: - Senha de Liberação com Erros")
            Else
                w1s = RTrim(FrmTextox.txtTexto.Text)
                Codigo_Senha_Data_Empresas_Funcionarios_DECODIFICACAO(w1s)

                ' The year that Codigo_Senha_Data_Empresas_Funcionarios_DECODIFICACAO leaves in
                ' wwsNew(1) is compared as text with AnoLimite. The client number in wwsNew(4)
                ' must equal F10CliN, and only then is the code passed to the writer.
                If Mid(wwsNew(1), 1, 4) > AnoLimite Then
                    MsgBox("SENHA ERRADA - Verifique se foi Copiada e Colada Corretamente" & Chr(10) & Chr(10) & _
                    "Se NÃO conseguir entre em contato com o nosso Suporte", MsgBoxStyle.Critical, "Mensagem 10433a: - Senha de Liberação com Erros ou Ano Maior que " & AnoLimite)
                ElseIf Val(wwsNew(4)) <> F10CliN Then
                    MsgBox("SENHA NÃO É PARA ESTE CLIENTE" & Chr(10) & Chr(10) & _
                    "Verifique se a Senha foi Copiada e Colada Corretamente", MsgBoxStyle.Critical, "Mensagem 10433: - Senha de Liberação com Erros")
                Else
                    wwsNew(10) = Mid(RTrim(FrmTextox.txtTexto.Text), 1, 16)
                    Codigo_Senha_Data_Empresas_Funcionarios_GRAVADOR()
                End If
            End If
        End If

        If Opcao = "SENHA_LIBERACAO=DADOS_DRARITIA" Then
            WWSSSS = RTrim(FrmTextox.txtTexto.Text)
            ' WWSSSS is characters 3-20 of the answer. Its characters 1-4 are month and year, 5-8
            ' the number of companies, 9-12 the number of employees, and 13-18 the client code, as
            ' the calls and the FrmVendasx fields below read them.
            WWSSSS = Mid(WWSSSS, 3, 18)
            If Mid(WWSSSS, 1, 4) > "2001" Then
                MsgBox("ANO DA LIBERAÇÃO > 2020014", MsgBoxStyle.Critical, "SENHA CANCELADA")
                End
            End If

            w1s = "C:"
            If Computador_Gartenor = 1 Then
                w1s = "D:"
            End If

            If Computador_Gartenor = 1 Then
                w1s = "C:"
            End If
            wwsNew(1) = w1s & "\Dropbox\RENSATOR\BASES\REFRIGERADO\*.*"
            wwsNew(11) = Mid(RTrim(FrmTextox.txtTexto.Text), 15, 6)
            wwsNew(12) = ""
            wwsNew(20) = ""

            w1s = "C:"
            If Computador_Gartenor = 1 Then
                w1s = "D:"
            End If

            If Computador_Gartenor = 1 Then
                w1s = "C:"
            End If

            ' Each file in the backups folder is matched by characters 42-47 of its full path
            ' against the client code, characters 15-20 of the answer. The last match wins, and
            ' characters 49-58 of its path give its date.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(w1s & "\Dropbox\RENSATOR\BASES\REFRIGERADO\")
                If Val(wwsNew(11)) = Val(RTrim(Mid(foundFile, 42, 6))) Then
                    wwsNew(12) = foundFile
                    wwsNew(20) = Mid(wwsNew(12), 49, 10)
                End If
            Next
            wwsNew(199) = ""
            If wwsNew(12) <> "" Then
                Texto_NumeroTotal(wwsNew(20))
                BarraData(CampoNumero, "I")
                ' Resposta is set to Yes just before its own test, so a found file always produces
                ' the last-backup line in wwsNew(199).
                Resposta = vbYes
                If Resposta = vbYes Then
                    wwsNew(199) = "Última Cópia da sua Base Lannelor no nosso Servidor em " & wd
                End If
            Else
                wwsNew(20) = "SEM BACKUP"
                MsgBox("NÃO ENCONTREI NENHM BACKUP DESTE CLIENTE", MsgBoxStyle.Information, "Lannelor - Backup NENHUM")

            End If

            ' The generator gets the month and year, then the number of companies, the number of
            ' employees and the client code, each cut from WWSSSS as described above.
            Codigo_Senha_Data_Empresas_Funcionarios_GERADOR(Mid(WWSSSS, 1, 4), CInt(Mid(WWSSSS, 5, 4)), CInt(Mid(WWSSSS, 9, 4)), Mid(WWSSSS, 13, 6))
            wwsNew(111) = wwsNew(1)
            Leitura_TABCLI_NF10(CInt(Mid(WWSSSS, 13, 6)))

            ' A client code missing from the base ends the application.
            If xTabCli_NF.Rows.Count = 0 Then
                MsgBox("Cliente " & Str(Mid(WWSSSS, 13, 6)) & "NÃO encontrado na Base", MsgBoxStyle.Critical, "Mensagem 0001: Geração da SENHA/NF - CANCELADA")
                End
            End If
            xRow_Cli_NF = xTabCli_NF.Rows(0)
            Gravacao_ArquivoTexto_com_SenhaCliente()

            If RTrim(xRow_Cli_NF.Item("email")) = "" Or RTrim(xRow_Cli_NF.Item("email")) = "0" Then
                MsgBox("Cliente " & Str(Mid(WWSSSS, 13, 6)) & "email NÃO encontrado na Base", MsgBoxStyle.Critical, "Mensagem 0001: email NÃO será Enviado")
            Else
                For z = 1 To EL
                    mWW(z) = wwsNew(z) & "<BR>" & Chr(13) & Chr(10)
                Next z
                eMail_Envio("Lannelor - Liberação", xRow_Cli_NF.Item("email"))
                FrmVendasx.txtMesAno.Text = Mid(WWSSSS, 1, 2) & "20" & Mid(WWSSSS, 3, 2)
                FrmVendasx.txtQtdEmpresas.Text = Mid(WWSSSS, 5, 4)
                FrmVendasx.txtQtdFuncionarios.Text = Mid(WWSSSS, 9, 4)
                FrmVendasx.txtCodCliente.Text = Mid(WWSSSS, 15, 4)
                FrmTextox.Hide()
                FrmVendasx.Visible = True
                FrmVendasx.Focus()
            End If
        End If

        If Opcao = "SENHA999999" Then
            w1 = Val(txtTexto.Text)
            OK = 0
            ' Only codes from 1083361 to 1443639 are accepted. Both limits are 361 times a whole
            ' number (3001 and 3999), so the division below gives 3001 to 3999 at the ends of the
            ' range.
            If w1 >= 1083361 And w1 <= 1443639 Then
                OK = 1
            End If
            If w1 < 1 Then
                MsgBox("Código ERRADO - NÃO PODE SER ZERO" & Chr(10) & Chr(10) & _
                "Solicite seu Código ao nosso Suporte", MsgBoxStyle.Information, "Mensagem 10359:  CÓDIGO ERRADO")
            ElseIf OK = 0 Then
                MsgBox("Código ERRADO - FORA DOS NOSSOS LIMITES" & Chr(10) & Chr(10) & _
                "Solicite seu Código ao nosso Suporte", MsgBoxStyle.Information, "Mensagem 10359:  CÓDIGO ERRADO")
            Else
                ' The database is closed before the files are renamed. The code divided by 361 is
                ' padded to six digits and becomes the new client number in wwsNew(99).
                BANCODADOS_FECHAR_2022("S", "S", "N")
                w1 = w1 / 361

                ZeroAntes(w1, 6)
                wwsNew(99) = CampoZero
                p1 = 0
                y = 0
                ' Files are numbered 0001 upward. Each F999999_nnnn.ACCDB found is renamed to
                ' carry the new number. Missing numbers are counted in p1 over the whole run, and
                ' the fourth missing one ends the search.
                For nArquivo = 1 To 9999
                    ZeroAntes(nArquivo, 4)
                    wwsNew(11) = CampoZero
                    ww2s = Base_Local & "\F999999_" & wwsNew(11) & ".ACCDB"

                    w1s = ""
                    w1s = Dir(ww2s, FileAttribute.Normal)
                    If w1s = "" Then
                        p1 = p1 + 1
                        If p1 > 3 Then
                            Exit For
                        End If
                    Else
                        y = y + 1
                        ww3s = Base_Local & "\F" & wwsNew(99) & "_" & wwsNew(11) & ".ACCDB"
                        System.IO.File.Move(ww2s, ww3s)
                        If y = 1 Then
                            System.IO.File.Move(ww2s, ww3s)
                        End If
                    End If
                Next nArquivo

                ' The client row with code 999999 takes the new code, a control value from
                ' Numero_Controle_CLIENTE and today's date, and End then closes the application so
                ' that the change takes effect.
                If p1 > 0 Then

                    wwsNew(1) = xRow_CLI.Item("datafinal")
                    ww1(1) = xRow_CLI.Item("empresas_qtd")
                    ww1(2) = xRow_CLI.Item("funcionarios_qtd")
                    Numero_Controle_CLIENTE(wwsNew(99), wwsNew(1), ww1(1), ww1(2))

                    SQLTEXTO = "UPDATE tabclientes SET " & _
                    "cliente_codigo = " & wwsNew(99) & " , " & _
                    "controle = " & Str(ww1(0)) & " , " & _
                    "datacad = " & HojeInvertido & " " & _
                    "WHERE cliente_codigo = 999999"
                    Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "lannelorx")

                    MsgBox("Seu número definitivo no Lannelor é   " & Str(Val(wwsNew(99))) & Chr(10) & Chr(10) & _
                           "Informe este Número quando precisar entrar com contato conosco" & Space(20), MsgBoxStyle.Information, "Mensagem 11000:  Lannelor vai ser FECHADO para concluir esta Alteração")

                    End

                End If
            End If

        End If

        If Opcao = "SENHA_LACRAR_EXTRA" Then
            Dim wTexto As String = FrmTextox.txtTexto.Text
            ' The answer is compared with a value built from HOJE and TimeOfDay. A match locks the
            ' open payroll (situacao L, lacre hour 2359, calculo_qtd plus one), logs it, refreshes
            ' the payroll label and sets FolhaUSU_Situacao to L.
            If wTexto = Mid(HOJE, 1, 2) & Mid(TimeOfDay, 1, 2) Then 'AC-1590
                Dim wCalculoQtd As Short = xRow_Folha.Item("calculo_qtd") + 1
                w1s = "2359"
                SQLTEXTO = "UPDATE tabfolhas SET situacao = 'L' , "
                SQLTEXTO += "lacre_data = '" & HojeInvertido & "' , "
                SQLTEXTO += "lacre_hora = '2359' , "
                SQLTEXTO += "calculo_qtd = " & Str(wCalculoQtd)
                SQLTEXTO += " WHERE folha = " & Str(FolhaUSU)
                ACCESS_DATASET(SQLTEXTO, "tabfolhas", "FOLHAnnn")

                w = "Folha Fechada Especial pelo Menu 9-9-S-1"
                Gravacao_LOG(wwTimer3x, 0, w)
                Preenche_LBLFOLHA()

                FolhaUSU_Situacao = "L"

                MsgBox("Folha Fechada Diretamente", MsgBoxStyle.Information, "Mensagem 13503: Folha FECHADA")
                FrmTextox.txtTexto.PasswordChar = Nothing

            Else

                MsgBox("Senha de Liberação para Fechar ERRADA", MsgBoxStyle.Information, "Mensagem 13661: Folha NÃO foi FECHADA")

            End If

        End If

        ' The amount is confirmed first, with No as the default button. Yes writes a TABREG row
        ' for the employee with op1 201 for vacations or 202 for the 13th salary, ref2 the amount
        ' and start FolhaUSU_DataI, and logs it.
        If Opcao1(ELop) = "FERIAS_ADIANTA" Or Opcao1(ELop) = "13S_ADIANTA" Then
            Texto_NumeroTotal(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            If Opcao1(ELop) = "FERIAS_ADIANTA" Then
                Resposta = MsgBox("Valor Lançado para ser Descontado nas Próximas Férias:" & Chr(13) & Chr(10) & "R$ " & wwsNew(1), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Aviso 10476:  Confirme Adiantamento por Conta de Férias")
            End If

            If Opcao1(ELop) = "13S_ADIANTA" Then
                Resposta = MsgBox("Valor Lançado para ser Descontado no Próximo 13o.Salário:" & Chr(13) & Chr(10) & "R$ " & wwsNew(1), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Aviso 10477:  Confirme Adiantamento por Conta de 13o.Salário")
            End If

            If Resposta = 6 Then
                wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
                wTabReg_Registro = xRow_CAD.Item("registro")
                If Opcao1(ELop) = "FERIAS_ADIANTA" Then
                    wTabReg_OP1 = 201
                End If

                If Opcao1(ELop) = "13S_ADIANTA" Then
                    wTabReg_OP1 = 202
                End If
                wTabReg_OP2 = 1
                wTabReg_data1i = FolhaUSU_DataI
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                wTabReg_Ref1 = 0
                wTabReg_Ref2 = Val(CampoNumero)
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "0"
                wTabReg_campotxt24 = "0"
                wTabReg_Motivo = 0
                wTabReg_OS = nOS
                wTabReg_Comentario = ""
                Gravacao_TabREG()
                w = "Adiantamento por Conta "

                If Opcao1(ELop) = "FERIAS_ADIANTA" Then
                    w = w & "das Próximas Férias"
                End If

                If Opcao1(ELop) = "13S_ADIANTA" Then
                    w = w & "do Próximo 13o. Salário"
                End If

                w = w & " = R$ " & wwsNew(1)
                Gravacao_LOG(wwTimer3x, xRow_CAD.Item("registro"), w)
            End If
        End If

        If Opcao1(ELop) = "TEXTO_MENSAGEM" Then 'AC
            ELop = ELop - 1
            Frm400x.lbl409b.Text = FrmTextox.txtTexto.Text

        End If

        ' A new number of 0, or one already found in tabcad, is refused. Only a free number pops
        ' the step and goes to Gravacao_Troca_Matriculas through ww1(82).
        If Opcao1(ELop) = "TROCAR_MATRICULA" Then
            ERRO = ""

            If Val(FrmTextox.txtTexto.Text) = 0 Then
                MSGBOX_ROTINA("2201", "Nova Matricula do Funcionário NÃO pode ser ZERO")
            Else
                Leitura_TABCAD_1REG(Val(FrmTextox.txtTexto.Text))

                If xTabCAD.Rows.Count = 0 Then
                    ELop = ELop - 1
                    ww1(82) = Val(FrmTextox.txtTexto.Text)
                    Gravacao_Troca_Matriculas()
                    LOAD_Frm200()
                Else
                    MsgBox("Nova Matricula JÁ existe.  Troca NÃO pode ser feita", MsgBoxStyle.Critical, "Mensagem 10270:  TROCA DE MATRÍCULA")
                End If
            End If
        End If

        ' The date must pass Data_Teste and, reordered to year-month-day digits, must not be after
        ' HojeInvertido. An accepted date becomes the HojeBase values, is shown on Frm200 and is
        ' stored through Gravacao_TuneldoTempo_DATA.
        If Opcao = "TUNEL_DATA" Then 'AC-1666
            Data_Teste(RTrim(txtTexto.Text), "I")
            If ERRO <> "E" Then

                wwsNew(1) = RTrim(txtTexto.Text)
                wwsNew(1) = Mid(wwsNew(1), 5, 4) & Mid(wwsNew(1), 3, 2) & Mid(wwsNew(1), 1, 2)
                If wwsNew(1) > HojeInvertido Then
                    ERRO = "E"
                    MSGBOX_ROTINA("1016", "")
                Else

                    Frm200x.lblTunelTempo1.Visible = True
                    Frm200x.lblTunelTempo2.Visible = True

                    BarraData(wwsNew(1), "I")
                    Frm200x.lblTunelTempo2.Text = wd

                    HojeBase = RTrim(txtTexto.Text)
                    HojeBaseI = wwsNew(1)
                    HojeBase_com_Barras = wd

                    Gravacao_TuneldoTempo_DATA()
                End If
            End If

        End If

        ' 2-V: the new fare of the voucher chosen in FrmVT (Frm400's line 5), from the open payroll,
        ' in this company or in those chosen (FrmVT's box).
        If Opcao1(ELop) = "VT_NOVO_VALOR" Then
            ELop = ELop - 1
            Texto_NumeroTotal(txtTexto.Text)
            PONTUA(Val(CampoNumero), 2)
            Frm400x.lbl406b.Text = wwsNew(1)
            ' Opcao is switched to VALET_VALOR_VALOR only around EvitaDUP_Todas_Empresas and then
            ' set to VALET_VALOR. With FrmVTx's box unchecked, ELEmpresas is set to 0 first, and
            ' ELmLinhas is reset.
            Opcao = "VALET_VALOR_VALOR"
            If FrmVTx.chkTodasEmpresas.Checked = False Then ELEmpresas = 0
            ELmLinhas = 0
            EvitaDUP_Todas_Empresas()
            Opcao = "VALET_VALOR"
            MSGBOX_ROTINA("0090", "Vale " & Frm400x.lbl405b.Text & ": Novo Valor R$ " & Frm400x.lbl406b.Text)
        End If

        ' 2-R-2: the training of the employees selected: TABREG 450, ref1 = the course (TABTAB 450),
        ' data1i = the date, comentario = the course, as 2-R-3 lists it.
        If Opcao1(ELop) = "TREINA_DATA" Then
            ' A rejected date keeps the box open. Each selected employee gets one row, with ref1
            ' the course code from characters 1-6 of wwsNew(152) and the comment from character 10
            ' on, all values passed as parameters.
            Texto_NumeroTotal(txtTexto.Text)
            ERRO = "" : Data_Teste(CampoNumero, "DDMMAAAA")
            If ERRO = "E" Then Linha = 9999
            If ERRO <> "E" Then
                ELop = ELop - 1
                wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                For z1 = 1 To ELselREG
                    SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, os, empresa, comentario) VALUES (?, ?, ?, ?, 450, 1, ?, '0', '0', '0', ?, ?, ?, ?)"
                    Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, mselREG(z1), FolhaUSU, wwsNew(2), Val(Mid(wwsNew(152), 1, 6)), nOS, Empresa_Codigo, Mid(wwsNew(152), 10))
                    Gravacao_LOG(wwTimer3x, mselREG(z1), "Treinamento: " & wwsNew(152))
                Next z1
                Linha = 0
                MSGBOX_ROTINA("0090", Str(ELselREG) & " Treinamento(s) Registrado(s)")
                LOAD_Frm200()
            End If
        End If

        ' 2-I-1: the call of the intermittent employees selected (TABREG 2260, as 2-I-5 lists it);
        ' 2-5-1: their CIPA mandate, ending with the stability it gives (TABREG 8, as the notice checks
        ' read it).
        If Mid(Opcao1(ELop), 1, 11) = "CONVOCACAO_" Then Call Periodo_dos_Selecionados(Linha, "CONVOCACAO_", 2260, "CONVOCAÇÃO", "Final da Convocação (DDMMAAAA)", "Convocação(ões) Gravada(s)")
        ' Linha is passed by reference, so the 9999 set by the first answer, or by a rejected
        ' date, reaches the final test and keeps the box open.
        If Mid(Opcao1(ELop), 1, 13) = "CIPA_MANDATO_" Then Call Periodo_dos_Selecionados(Linha, "CIPA_MANDATO_", 8, "MANDATO CIPA", "Final da Estabilidade (DDMMAAAA)", "Mandato(s) da CIPA Gravado(s)")

        ' The percentage shows four decimals, as wwsNew(1) after PONTUA with 4, followed by %.
        If Opcao1(ELop) = "VT_PERCENTUAL" Then 'AC
            ELop = ELop - 1
            Texto_NumeroTotal(FrmTextox.txtTexto.Text)
            PONTUA(Val(CampoNumero), 4)
            Frm400x.lbl407b.Text = wwsNew(1) & " %"

        End If

        ' Any value of Linha but 9999 means the answer is done, so the box is emptied and hidden
        ' for its next caller.
        If Not Linha = 9999 Then

            FrmTextox.txtTexto.Text = ""
            FrmTextox.Hide()

        End If

    End Sub

    ''' <summary>
    ''' The period of the employees selected (mselREG), typed in two steps: wPasso & "INICIO" keeps the
    ''' start and asks for the end (wFinal); wPasso & "FINAL" writes a TABREG wOp1/1 row (data1i, data1f)
    ''' for each of them. A mistyped or empty date keeps the box open for the retry (Linha 9999).
    ''' </summary>
    Private Sub Periodo_dos_Selecionados(ByRef Linha As Integer, wPasso As String, wOp1 As Integer, wComentario As String, wFinal As String, wAviso As String)
        Texto_NumeroTotal(txtTexto.Text)
        ERRO = "" : Data_Teste(CampoNumero, "DDMMAAAA")
        If ERRO = "E" Then Linha = 9999 : Exit Sub
        If Opcao1(ELop) = wPasso & "INICIO" Then
            ' The start is kept as year-month-day digits in wwsNew(151) until the second answer.
            ' The stack entry is renamed rather than pushed, so the single pop on the second
            ' answer removes the whole two-step prompt.
            wwsNew(151) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Opcao1(ELop) = wPasso & "FINAL"
            mParaForm(11) = wFinal
            mParaForm(101) = mParaForm(11)
            ' The prompt text goes into both mParaForm(11) and mParaForm(101) before
            ' Configura_FrmTexto(0) is called with the box emptied.
            txtTexto.Text = ""
            Configura_FrmTexto(0)
            Linha = 9999
            Exit Sub
        End If
        ELop = ELop - 1
        wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        ' Each employee in mselREG(1) to mselREG(ELselREG) gets one row with data1i the kept start
        ' and data1f this end, and a log line with the end date as BarraData shows it.
        For z1 = 1 To ELselREG
            SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, os, empresa, comentario) VALUES (?, ?, ?, ?, ?, 1, ?, ?, '0', '0', ?, ?, ?)"
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, mselREG(z1), FolhaUSU, wOp1, wwsNew(151), wwsNew(2), nOS, Empresa_Codigo, wComentario)
            BarraData(wwsNew(2), "I")
            Gravacao_LOG(wwTimer3x, mselREG(z1), wComentario & " até " & wd)
        Next z1
        Linha = 0
        MSGBOX_ROTINA("0090", Str(ELselREG) & " " & wAviso)
        LOAD_Frm200()
    End Sub

    ''' <summary>
    ''' With Implantando above 0, End closes the application outright. Otherwise the box is emptied
    ''' and hidden, and a few steps are popped or their caller reopened.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVoltar.Click

        LinkLabel1.Visible = False
        If Implantando > 0 Then
            End
        End If
        txtTexto.Text = ""
        FrmTextox.Hide()

        If Opcao1(ELop) = "FRMFUN5_DATA" Then
            ELop = ELop - 1
            FrmFun5x.txtNovo.Focus()
        End If

        If Opcao1(ELop) = "DATA_FALTA" Then
            ELop = ELop - 1
            FrmTextox.Hide()
            LOAD_Frm200()
        End If

        If Opcao = "SENHA999999" Then
            LOAD_Frm200()
        End If

        If Opcao = "EVENTUAIS_ESTABILIDADE_FINALIZAR" Then
            FrmTextox.Hide()
            LOAD_Frm200()
        End If

        ' Going back from this step pops it and returns to the FrmListx list.
        If Opcao1(ELop) = "Menu 2-E-C-2 = Data Final" Then
            ELop = ELop - 1
            FrmTextox.Hide()
            FrmListx.Visible = True
            FrmListx.Focus()
        End If


    End Sub
    Private Sub Calendar1_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles Calendar1.DateSelected
        ' e.End is a Date. With Option Strict Off it is turned into text in the system's date
        ' format before focus goes back to the box.
        txtTexto.Text = e.End
        txtTexto.Focus()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True

        ' Process.Start opens the label's own text with the system's default handler, such as a
        ' browser for a web address, and focus then returns to the box.
        System.Diagnostics.Process.Start(LinkLabel1.Text)
        txtTexto.Focus()
    End Sub

End Class
