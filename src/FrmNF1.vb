''' <summary>
''' Collects invoice lines for clients in ListNF and turns that list into output files. Typing a
''' client code and pressing Enter looks the client up through SR_Leitura.Leitura_TABCLI_NF10, and
''' the code reads the result back from the shared xTabCli_NF table and xRow_Cli_NF row. Enter then
''' steps through value, description, copy flag, company and employee counts and period, and Enter
''' on the period packs these into one fixed-width line. cmdNF_Mes_Click adds lines for a fixed set
''' of client codes instead. cmdNF_Click walks the list: it writes header, one detail per line and
''' trailer through SR_NF1, plus CNAB240 bank records through SR_Gravacao when txtNF1 is above zero,
''' then stores NF_RPS back on client 1's row and ends the program.
''' </summary>
Public Class FrmNF1


    ''' <summary>
    ''' Runs Declara.Preenche_Campos_Fixos once when the form opens, before any field takes input.
    ''' </summary>
    Private Sub FrmNF1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Declara.Preenche_Campos_Fixos()

    End Sub

    '--------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------
    Private Sub txtCliente_GotFocus(sender As Object, e As EventArgs) Handles txtCliente.GotFocus

        ' Every entry box turns white while it has focus and back to Gainsboro when it loses it,
        ' so the active field stands out; the other GotFocus and LostFocus handlers repeat this
        ' pair.
        txtCliente.BackColor = Color.White

    End Sub
    Private Sub txtCliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCliente.KeyPress

        ' Esc does nothing here because the client box is where Esc in the other fields leads back
        ' to.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If

        ' Enter looks the client up; the results land in the shared xTabCli_NF, so the row count
        ' below is read straight after the call.
        If e.KeyChar = Chr(13) Then

            '--------------------------------------------------------------------------------------
            SR_Leitura.Leitura_TABCLI_NF10(Val(txtCliente.Text))
            '--------------------------------------------------------------------------------------

            If xTabCli_NF.Rows.Count = 0 Then
                ' An unknown code leaves the focus here so it can be retyped, and no line is
                ' built.
                MsgBox("Cliente " & txtCliente.Text & "NÃO encontrado na Base", MsgBoxStyle.Critical, "Mensagem 0001: Geração da NF - CANCELADA")
                Exit Sub
            End If

            xRow_Cli_NF = xTabCli_NF.Rows(0)

            ' A cnpj_cpf starting with "999" stops entry for that client the same way, with the
            ' incomplete-data message.
            If Mid(xRow_Cli_NF("cnpj_cpf"), 1, 3) = "999" Then
                MsgBox("Cliente " & txtCliente.Text & "com dados INCOMPLETO - CNPJ = 99999", MsgBoxStyle.Critical, "Mensagem 0001: Geração da NF - CANCELADA")
                Exit Sub
            End If

            ' The description is rebuilt for each client: the standard text only when
            ' Descricao_Padrao is "S", then Descricao_Complementar after a space, so with no
            ' standard text the complement starts with a leading space.
            txtHistorico.Text = ""

            If xRow_Cli_NF.IsNull("Descricao_Padrao") Then
                txtHistorico.Text = ""
            Else
                If xRow_Cli_NF("Descricao_Padrao") = "S" Then
                    txtHistorico.Text = "SERVIÇO DE PROCESSAMENTO DA FOLHA DE PAGAMENTO"
                End If
            End If

            If Not xRow_Cli_NF.IsNull("Descricao_Complementar") Then
                txtHistorico.Text = txtHistorico.Text & " " & xRow_Cli_NF("Descricao_Complementar")
            End If

            ' Focus moves on to the value only after a successful lookup.
            txtValor.Focus()
        End If
    End Sub
    Private Sub txtCliente_LostFocus(sender As Object, e As EventArgs) Handles txtCliente.LostFocus

        txtCliente.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtValor_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus

        txtValor.BackColor = Color.White

    End Sub
    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        ' Esc in value or description returns to the client code; Enter moves forward through
        ' value, description, copy flag, companies, employees and period.
        If e.KeyChar = Chr(27) Then
            txtCliente.Focus()
        End If

        If e.KeyChar = Chr(13) Then

            txtHistorico.Focus()
        End If
    End Sub
    Private Sub txtValor_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus

        txtValor.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtHistorico_GotFocus(sender As Object, e As EventArgs) Handles txtHistorico.GotFocus

        txtHistorico.BackColor = Color.White
    End Sub
    Private Sub txtHistorico_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHistorico.KeyPress
        If e.KeyChar = Chr(27) Then
            txtCliente.Focus()
        End If

        If e.KeyChar = Chr(13) Then
            txtCopia.Focus()
        End If
    End Sub
    Private Sub txtHistorico_LostFocus(sender As Object, e As EventArgs) Handles txtHistorico.LostFocus

        txtHistorico.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListNF_KeyDown(sender As Object, e As KeyEventArgs) Handles ListNF.KeyDown

        ' Delete removes the selected line, so that client is left out when cmdNF_Click walks the
        ' list.
        If e.KeyCode = Keys.Delete Then
            If ListNF.SelectedIndex <> -1 Then
                ListNF.Items.RemoveAt(ListNF.SelectedIndex)
            End If
        End If
    End Sub
    Private Sub ListNF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListNF.KeyPress

        If e.KeyChar = Chr(27) Then
            txtCliente.Focus()
        End If

    End Sub

    Private Sub cmdLimpar_Click(sender As Object, e As EventArgs) Handles cmdLimpar.Click
        ' Clearing drops every pending line; the typed fields keep their contents.
        ListNF.Items.Clear()
        txtCliente.Focus()
    End Sub
    ''' <summary>
    ''' End stops the whole program at once, not just this form.
    ''' </summary>
    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click
        End
    End Sub
    ''' <summary>
    ''' A first pass checks that every listed client exists before anything is written, and a
    ''' missing one ends the program, so no partial output follows a bad code; the second pass then
    ''' takes Rows(0) without a check.
    ''' </summary>
    Private Sub cmdNF_Click(sender As Object, e As EventArgs) Handles cmdNF.Click

        Dim Campo As String = ""
        Dim Indice As Int16 = 0

        Dim Conta_Empresa As Int16 = 0
        Dim Conta_Funcionarios As Int16 = 0

        Dim w4CodCli As Integer = 0
        Dim SOMA_QTD_FUNCIONARIOS As Integer = 0

        Dim Txt_Descricao As String = ""

        ' Selecting each index makes ListNF.Text that line's text; its first six characters are
        ' the zero-padded client code, e.g. "000042..." gives 42.
        For Indice = 0 To ListNF.Items.Count - 1

            '----------------------------------------------------------------------
            '----------------------------------------------------------------------
            ListNF.SelectedIndex = Indice
            '----------------------------------------------------------------------
            '----------------------------------------------------------------------

            w4CodCli = Val(Mid(ListNF.Text, 1, 6))

            '--------------------------------------------------------------------------------------
            SR_Leitura.Leitura_TABCLI_NF10(w4CodCli)
            '--------------------------------------------------------------------------------------

            If xTabCli_NF.Rows.Count = 0 Then
                MsgBox("Cliente " & Str(w4CodCli) & "NÃO encontrado na Base", MsgBoxStyle.Critical, "Mensagem 0001: Geração da NF - CANCELADA")
                End
            End If
        Next

        '--------------------------------------------------------------------------------------
        SR_Leitura.Leitura_TABCLI_NF10(1)
        '--------------------------------------------------------------------------------------
        xRow_Cli_NF = xTabCli_NF.Rows(0)

        ' Client 1's row supplies Servico_Valor as NF_RPS before any writing; whatever NF_RPS
        ' holds once writing ends is saved back to that row below.
        NF_RPS = xRow_Cli_NF("Servico_Valor")
        ' The batch totals start from zero for each run, before the header is written.
        TotalValorLote = 0
        TotalValorTotal = 0
        TotalQtdRegsLote = 0

        ' Order matters: header, one detail per line, then trailer, and when txtNF1 is above zero
        ' also the CNAB240 file header, lot header, segments P and Q per line, lot trailer and
        ' file trailer.
        SR_NF1.Gravacao_NF_Header()

        If Val(txtNF1.Text) > 0 Then


            SR_Gravacao.Gravacao_BANCO_Arquivo_Credito_CNAB240_Header()

            SR_Gravacao.Gravacao_BANCO_Arquivo_Credito_CNAB240_Header_Lote()

        End If

        For Indice = 0 To ListNF.Items.Count - 1

            '----------------------------------------------------------------------
            '----------------------------------------------------------------------
            ListNF.SelectedIndex = Indice
            '----------------------------------------------------------------------
            '----------------------------------------------------------------------

            w4CodCli = Val(Mid(ListNF.Text, 1, 6))

            '--------------------------------------------------------------------------------------
            SR_Leitura.Leitura_TABCLI_NF10(w4CodCli)
            '--------------------------------------------------------------------------------------

            xRow_Cli_NF = xTabCli_NF.Rows(0)

            ' The detail is written while xRow_Cli_NF holds the row just read for this line's
            ' client.
            SR_NF1.Gravacao_NF_Detalhe(w4CodCli)

            If Val(txtNF1.Text) > 0 Then

                ' Texto_NumeroTotal runs on txtNF1's text right before each line's P and Q
                ' segments.
                Texto_NumeroTotal(txtNF1.Text)

                SR_Gravacao.Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoP()

                SR_Gravacao.Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoQ()

            End If

        Next Indice

        SR_NF1.Gravacao_NF_Trailler()

        If Val(txtNF1.Text) > 0 Then


            ' ww1(188) gets txtNF1's number just before the two CNAB240 trailers are written.
            ww1(188) = Val(txtNF1.Text)

            SR_Gravacao.Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler_Lote()

            SR_Gravacao.Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler()

        End If


        ' The update targets CodCli 1, the same row read before the header; CampoZero, set by
        ' ZeroAntes(NF_RPS, 10) just before, goes into the SQL text as the new Servico_Valor.
        w2s = "1"
        ZeroAntes(NF_RPS, 10)

        ' The statement runs through SR_Leitura.ACCESS_DATASET and End then closes the program, so
        ' each generation needs a fresh start.
        SQLTEXTO = "UPDATE TabCLI_NF SET Servico_Valor = " & CampoZero & " WHERE CodCli = " & w2s

        '--------------------------------------------------------------------------------------
        SR_Leitura.ACCESS_DATASET(SQLTEXTO, "TabCLI_NF", "NF10")
        '--------------------------------------------------------------------------------------

        End

    End Sub
    '--------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------

    Private Sub txtPeriodo_GotFocus(sender As Object, e As EventArgs) Handles txtPeriodo.GotFocus

        ' An empty period box is pre-filled on entry: characters 3–4 and 5–8 of HOJE joined by a
        ' slash.
        txtPeriodo.BackColor = Color.White

        If Trim(txtPeriodo.Text) = "" Then
            txtPeriodo.Text = Mid(HOJE, 3, 2) & "/" & Mid(HOJE, 5, 4)
        End If


    End Sub
    Private Sub txtPeriodo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPeriodo.KeyPress

        If e.KeyChar = Chr(27) Then
            txtCliente.Focus()
        End If

        If e.KeyChar = Chr(13) Then

            ' Two typed characters are completed with "/" and characters 5–8 of HOJE, e.g. "07"
            ' becomes "07/" followed by those four.
            If Len(Trim(txtPeriodo.Text)) = 2 Then
                txtPeriodo.Text = Trim(txtPeriodo.Text) & "/" & Mid(HOJE, 5, 4)
            End If

            ' The value is formatted through Texto_NumeroTotal and PONTUA with 2 decimals and read
            ' from wwsNew(1); it is copied to wwsNew(2) before wwsNew(1) is reused for the client
            ' code.
            Texto_NumeroTotal(txtValor.Text)
            PONTUA(Val(CampoNumero), 2)

            wwsNew(2) = wwsNew(1)

            ' The code is padded to six digits through ZeroAntes and read from CampoZero, matching
            ' the Mid(..., 1, 6) read in cmdNF_Click.
            ZeroAntes(Val(txtCliente.Text), 6)

            wwsNew(1) = CampoZero

            ' The line is fixed-width: code in columns 1–6, four spaces, value from column 11, all
            ' padded to 20; e.g. "000042" plus 4 spaces plus an 8-character value is 18 characters
            ' and gets 2 more spaces.
            wwsNew(100) = wwsNew(1) & Space(4)
            wwsNew(100) = wwsNew(100) & wwsNew(2)

            wwsNew(100) = wwsNew(100) & Space(20 - Len(wwsNew(100)))

            ' The due day comes from the client row of the code typed now.
            SR_Leitura.Leitura_TABCLI_NF10(Val(txtCliente.Text))
            If xTabCli_NF.Rows.Count = 0 Then
                MsgBox("Cliente " & txtCliente.Text & "NÃO encontrado na Base", MsgBoxStyle.Critical, "Mensagem 0001: Geração da NF - CANCELADA")
                Exit Sub
            End If
            xRow_Cli_NF = xTabCli_NF.Rows(0)
            If xRow_Cli_NF.IsNull("dia_vencimento") Then
                ' A null due day is written as "00"; either way two characters fill columns 21–22.
                CampoZero = "00"
            Else
                ZeroAntes(xRow_Cli_NF("Dia_Vencimento"), 2)
            End If

            wwsNew(100) = wwsNew(100) & CampoZero


            ' Padding to 30 puts the description at column 31.
            wwsNew(100) = RTrim(wwsNew(100)) & Space(30 - Len(wwsNew(100)))
            wwsNew(100) = wwsNew(100) & RTrim(txtHistorico.Text)

            ' With a company count above zero, the first part is padded to 240 characters and
            ' followed by a 120-character quantity part, a 120-character validity part, then the
            ' unpadded copy note and payment text.
            If Val(txtEmpresas.Text) > 0 Then

                wwsNew(100) = RTrim(wwsNew(100)) & Space(240 - Len(wwsNew(100)))

                wwsNew(101) = ""

                ' One company uses the singular wording; any other count uses the plural wording
                ' with wwsNew(0) in front.
                If Val(txtEmpresas.Text) = 1 Then
                    wwsNew(101) = "QUANTIDADES: " & txtEmpresas.Text & " Empresa somando até " & txtFuncionarios.Text & " Funcionários"
                Else
                    wwsNew(101) = wwsNew(0) & "QUANTIDADES: " & txtEmpresas.Text & " Empresas somando até " & txtFuncionarios.Text & " Funcionários"
                End If

                wwsNew(101) = RTrim(wwsNew(101)) & Space(120 - Len(wwsNew(101)))

                wwsNew(102) = "VALIDADE:  " & txtPeriodo.Text
                wwsNew(102) = RTrim(wwsNew(102)) & Space(120 - Len(wwsNew(102)))

                wwsNew(103) = ""
                ' The copy note is added only for "S" or "s" in txtCopia.
                If txtCopia.Text = "S" Or txtCopia.Text = "s" Then
                    wwsNew(103) = "Incluindo cópia de segurança da Base de Dados"
                End If

                wwsNew(104) = "Pagamento pode ser feito com depósito no "
                wwsNew(105) = "Banco do Brasil Agencia: 0000-0  Conta: 00000-0"

                ListNF.Items.Add(wwsNew(100) & wwsNew(101) & wwsNew(102) & wwsNew(103) & wwsNew(104) & wwsNew(105))

            Else
                ' Without a company count the period goes into the description itself, and only
                ' the payment text follows the 240 characters.
                wwsNew(100) = wwsNew(100) & " Período: " & txtPeriodo.Text

                wwsNew(100) = RTrim(wwsNew(100)) & Space(240 - Len(wwsNew(100)))

                wwsNew(101) = "Pagamento pode ser feito com depósito no Banco do Brasil Agencia: 0000-0  Conta: 00000-0"

                ListNF.Items.Add(wwsNew(100) & wwsNew(101))

            End If

            ' Only client, value, description and period are cleared; copy flag and the company
            ' and employee counts carry over to the next line.
            txtCliente.Text = ""
            txtValor.Text = ""
            txtHistorico.Text = ""
            txtPeriodo.Text = ""

            txtCliente.Focus()

        End If

    End Sub
    Private Sub txtPeriodo_LostFocus(sender As Object, e As EventArgs) Handles txtPeriodo.LostFocus

        txtPeriodo.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtEmpresas_GotFocus(sender As Object, e As EventArgs) Handles txtEmpresas.GotFocus

        txtEmpresas.BackColor = Color.White

    End Sub
    Private Sub txtFuncionarios_GotFocus(sender As Object, e As EventArgs) Handles txtFuncionarios.GotFocus

        txtFuncionarios.BackColor = Color.White

    End Sub


    Private Sub txtEmpresas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEmpresas.KeyPress
        ' Esc steps back one field: companies to copy flag, employees to companies, and copy flag
        ' to description.
        If e.KeyChar = Chr(27) Then
            txtCopia.Focus()
        End If

        If e.KeyChar = Chr(13) Then
            txtFuncionarios.Focus()
        End If
    End Sub
    Private Sub txtFuncionarios_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFuncionarios.KeyPress
        If e.KeyChar = Chr(27) Then
            txtEmpresas.Focus()
        End If

        If e.KeyChar = Chr(13) Then
            txtPeriodo.Focus()
        End If
    End Sub

    Private Sub txtFuncionarios_LostFocus(sender As Object, e As EventArgs) Handles txtFuncionarios.LostFocus

        txtFuncionarios.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtEmpresas_LostFocus(sender As Object, e As EventArgs) Handles txtEmpresas.LostFocus

        txtEmpresas.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtCopia_GotFocus(sender As Object, e As EventArgs) Handles txtCopia.GotFocus

        txtCopia.BackColor = Color.White

    End Sub

    Private Sub txtCopia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCopia.KeyPress

        If e.KeyChar = Chr(27) Then
            txtHistorico.Focus()
        End If

        If e.KeyChar = Chr(13) Then
            txtEmpresas.Focus()
        End If

    End Sub

    Private Sub txtCopia_LostFocus(sender As Object, e As EventArgs) Handles txtCopia.LostFocus

        txtCopia.BackColor = Color.Gainsboro

    End Sub
    ''' <summary>
    ''' Adds one line per client code in a fixed list, taking each value from the client's
    ''' Servico_Valor instead of typed fields.
    ''' </summary>
    Private Sub cmdNF_Mes_Click(sender As Object, e As EventArgs) Handles cmdNF_Mes.Click

        EL = 0

        ' Empresas is Integer, so each code string such as "000822" is stored as 822; slots start
        ' at 1 and EL ends as the number filled.
        Dim Empresas(99) As Integer

        EL = EL + 1
        Empresas(EL) = "000822"
        EL = EL + 1
        Empresas(EL) = "000184"
        EL = EL + 1
        Empresas(EL) = "002063"

        EL = EL + 1
        Empresas(EL) = "001535"
        EL = EL + 1
        Empresas(EL) = "001566"
        EL = EL + 1
        Empresas(EL) = "000139"
        EL = EL + 1
        Empresas(EL) = "000450"

        EL = EL + 1
        Empresas(EL) = "000694"
        EL = EL + 1
        Empresas(EL) = "001019"
        EL = EL + 1
        Empresas(EL) = "000739"
        EL = EL + 1
        Empresas(EL) = "000801"

        EL = EL + 1
        Empresas(EL) = "000768"
        EL = EL + 1
        Empresas(EL) = "000806"
        EL = EL + 1
        Empresas(EL) = "001815"
        EL = EL + 1
        Empresas(EL) = "001816"

        EL = EL + 1
        Empresas(EL) = "001817"
        EL = EL + 1
        Empresas(EL) = "000316"
        EL = EL + 1
        Empresas(EL) = "000716"
        EL = EL + 1
        Empresas(EL) = "001349"

        EL = EL + 1
        Empresas(EL) = "000377"
        EL = EL + 1
        Empresas(EL) = "009377"
        EL = EL + 1
        Empresas(EL) = "000750"
        EL = EL + 1
        Empresas(EL) = "000690"

        EL = EL + 1
        Empresas(EL) = "000614"
        EL = EL + 1
        Empresas(EL) = "000625"
        EL = EL + 1
        Empresas(EL) = "000760"
        EL = EL + 1
        Empresas(EL) = "000655"

        EL = EL + 1
        Empresas(EL) = "000616"
        EL = EL + 1
        Empresas(EL) = "000189"
        EL = EL + 1
        Empresas(EL) = "000758"
        EL = EL + 1
        Empresas(EL) = "002039"

        EL = EL + 1
        Empresas(EL) = "000639"
        EL = EL + 1
        Empresas(EL) = "000430"
        EL = EL + 1
        Empresas(EL) = "000779"
        EL = EL + 1
        Empresas(EL) = "000698"

        EL = EL + 1
        Empresas(EL) = "001717"
        EL = EL + 1
        Empresas(EL) = "001502"

        ' All these lines share one period: seven characters of Hoje_com_Barras starting at
        ' position 4.
        wwsNew(120) = Mid(Hoje_com_Barras, 4, 7)

        '--------------------------------------------------------------------------------------
        For z1 = 1 To EL
            ' Only slots above zero are looked up; a code not found shows a message and ends the
            ' program, so lines added before it are lost.
            If Empresas(z1) > 0 Then

                '--------------------------------------------------------------------------------------
                SR_Leitura.Leitura_TABCLI_NF10(Empresas(z1))
                '--------------------------------------------------------------------------------------

                If xTabCli_NF.Rows.Count = 0 Then
                    MsgBox("Cliente " & Str(Empresas(z1)) & "NÃO encontrado na Base", MsgBoxStyle.Critical, "Mensagem 0001: Geração da NF - CANCELADA")
                    End
                Else
                    xRow_Cli_NF = xTabCli_NF.Rows(0)

                    ' The value is formatted from Servico_Valor with 2 decimals and read back from
                    ' wwsNew(1), as in the typed path.
                    PONTUA(xRow_Cli_NF("Servico_Valor"), 2)

                    wwsNew(2) = wwsNew(1)

                    ZeroAntes((Empresas(z1)), 6)
                    wwsNew(1) = CampoZero

                    wwsNew(101) = ""
                    wwsNew(100) = wwsNew(1) & Space(4)
                    wwsNew(100) = wwsNew(100) & wwsNew(2)
                    ' The description starts at column 31, as in the lines typed through txtPeriodo.
                    wwsNew(100) = wwsNew(100) & Space(30 - Len(wwsNew(100)))
                    wwsNew(100) = wwsNew(100) & RTrim("SERVIÇO DE PROCESSAMENTO DE DADOS DA FOLHA DE PAGAMENTO - PERÍODO: ") & wwsNew(120)

                    ' Columns 21–30 stay blank since no due day is added, and the payment text
                    ' starts at column 241 as in typed lines.
                    wwsNew(100) = RTrim(wwsNew(100)) & Space(240 - Len(wwsNew(100)))

                    ' wwsNew(101) was cleared above, so this part holds only the payment text.
                    wwsNew(101) = wwsNew(101) & "Pagamento pode ser feito com depósito no Banco do Brasil Agencia: 0000-0  Conta: 00000-0"

                    ListNF.Items.Add(wwsNew(100) & wwsNew(101))
                End If
            End If
        Next z1

    End Sub

    Private Sub txtNF1_GotFocus(sender As Object, e As EventArgs) Handles txtNF1.GotFocus

        txtNF1.BackColor = Color.White

    End Sub

    Private Sub txtNF1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNF1.KeyPress
        ' Enter jumps to the client code; the number typed here decides whether cmdNF_Click also
        ' writes CNAB240 records.
        If e.KeyChar = Chr(13) Then
            txtCliente.Focus()
        End If
    End Sub

    Private Sub txtNF1_LostFocus(sender As Object, e As EventArgs) Handles txtNF1.LostFocus
        txtNF1.BackColor = Color.Gainsboro
    End Sub
End Class
