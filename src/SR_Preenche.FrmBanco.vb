Partial Module SR_Preenche

    Public Sub Preenche_FrmBanco_Funcionario()

        ' PREENCHE O FORMULÀRIO FRMBanco UTILIZADO PARA
        ' 1 - VALOR DO VENCIMENTO DOS FUNCIONÀRIOS: SALARIO, SUBSIDIO DE FÈRIAS E DE NATAL 
        ' 2 - VALOR DOS SUBSIDIOS DEFENIDOS  NO PROGRAMA DE SUBSIDIOS
        ' 3 - HORAS EXTRAS ENCONTRADAS NO PROGRAMA DE  HORAS EXTRAS
        ' 4 - VALOR DO VENCIMENTO DOS TRABALHADORES  DE DESPACHO DIARIO: SALARIO, SUBSIDIO 

        ELLocal += 1 ' Incrementa chamada da função na pilha
        LocalPro(ELLocal) = "SR_Prepara: Preenche_FrmBanco_Funcionario"

        '  VERIFICA SE TEM BANCO ELEGIDO para PAGAMENTO DE SALÀRIO DO FUNCIONÀRIO
        Leitura_TabREG(Acesso_TabCAD, 1, 123, "", "", "", "", "", "", "", "", "", "datagravacao DESC")

        If xTabREG.Rows.Count > 0 Then
            ' Rows(0) is the most recent choice because the read orders by datagravacao
            ' descending.
            xRow_REG = xTabREG.Rows(0)
            ' os lacto onde  campotxt16, APRESENTA OS DADOS do Banco, EXCLUÌNDO OS DE SUBSIDIOS
            If Val(Mid(xRow_REG("campotxt16"), 1, 3)) = 0 Then
                ' Val of the first three characters is 0 for "000", blank or non-numeric text, so
                ' all of these count as payment at the company cashier.
                Limpa_FrmBanco()
                FrmBancox.lblBanco2.Text = "000 = PAGAMENTO NO CAIXA DA EMPRESA"
                FrmBancox.cmdVoltarConta.Visible = True
                FrmBancox.cmdPgCaixa.Visible = False
                FrmBancox.gb_Agencia.Visible = False
                FrmBancox.gb_Conta.Visible = False
                FrmBancox.gb_Convenio.Visible = False
                FrmBancox.gb_Caixa.Visible = False
            Else
                Preenche_FrmBanco_Funcionario_Conta()
            End If
        Else
            ' With no record, the form is not cleared and cmdVoltarConta keeps its current
            ' visibility.
            FrmBancox.lblBanco2.Text = "000 = PAGAMENTO NO CAIXA DA EMPRESA"
            FrmBancox.cmdPgCaixa.Visible = False
            FrmBancox.gb_Agencia.Visible = False
            FrmBancox.gb_Conta.Visible = False
            FrmBancox.gb_Convenio.Visible = False
            FrmBancox.gb_Caixa.Visible = False
        End If


        p1 = 0
        FrmBancox.Visible = True
        FrmBancox.Enabled = True
        FrmBancox.txtAgencia.Focus()

        ELLocal -= 1 ' Decrementa chamada da função na pilha
        ' Clamp keeps the call-stack index from going negative when calls are unbalanced.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
