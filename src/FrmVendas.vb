''' <summary>
''' Takes in one sale for a client through a chain of text boxes, saves it, and passes its data on
''' to FrmNF1x. Each box turns white while it has focus and Gainsboro when left. Enter moves forward
''' and Esc moves back along txtCodCliente, txtNome, txtPedido, txtQtdEmpresas, txtQtdFuncionarios,
''' txtValor, txtMesAno, txtMesesComprados, txtConsultaAno and txtConsultaTotal. cmdGravar_Click
''' reads the boxes into wws, works out a monthly value and asks for confirmation. It then appends a
''' row to TabVendas and inserts or updates the client's TabCLI_Vendas row. Finally it copies the
''' boxes into FrmNF1x, clears them and shows that form.
''' </summary>
Public Class FrmVendas

    ''' <summary>
    ''' Every GotFocus handler paints its box white and the matching LostFocus handler paints it
    ''' Gainsboro, so only the focused box stands out.
    ''' </summary>
    Private Sub txtCodCliente_GotFocus(sender As Object, e As EventArgs) Handles txtCodCliente.GotFocus
        txtCodCliente.BackColor = Color.White
    End Sub

    Private Sub txtConsultaAno_GotFocus(sender As Object, e As EventArgs) Handles txtConsultaAno.GotFocus
        txtConsultaAno.BackColor = Color.White
    End Sub

    Private Sub txtConsultaTotal_GotFocus(sender As Object, e As EventArgs) Handles txtConsultaTotal.GotFocus
        txtConsultaTotal.BackColor = Color.White
    End Sub

    Private Sub txtMesAno_GotFocus(sender As Object, e As EventArgs) Handles txtMesAno.GotFocus
        txtMesAno.BackColor = Color.White
    End Sub

    Private Sub txtPedido_GotFocus(sender As Object, e As EventArgs) Handles txtPedido.GotFocus
        ' When the field gets focus while empty, the order number starts as "9999"; anything
        ' typed earlier is kept.
        If txtPedido.Text = "" Then txtPedido.Text = "9999"
        txtPedido.BackColor = Color.White
    End Sub

    Private Sub txtQtdEmpresas_GotFocus(sender As Object, e As EventArgs) Handles txtQtdEmpresas.GotFocus
        txtQtdEmpresas.BackColor = Color.White
    End Sub

    Private Sub txtQtdFuncionarios_GotFocus(sender As Object, e As EventArgs) Handles txtQtdFuncionarios.GotFocus
        txtQtdFuncionarios.BackColor = Color.White
    End Sub

    Private Sub txtCodCliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodCliente.KeyPress
        ' Esc on the first box leaves the form, doing the same two steps as cmdVoltar_Click but
        ' hiding FrmVendasx before calling Load_Frm200.
        If e.KeyChar = Chr(27) Then
            FrmVendasx.Hide()
            Call Load_Frm200()
        ElseIf e.KeyChar = Chr(13) Then
            txtNome.Focus()
        End If
    End Sub

    Private Sub txtCodCliente_LostFocus(sender As Object, e As EventArgs) Handles txtCodCliente.LostFocus
        txtCodCliente.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtConsultaAno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConsultaAno.KeyPress
        If e.KeyChar = Chr(27) Then
            txtMesesComprados.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtConsultaTotal.Focus()
        End If

    End Sub

    Private Sub txtConsultaAno_LostFocus(sender As Object, e As EventArgs) Handles txtConsultaAno.LostFocus
        txtConsultaAno.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtConsultaTotal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConsultaTotal.KeyPress
        ' txtConsultaTotal ends the chain: Esc steps back, and Enter moves nowhere, so saving is
        ' done only through cmdGravar.
        If e.KeyChar = Chr(27) Then
            txtConsultaAno.Focus()
        End If


    End Sub

    Private Sub txtConsultaTotal_LostFocus(sender As Object, e As EventArgs) Handles txtConsultaTotal.LostFocus
        txtConsultaTotal.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtMesAno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMesAno.KeyPress
        If e.KeyChar = Chr(27) Then
            txtValor.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtMesesComprados.Focus()
        End If

    End Sub

    Private Sub txtMesAno_LostFocus(sender As Object, e As EventArgs) Handles txtMesAno.LostFocus
        txtMesAno.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPedido_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPedido.KeyPress
        If e.KeyChar = Chr(27) Then
            txtNome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtQtdEmpresas.Focus()
        End If

    End Sub

    Private Sub txtPedido_LostFocus(sender As Object, e As EventArgs) Handles txtPedido.LostFocus
        txtPedido.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtQtdEmpresas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQtdEmpresas.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPedido.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtQtdFuncionarios.Focus()
        End If

    End Sub

    Private Sub txtQtdEmpresas_LostFocus(sender As Object, e As EventArgs) Handles txtQtdEmpresas.LostFocus
        txtQtdEmpresas.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtQtdFuncionarios_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQtdFuncionarios.KeyPress
        If e.KeyChar = Chr(27) Then
            txtQtdEmpresas.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtValor.Focus()
        End If

    End Sub

    Private Sub txtQtdFuncionarios_LostFocus(sender As Object, e As EventArgs) Handles txtQtdFuncionarios.LostFocus
        txtQtdFuncionarios.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtValor_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus
        txtValor.BackColor = Color.White
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        If e.KeyChar = Chr(27) Then
            txtQtdFuncionarios.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtMesAno.Focus()
        End If

    End Sub

    Private Sub txtValor_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus
        txtValor.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' Load_Frm200 runs before FrmVendasx is hidden, the reverse of the Esc path on
        ' txtCodCliente.
        Call Load_Frm200()
        FrmVendasx.Hide()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text fits inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function TextoSql(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' Val reads the leading number and stops at the first character it cannot use, and Str adds a
    ''' leading space that Trim removes. So "12abc" gives "12", an empty box gives "0", and the
    ''' result always uses a period as decimal separator.
    ''' </summary>
    Private Function NumeroSql(ByVal valor As String) As String
        Return Trim(Str(Val(valor)))
    End Function

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        Dim wvalor As Double = 0
        ' Slots 1 to 12 of wws hold the sale in the same order as the boxes and feed every SQL
        ' statement below.
        wws(1) = txtCodCliente.Text
        wws(2) = txtNome.Text
        wws(3) = txtPedido.Text
        wws(4) = txtQtdEmpresas.Text
        wws(5) = txtQtdFuncionarios.Text
        wws(6) = txtValor.Text
        Call Texto_NumeroTotal(txtValor.Text)
        ' wvalor keeps the numeric form of the value and is used only by the UPDATE. The INSERT
        ' statements store the typed text of txtValor instead.
        wvalor = Val(CampoNumero)
        wws(7) = txtMesAno.Text

        ' Copia10 is stored as the single letter S when the box is checked and N otherwise,
        ' written without TextoSql because it is never anything else.
        If chkCopia10.Checked = True Then
            wws(8) = "S"
        Else
            wws(8) = "N"
        End If

        wws(9) = txtMesesComprados.Text

        Call Texto_NumeroTotal(txtValor.Text)

        ' Monthly value is the number left in CampoNumero divided by the months bought, with the
        ' fraction dropped: 1000 over 3 months gives 333. Without months bought nothing is saved.
        If Val(wws(9)) = 0 Then MsgBox("Informe os Meses Comprados", vbCritical, "COMPRA - Meses Comprados") : txtMesesComprados.Focus() : Exit Sub
        w1 = Int(Val(CampoNumero) / Val(wws(9)))
        ' Str leaves a leading space on non-negative results, so 333 is held as " 333". The UPDATE
        ' passes it through NumeroSql, which trims it.
        wws(10) = Str(w1)
        wws(11) = txtConsultaAno.Text
        wws(12) = txtConsultaTotal.Text

        ' The confirmation shows the value as typed next to the monthly value. No is the default
        ' button, so Enter alone cancels and nothing is written.
        Resposta = MsgBox("Valor Compra = " & wws(6) & vbLf & vbLf & "Valor Mes   = " & wws(10), vbQuestion + vbYesNo + vbDefaultButton2, "COMPRA - Confirma")

        If Resposta = vbYes Then
            ' TabVendas receives a new row on every confirmed sale, while TabCLI_Vendas below
            ' keeps a single row per client code that is either created or overwritten.
            SQLTEXTO = "INSERT INTO TabVendas (CodigoCliente, Nome, Pedido, DataCompra, QtdEmpresas, QtdFuncionarios, Valor, MesAnoFinal, Copia10)"
            SQLTEXTO = SQLTEXTO & " VALUES ('" & TextoSql(wws(1)) & "','" & TextoSql(wws(2)) & "','" & TextoSql(wws(3)) & "','" & HojeInvertido & "','" & TextoSql(wws(4)) & "','" & TextoSql(wws(5)) & "','" & TextoSql(wws(6)) & "','" &
                TextoSql(wws(7)) & "','" & wws(8) & "')"
            Call Gravacao_BANCODADOS(SQLTEXTO, "TabVENDAS", "VENDAS-COPIA10")

            ' The client code is compared unquoted, so NumeroSql turns it into a bare number
            ' first. A blank code becomes 0.
            SQLTEXTO = "SELECT * FROM TabCLI_Vendas where CodigoCliente = " & NumeroSql(RTrim(txtCodCliente.Text))
            Call ACCESS_DATASET(SQLTEXTO, "TabCLI_Vendas", "VENDAS-COPIA10")

            ' With no matching row, a full row is inserted with every value quoted as text.
            ' Otherwise the existing row is updated in place.
            If xTabCli_Vendas.Rows.Count = 0 Then
                SQLTEXTO = "INSERT INTO TabCLI_Vendas (CodigoCliente, Nome, Pedido, DataCompra, QtdEmpresas, QtdFuncionarios, Valor, MesAnoFinal, Copia10, MesesComprados, Valor_Mes, ConsultasANO, ConsultasTotais)"
                SQLTEXTO = SQLTEXTO & " VALUES ('" & TextoSql(wws(1)) & "','" & TextoSql(wws(2)) & "','" & TextoSql(wws(3)) & "','" & HojeInvertido & "','" & TextoSql(wws(4)) & "','" & TextoSql(wws(5)) & "','" & TextoSql(wws(6)) & "','" &
                    TextoSql(wws(7)) & "','" & wws(8) & "','" & TextoSql(wws(9)) & "','" & TextoSql(wws(10)) & "','" & TextoSql(wws(11)) & "','" & TextoSql(wws(12)) & "')"
                Call Gravacao_BANCODADOS(SQLTEXTO, "TabCLI_Vendas", "VENDAS-COPIA10")
            Else
                ' The UPDATE writes numeric columns unquoted through NumeroSql and leaves Nome
                ' unchanged. It replaces all the other stored values with this sale's, and finds
                ' the row by the client code in wws(1).
                SQLTEXTO = "UPDATE TabCLI_Vendas SET Pedido = " & NumeroSql(wws(3)) & " , DataCompra = '" & HojeInvertido & "' , QtdEmpresas = " & NumeroSql(wws(4)) & " , QtdFuncionarios = " & NumeroSql(wws(5)) & " , Valor = " & Trim(Str(wvalor)) & " , Copia10 = '" & wws(8) & "' , MesAnoFinal = '" & TextoSql(wws(7)) & "'"
                SQLTEXTO = SQLTEXTO & " , MesesComprados = " & NumeroSql(wws(9)) & " , Valor_Mes = " & NumeroSql(wws(10)) & " , ConsultasAno = " & NumeroSql(wws(11)) & " , ConsultasTotais = " & NumeroSql(wws(12))
                SQLTEXTO = SQLTEXTO & " WHERE CodigoCliente = " & NumeroSql(wws(1))
                Call Gravacao_BANCODADOS(SQLTEXTO, "TabCLI_Vendas", "VENDAS-COPIA10")
            End If

            ' FrmNF1x is filled from the boxes before they are cleared below. Reversing these two
            ' steps would hand it empty fields.
            FrmNF1x.txtCliente.Text = FrmVendasx.txtCodCliente.Text
            FrmNF1x.txtValor.Text = FrmVendasx.txtValor.Text
            FrmNF1x.txtEmpresas.Text = FrmVendasx.txtQtdEmpresas.Text
            FrmNF1x.txtFuncionarios.Text = FrmVendasx.txtQtdFuncionarios.Text
            ' The period splits txtMesAno after its second character: "032024" becomes "03/2024".
            FrmNF1x.txtPeriodo.Text = Mid(FrmVendasx.txtMesAno.Text, 1, 2) & "/" & Mid(FrmVendasx.txtMesAno.Text, 3, 4)
            FrmNF1x.txtHistorico.Text = "SERVIÇO DE PROCESSAMENTO DA FOLHA DE PAGAMENTO"

            ' Clearing the boxes makes the next sale start empty, so the GotFocus defaults for
            ' txtPedido and txtNome apply again.
            txtCodCliente.Text = ""
            txtNome.Text = ""
            txtPedido.Text = ""
            txtQtdEmpresas.Text = ""
            txtQtdFuncionarios.Text = ""
            txtValor.Text = ""
            txtValor.Text = ""
            txtMesAno.Text = ""
            txtMesesComprados.Text = ""
            txtConsultaAno.Text = ""
            txtConsultaTotal.Text = ""

            SQLTEXTO = "SELECT * FROM Tabclientes ORDER BY cliente_codigo"
            Call ACCESS_DATASET(SQLTEXTO, "TabCLI_Vendas", "lannelorx")

            ' xRow_CLI is set to the first row of xTabCLI and Opcao to "NF" before FrmNF1x is
            ' shown and given focus on its client box.
            xRow_CLI = xTabCLI.Rows(0)
            Opcao = "NF"

            FrmNF1x.Visible = True
            FrmNF1x.txtCliente.Focus()
        End If


    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        ' When the field gets focus while empty, the name starts as "???"; anything typed earlier
        ' is kept.
        If txtNome.Text = "" Then txtNome.Text = "???"
        txtNome.BackColor = Color.White
    End Sub

    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        ' Esc from txtNome returns to txtCodCliente, and Enter goes on to txtPedido.
        If e.KeyChar = Chr(27) Then
            txtCodCliente.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPedido.Focus()
        End If
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtMesesComprados_GotFocus(sender As Object, e As EventArgs) Handles txtMesesComprados.GotFocus
        txtMesesComprados.BackColor = Color.White
    End Sub

    Private Sub txtMesesComprados_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMesesComprados.KeyPress
        ' Esc from txtMesesComprados returns to txtMesAno. If a save stops on zero months, focus
        ' comes back to this box.
        If e.KeyChar = Chr(27) Then
            txtMesAno.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtConsultaAno.Focus()
        End If
    End Sub

    Private Sub txtMesesComprados_LostFocus(sender As Object, e As EventArgs) Handles txtMesesComprados.LostFocus
        txtMesesComprados.BackColor = Color.Gainsboro
    End Sub
End Class
