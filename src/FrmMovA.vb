''' <summary>
''' Alteração do Movimento de um funcionário (mselREG(1)) na folha aberta: lista os movimentos,
''' e exclui ou troca o valor dos marcados. Lote, complemento e valor novo são pedidos no
''' FrmTexto (Opcao1 FRMMOVA_LOTE, FRMMOVA_COMPLEMENTO e FRMMOVA_VALOR).
''' </summary>
Public Class FrmMovA

    Private Sub Pede_Texto(ByVal wOpcao1 As String, ByVal wTipo As String, ByVal wTitulo As String, ByVal wTamanho As Integer)
        ' The option is pushed one level up in Opcao1 because ELop is raised first. The mParaForm
        ' slots carry the setup that Configura_FrmTexto(0) receives: slots 1 to 4 are "*", 20 is
        ' the input type, 11 and 101 are the title, and 103 is the maximum length.
        ELop = ELop + 1 : Opcao1(ELop) = wOpcao1
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = wTipo
        mParaForm(11) = wTitulo
        mParaForm(101) = wTitulo
        mParaForm(103) = wTamanho
        Configura_FrmTexto(0)
    End Sub

    Private Sub lblMov_Lote2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMov_Lote2.Click
        Pede_Texto("FRMMOVA_LOTE", "CAMPO1", "Lote do Movimento", 6)
    End Sub

    Private Sub lblMov_Complemento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMov_Complemento.Click
        ' Lote and complemento both allow six characters, and cmdMostrar reads the complemento
        ' back with Mid(..., 1, 6).
        Pede_Texto("FRMMOVA_COMPLEMENTO", "CAMPO1", "Complemento do Movimento", 6)
    End Sub

    Private Sub lblMOV_Valor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMOV_Valor.Click
        Pede_Texto("FRMMOVA_VALOR", "VALOR", "Novo Valor do Movimento", 12)
    End Sub

    ''' <summary>Cada linha: verba, complemento, lote, qtd, valor; o acesso fica no fim (posição 201).</summary>
    Private Sub cmdMostrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMostrar.Click
        ' The routine name is pushed on LocalPro on entry and popped at Final_cmdMostrar, so any
        ' early exit must jump there instead of using Exit Sub.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmMovA.cmdMostrar_Click"

        ListChkMOV.Items.Clear()
        ' With no selected employee the list just stays cleared, and lblAviso and the group boxes
        ' keep their previous state.
        If ELselREG < 1 Then GoTo Final_cmdMostrar
        ' The extra movement of the vacation (2-1-3-2) is that of folhatipo F.
        wwsNew(6) = FolhaUSU_Tipo
        If Opcao = "MOV_ALT_FERIAS" Then wwsNew(6) = "F"
        ' The lote and the first six characters of the complemento are taken from the labels, so
        ' the listing depends on what they show when Mostrar is clicked.
        Leitura_TABMOV(0, Val(Empresa_Codigo), mselREG(1), FolhaUSU, FolhaUSU, 0, wwsNew(6), Val(lblMov_Lote2.Text), RTrim(Mid(lblMov_Complemento.Text, 1, 6)), -1, "verba, complemento")
        For i2 As Integer = 0 To xTabMOV.Rows.Count - 1
            xRow_MOV = xTabMOV.Rows(i2)
            ' ZeroAntes leaves its result in CampoZero, which the next line reads.
            ZeroAntes(xRow_MOV("verba"), 4)
            wwsNew(2) = CampoZero
            If RTrim(mVerbas(xRow_MOV("verba"))) <> "" And RTrim(mVerbas(xRow_MOV("verba"))) <> "*" Then
                wwsNew(2) = wwsNew(2) & " - " & RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 20))
            End If
            ' PONTUA leaves its text in wwsNew(1), so the value is copied to wwsNew(3) before the
            ' second call overwrites it with the quantity.
            PONTUA(xRow_MOV("valor"), 2)
            wwsNew(3) = wwsNew(1)
            PONTUA(xRow_MOV("qtd"), 2)
            wwsNew(4) = wwsNew(1)
            ' Fixed widths line up the columns: the verba text is padded to 30, the quantity is
            ' right-aligned in 10 and the value in 12.
            wwsNew(5) = wwsNew(2) & Space(30 - Len(wwsNew(2))) & "  Compl: " & RTrim(xRow_MOV("complemento") & "") &
                "  Lote: " & RTrim(xRow_MOV("lote") & "") & "  Qtd: " & Space(10 - Len(wwsNew(4))) & wwsNew(4) &
                "  Valor: " & Space(12 - Len(wwsNew(3))) & wwsNew(3)
            ZeroAntes(xRow_MOV("acesso"), 10)
            ' Padding to 200 puts the 10-digit acesso at position 201, where cmdExcluir and
            ' cmdAlterarValor read it back. For example, a 95-character description gets 105
            ' spaces.
            ListChkMOV.Items.Add(wwsNew(5) & Space(200 - Len(wwsNew(5))) & CampoZero)
        Next i2

        If ListChkMOV.Items.Count = 0 Then
            lblAviso.Text = "Nenhum Movimento deste Funcionário nesta Folha"
            lblAviso.Visible = True
        Else
            lblAviso.Visible = False
            gbLista.Visible = True
            gbAcao.Visible = True
        End If

Final_cmdMostrar:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcluir.Click
        If ListChkMOV.CheckedItems.Count = 0 Then
            MsgBox("Marque os Movimentos a Excluir", MsgBoxStyle.Information, "Lannelor:  Alteração de Movimento")
            Exit Sub
        End If
        ' DefaultButton2 makes No the default, so pressing Enter alone does not delete.
        Resposta = MsgBox("Excluir os " & Str(ListChkMOV.CheckedItems.Count) & " Movimentos marcados?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Lannelor:  Alteração de Movimento")
        If Resposta <> vbYes Then Exit Sub
        For Each wItem As Object In ListChkMOV.CheckedItems
            SQLTEXTO = "DELETE FROM tabmov WHERE acesso = ?"
            ' Each checked line gets its own DELETE by acesso and its own log entry holding the
            ' first 120 characters of the line.
            Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn", Val(Mid(wItem.ToString, 201, 10)))
            Gravacao_LOG(wwTimer3x, mselREG(1), "Exclusão de Movimento: " & RTrim(Mid(wItem.ToString, 1, 120)))
        Next
        ' Listing again shows the remaining movements and drops the old checks.
        Call cmdMostrar_Click(sender, e)
    End Sub

    Private Sub cmdAlterarValor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlterarValor.Click
        If ListChkMOV.CheckedItems.Count = 0 Then
            MsgBox("Marque os Movimentos a Alterar", MsgBoxStyle.Information, "Lannelor:  Alteração de Movimento")
            Exit Sub
        End If
        Texto_NumeroTotal(lblMOV_Valor.Text)
        ' The result of Texto_NumeroTotal is read through CampoNumero, and a zero value stops the
        ' change before any update.
        If Val(CampoNumero) = 0 Then
            MsgBox("Informe o Novo Valor (clique no Valor)", MsgBoxStyle.Information, "Lannelor:  Alteração de Movimento")
            Exit Sub
        End If
        ' valor gravado em centavos, como na inclusão do movimento
        For Each wItem As Object In ListChkMOV.CheckedItems
            SQLTEXTO = "UPDATE tabmov SET valor = ? WHERE acesso = ?"
            ' Every checked movement receives the same new value.
            Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn", Val(CampoNumero), Val(Mid(wItem.ToString, 201, 10)))
            Gravacao_LOG(wwTimer3x, mselREG(1), "Alteração de Valor do Movimento para " & lblMOV_Valor.Text & ": " & RTrim(Mid(wItem.ToString, 1, 120)))
        Next
        Call cmdMostrar_Click(sender, e)
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        Call Limpa_FrmMovA()
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
