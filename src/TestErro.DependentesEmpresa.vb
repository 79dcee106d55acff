' Validation routines for three data-entry forms: dependents, company eSocial settings and company
' initial data. Each routine takes a check number, where 999 runs every check in ascending order
' and any other value runs only the check with that number. Results go back through the shared
' flag ERRO: it is cleared at the start, and "E" means a check failed. On entry each routine
' pushes its label onto LocalPro at depth ELLocal, and on exit it pops that label. The helpers
' Data_Teste, Digito_CPF and Digito_CNPJ report failure only through ERRO, and Texto_Numero and
' Texto_NumeroTotal hand back digits in CampoNumero, so each helper call is followed by a read of
' those globals.
Partial Module TestErro
    ''' <summary>
    ''' Checks the dependent form FrmDEPx as checks 1 to 9. With 999 the loop runs 1 to 9 and stops
    ''' at the first failure that uses Exit For, so x1 keeps the number of the failing check for the
    ''' focus step after the loop. With any other number only that check runs; a number outside 1 to
    ''' 9 runs nothing and leaves ERRO empty.
    ''' </summary>
    Public Sub Teste_Erro_FrmDEP(TesteNumero As Integer)
        Dim x1 As Integer
        Dim x2 As Integer
        Dim x3 As Integer
        Dim x4 As Integer
        Dim x5 As Integer
        Dim Fx1 As String = ""
        Dim Fx2 As String = ""
        '
        ELLocal = ELLocal + 1
        ' Pushes this routine's label at the new depth so LocalPro mirrors the current call
        ' nesting; the matching pop is at the end of the method.
        LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmDEP"
        '
        If TesteNumero = 999 Then
            x4 = 1
            x5 = 9
        Else
            x4 = TesteNumero
            x5 = TesteNumero
        End If
        '
        ERRO = ""
        For x1 = x4 To x5
            '
            If x1 = 1 Then
                x3 = 0
                For x2 = 0 To FrmDEPx.ListGrau.Items.Count - 1
                    ' Check 1 counts checked items rather than reading the selection, and exactly
                    ' one must be checked: zero raises message 1001 and two or more raise 1002,
                    ' the same pairing the sex check uses below.
                    If FrmDEPx.ListGrau.GetItemCheckState(x2) = CheckState.Checked Then x3 += 1
                Next
                If x3 = 0 Then
                    MSGBOX_ROTINA("1001", "Lista de Grau de Parentesco")
                    ERRO = "E"
                    Exit For
                ElseIf x3 > 1 Then
                    MSGBOX_ROTINA("1002", "Lista de Grau de Parentesco")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '
            If x1 = 2 Then
                If RTrim(FrmDEPx.txtDep_Nome.Text) = "" Then
                    MSGBOX_ROTINA("2200", "Nome do Dependente")
                    ERRO = "E"
                    Exit For
                End If
            End If
            If x1 = 3 Then
                ' Exactly one of the two sex boxes must be checked: both checked is rejected with
                ' 1002 and neither checked with 1001.
                If FrmDEPx.chkSexoM.CheckState = CheckState.Checked And FrmDEPx.chkSexoF.CheckState = CheckState.Checked Then
                    MSGBOX_ROTINA("1002", "Sexo do Dependente")
                    ERRO = "E"
                    Exit For
                ElseIf FrmDEPx.chkSexoM.CheckState = CheckState.Unchecked And FrmDEPx.chkSexoF.CheckState = CheckState.Unchecked Then
                    MSGBOX_ROTINA("1001", "Sexo do Dependente")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '
            If x1 = 4 Then
                ' Blank text is reported directly; otherwise Data_Teste validates the DDMMAAAA
                ' text and the code relies on it setting ERRO to "E" on a bad date, then moves
                ' focus to the field.
                If RTrim(FrmDEPx.txtDep_DataNasc.Text) = "" Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "Data Nascimento")
                    Exit For
                Else
                    Fx1 = FrmDEPx.txtDep_DataNasc.Text
                    wd = "Data Nascimento do Dependente"
                    Data_Teste(Fx1, "DDMMAAAA")
                    If ERRO = "E" Then
                        FrmDEPx.txtDep_DataNasc.Focus()
                        Exit For
                    End If
                End If
            End If
            If x1 = 5 Then
                If RTrim(FrmDEPx.txtDep_DataEntrega.Text) = "" Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "Data da Entrega")
                    Exit For
                Else
                    Fx1 = FrmDEPx.txtDep_DataEntrega.Text
                    wd = "Data da Entrega"
                    Data_Teste(Fx1, "DDMMAAAA")
                    If ERRO = "E" Then
                        FrmDEPx.txtDep_DataEntrega.Focus()
                        Exit For
                    End If
                End If
                '
                '
                Texto_Numero(FrmDEPx.txtDep_DataNasc.Text)
                ' Assuming CampoNumero holds the eight digits DDMMAAAA, this reorders them as
                ' AAAAMMDD so plain string comparison follows date order, e.g. birth 15032010
                ' becomes 20100315 and delivery 01022009 becomes 20090201, which is smaller, so
                ' the delivery-before-birth error fires.
                Fx1 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                Texto_Numero(FrmDEPx.txtDep_DataEntrega.Text)
                Fx2 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                If Fx2 < Fx1 Then
                    MsgBox("Data da Entrega ANTERIOR a Data do Nascimento de Dependente", vbOKOnly + vbInformation, "ERRO 10190: Verifique a Data da Entrega")
                    ERRO = "E"
                    Exit For
                End If
                '
                If Fx2 < xRow_CAD("dataadmissao") Then
                    ' The delivery date, in the same AAAAMMDD form, must not be earlier than the
                    ' admission date read from xRow_CAD; a date later than HojeInvertido only
                    ' shows a warning and leaves ERRO untouched, so the check passes.
                    MSGBOX_ROTINA("1019", "Data da Entrega")
                    ERRO = "E"
                    Exit For
                ElseIf Fx2 > HojeInvertido Then
                    MsgBox("Data da Entrega MAIOR que Hoje", vbOKOnly + vbInformation, "Aviso 16525:  Verifique com Cuidado")
                End If
            End If
            If x1 = 6 Then
                ' Check 6 tests the list selection, which is separate from the checked items
                ' counted in check 1, so an item must be both checked and selected.
                If FrmDEPx.ListGrau.SelectedIndex = -1 Then
                    ERRO = "E"
                    MSGBOX_ROTINA("1001", "Lista de Grau de Parentesco")
                    Exit For
                End If
            End If
            If x1 = 7 Then
            End If
            '
            If x1 = 8 Then
                ' Texto_NumeroTotal leaves the CPF digits in CampoNumero, and Digito_CPF signals
                ' an invalid number only by setting ERRO to "E".
                Call Texto_NumeroTotal(FrmDEPx.txtCPF.Text)
                Call Digito_CPF(RTrim(CampoNumero), "N")
                If ERRO = "E" Then
                    MsgBox("Dependente com CPF ERRADO", vbOKOnly + vbInformation, "ERRO 12611 - CPF obrigatório para o eSocial")
                    Exit For
                End If
            End If
            If x1 = 9 Then
                ' Val reads the first two characters of the selected list text as the kinship
                ' code, so text starting "21" yields 21. Answering Yes sets ERRO without Exit For,
                ' so the loop ends normally and x1 is one past the last check run, 10 here, and no
                ' field gets focus below.
                w1 = Val(Mid(FrmDEPx.ListGrau.Text, 1, 2))
                If w1 = 21 And Not FrmDEPx.chkSFam.Checked Then
                    Resposta = MsgBox("Parentesco 21 - Filho deve incidir para Salário Família", vbYesNo + vbQuestion, "ALERTA 17626: Quer corrigir?")
                    If Resposta = vbYes Then ERRO = "E"
                End If
            End If
            '
        Next
        '
        If ERRO = "E" Then
            '
            If x1 = 2 Then FrmDEPx.txtDep_Nome.Focus()
            ' Focus goes to the field of the failing check found through x1; checks 1, 3 and 6
            ' have no line here and leave focus where it is.
            If x1 = 4 Then FrmDEPx.txtDep_DataNasc.Focus()
            If x1 = 5 Then FrmDEPx.txtDep_DataEntrega.Focus()
            If x1 = 8 Then FrmDEPx.txtCPF.Focus()
            '
        End If
        '
        ELLocal = ELLocal - 1
        ' Pops this routine's label. The clamp keeps the depth from going below zero if pushes and
        ' pops ever fall out of balance.
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub
    ''' <summary>
    ''' Checks the eSocial company forms FrmEmpESocialx and FrmEmpESocial2x as checks 1 to 13, with
    ''' 999 meaning all of them. The loop counter z1 is not declared in this method, and the same
    ''' variable also holds the upper bound.
    ''' </summary>
    Public Sub Teste_Erro_FrmEmpESocial(TesteNumero As Short)
        '
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEmpESocial"
        '
        ERRO = ""
        Dim x7 As Short
        '
        If TesteNumero = 999 Then
            x7 = 1
            z1 = 13
        Else
            x7 = TesteNumero
            z1 = TesteNumero
        End If
        '
        For z1 = x7 To z1
            '
            If z1 = 1 Then
                ' Selection labels start with "Clique" while nothing has been chosen, so comparing
                ' the first six characters detects an unset choice.
                If Mid(FrmEmpESocialx.lblEsocial_Tab08_ClassTrib2.Text, 1, 6) = "Clique" Then
                    MsgBox("Classe Tributária NÃO definida:  Clique na Linha para Escolher", vbOKOnly + vbInformation, "Mensagem 10274:  eSocial - CLASSE TRIBUTÁRIA")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '
            If z1 = 2 Then
                If Mid(FrmEmpESocialx.lblEsocial_Tabela_Natureza_Juridica2.Text, 1, 6) = "Clique" Then
                    MsgBox("Narureza Jurídica NÃO definida:  Clique na Linha para Escolher", vbOKOnly + vbInformation, "Mensagem 10275:  eSocial - NATUREZA JURÍDICA")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '
            If z1 = 3 Then
                ' The checkbox and the type label must agree: checked requires a type code other
                ' than "0" in the first character, and unchecked requires exactly "0".
                If FrmEmpESocialx.chkIndCooperativa.Checked = True Then
                    If Mid(FrmEmpESocialx.lblIndCooperativa.Text, 1, 1) = "0" Then
                        MsgBox("Indicador de Cooperativa Marcado mas Tipo NÃO definido", vbOKOnly + vbInformation, "Mensagem 10276:  eSocial - COOPERATIVA?")
                        ERRO = "E"
                        Exit For
                    End If
                Else
                    If Mid(FrmEmpESocialx.lblIndCooperativa.Text, 1, 1) <> "0" Then
                        MsgBox("Indicador de Cooperativa NÃO Marcado mas Tipo definido", vbOKOnly + vbInformation, "Mensagem 10277:  eSocial - COOPETARIVA?")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If
            '
            If z1 = 4 Then
                If FrmEmpESocialx.chkProcessoRAT.Checked = True Then
                    ' When the RAT process box is checked, the label must start with type A or J,
                    ' and characters 5 to 14 hold the process number, which must not be blank.
                    If Mid(FrmEmpESocialx.lblProcessoRAT.Text, 1, 1) <> "A" And Mid(FrmEmpESocialx.lblProcessoRAT.Text, 1, 1) <> "J" Then
                        MsgBox("Tipo do Processo Redução RAT deve ser A ou J", vbOKOnly + vbInformation, "Mensagem 10278:  eSocial - Processo Redução RAT")
                        ERRO = "E"
                        Exit For
                    End If
                    If RTrim(Mid(FrmEmpESocialx.lblProcessoRAT.Text, 5, 10)) = "" Then
                        MsgBox("Número do Processo Redução RAT não foi Informado", vbOKOnly + vbInformation, "Mensagem 10279:  eSocial - Processo Redução RAT")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If
            '
            If z1 = 5 Then
                If FrmEmpESocialx.chkProcessoFAP.Checked = True Then
                    ' Same rules as the RAT check, applied to the FAP suspension process label.
                    If Mid(FrmEmpESocialx.lblProcessoFAP.Text, 1, 1) <> "A" And Mid(FrmEmpESocialx.lblProcessoFAP.Text, 1, 1) <> "J" Then
                        MsgBox("Tipo do Processo Suspensão FAP deve ser A ou J", vbOKOnly + vbInformation, "Mensagem 10280:  eSocial - Processo Suspensão FAP")
                        ERRO = "E"
                        Exit For
                    End If
                    If RTrim(Mid(FrmEmpESocialx.lblProcessoFAP.Text, 5, 10)) = "" Then
                        MsgBox("Número do Processo Suspensão FAP não foi Informado", vbOKOnly + vbInformation, "Mensagem 10281:  eSocial - Processo Suspensão FAP")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If
            '
            If FrmEmpESocialx.chkEmpresaIsenta.Checked = True Then
                '
                If z1 = 6 Then
                    ' Checks 6 to 11 run only when the company is marked exempt; otherwise those
                    ' numbers pass without any test, including check 11 on the payroll exemption
                    ' indicator.
                    If RTrim(FrmEmpESocial2x.lblIsenta_Portaria.Text) = "" Then
                        MsgBox("Isenção:  Número da Portaria NÃO informado", vbOKOnly + vbInformation, "Mensagem 10282:  eSocial - Empresa Isenta - PORTARIA")
                        ERRO = "E"
                        Exit For
                    End If
                End If
                '
                If z1 = 7 Then
                    ' The date text is reduced to digits and validated in format "N", and any
                    ' failure shows up as ERRO set to "E".
                    Call Texto_Numero(FrmEmpESocial2x.txtIsenta_DataEmissao.Text)
                    Resposta = -1
                    Call Data_Teste(CampoNumero, "N")
                    If ERRO = "E" Then
                        MsgBox("Isenção:  Data da EMISSÃO do Certificado ERRADA", vbOKOnly + vbInformation, "Mensagem 10283:  eSocial - Empresa Isenta - Data Emissão")
                        ERRO = "E"
                        Exit For
                    End If
                End If
                '
                If z1 = 8 Then
                    Call Texto_Numero(FrmEmpESocial2x.txtIsenta_DataVencimento.Text)
                    Resposta = -1
                    Call Data_Teste(CampoNumero, "N")
                    If ERRO = "E" Then
                        MsgBox("Isenção:  Data do VENCIMENTO do Certificado ERRADA", vbOKOnly + vbInformation, "Mensagem 10284:  eSocial - Empresa Isenta - Data Vencimento")
                        ERRO = "E"
                        Exit For
                    End If
                End If
                '
                If z1 = 9 Then
                    Call Texto_Numero(FrmEmpESocial2x.txtIsenta_DataPublicacao.Text)
                    Resposta = -1
                    Call Data_Teste(CampoNumero, "N")
                    If ERRO = "E" Then
                        MsgBox("Isenção:  Data da PUBLICAÇÃO no DOU ERRADA", vbOKOnly + vbInformation, "Mensagem 10285:  eSocial - Empresa Isenta - Data Publicação")
                        ERRO = "E"
                        Exit For
                    End If
                End If
                '
                If z1 = 10 Then
                    If RTrim(FrmEmpESocial2x.txtIsenta_PaginaDOU.Text) = "" Then
                        MsgBox("Isenção:  Número da Página no DOU NÃO informada", vbOKOnly + vbInformation, "Mensagem 10286:  eSocial - Empresa Isenta - Página DOU")
                        ERRO = "E"
                        Exit For
                    End If
                End If
                '
                If z1 = 11 Then
                    If Mid(FrmEmpESocialx.lblIndDesoneracao2.Text, 1, 6) = "Clique" Then
                        MsgBox("Indicador de Desoneração da Folha NÃO definido:  Clique na Linha para Escolher", vbOKOnly + vbInformation, "Mensagem 10275:  eSocial - indicativo de Desoneração")
                        ERRO = "E"
                        Exit For
                    End If
                End If
                '
            End If
            '
            If z1 = 12 Then
                ' Check 12 runs whether or not the company is exempt. The indicator's first
                ' character must be 0 or 1, and any other character is stored in wwsNew(1) before
                ' the message.
                If Mid(FrmEmpESocialx.lblIndDesoneracao2.Text, 1, 1) <> "0" And Mid(FrmEmpESocialx.lblIndDesoneracao2.Text, 1, 1) <> "1" Then
                    wwsNew(1) = Mid(FrmEmpESocialx.lblIndDesoneracao2.Text, 1, 1)
                    MsgBox("Indice Desoneração da Folha deve ser apenas 0/1", vbOKOnly + vbInformation, "Mensagem 12001:  eSocial - REGRA DE VALIDAÇÃO")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '
            If z1 = 13 Then
                ' Check 13 sits outside the exempt block, so it repeats the exempt condition
                ' itself before requiring a chosen grantor.
                If FrmEmpESocialx.chkEmpresaIsenta.Checked = True Then
                    If Mid(FrmEmpESocial2x.lblIsenta_Quem2.Text, 1, 6) = "Clique" Then
                        MsgBox("Identificação de Quem Concedeu a Isenção NÃO definida" & vbLf & vbLf & "Clique na Linha para Escolher", vbOKOnly + vbInformation, "Mensagem 10275:  eSocial - EMPRESA ISENTA")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If
            '
        Next
        '
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub
    ''' <summary>
    ''' Checks the company initial-data form as checks 1 to 7, with 999 meaning all of them; number
    ''' 3 has no branch and always passes. The local x1 and x2 only set the bounds, and the loop
    ''' counts with z1, which is not declared in this method.
    ''' </summary>
    Public Sub Teste_Erro_FrmEmpDadosIniciais(TesteNumero As Short)
        '
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEmpINSS2"
        '
        ERRO = ""
        Dim w As String
        Dim x1 As Integer
        Dim x2 As Integer
        Dim TipoEmpresa As Short
        '
        If TesteNumero = 999 Then
            x1 = 1
            x2 = 7
        Else
            x1 = TesteNumero
            x2 = TesteNumero
        End If
        '
        For z1 = x1 To x2
            '
            If z1 = 1 Then
                ' Required fields are tested in order and only the first blank one is reported;
                ' setting Visible before Focus shows the form so the field can take focus. Only
                ' when all of them are filled is the name passed to Teste_Nome_para_SEFIP.
                If RTrim(FrmEmpDadosIniciaisx.txtNome.Text) = "" Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "Razão Social da Empresa")
                    FrmEmpDadosIniciaisx.Visible = True
                    FrmEmpDadosIniciaisx.txtNome.Focus()
                    Exit For
                ElseIf RTrim(FrmEmpDadosIniciaisx.txtNomeFantasia.Text) = "" Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "Nome Fantasia da Empresa")
                    FrmEmpDadosIniciaisx.Visible = True
                    FrmEmpDadosIniciaisx.txtNomeFantasia.Focus()
                    Exit For
                ElseIf RTrim(FrmEmpDadosIniciaisx.txtCNAE.Text) = "" Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "CNAE - Código Nacional de Atividade Economica")
                    FrmEmpDadosIniciaisx.Visible = True
                    FrmEmpDadosIniciaisx.txtCNAE.Focus()
                    Exit For
                ElseIf FrmEmpDadosIniciaisx.ListMes.SelectedIndex = -1 Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "Mes do Dissidio.")
                    FrmEmpDadosIniciaisx.Visible = True
                    FrmEmpDadosIniciaisx.ListMes.Focus()
                    Exit For
                ElseIf ERRO <> "E" And RTrim(FrmEmpDadosIniciaisx.txtNome.Text) <> "" Then
                    Call Teste_Nome_para_SEFIP(RTrim(FrmEmpDadosIniciaisx.txtNome.Text), "S", "Razão Social da Empresa")
                End If
            End If
            '
            If z1 = 2 Then
                ' Counts the chosen registration types. Only having none is rejected here, and
                ' more than one chosen passes this check.
                TipoEmpresa = 0
                If FrmEmpDadosIniciaisx.chkTipoCNPJ.Checked = True Then TipoEmpresa += 1
                If FrmEmpDadosIniciaisx.chkTipoCPF.Checked = True Then TipoEmpresa += 1
                If FrmEmpDadosIniciaisx.chkTipoCEI.Checked = True Then TipoEmpresa += 1
                If TipoEmpresa = 0 Then
                    MSGBOX_ROTINA("1001", "CNPJ / CPF / CEI")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '
            If z1 = 4 Then
                ' A company with branches, taken from FrmEmpx, must be of CNPJ type. ERRO is set
                ' without Exit For, so the later checks in a 999 run still execute with ERRO
                ' already "E".
                If FrmEmpx.chkFiliais.Checked = True Then
                    If Not FrmEmpDadosIniciaisx.chkTipoCNPJ.Checked Then
                        ERRO = "E"
                        MsgBox("Atenção: Empresa com Filiais precisa ser de CNPJ", vbOKOnly + vbQuestion, "Mensagem 10138 - Empresa NOVA não é de CNPJ")
                    End If
                End If
            End If
            '
            If z1 = 5 Then
                If FrmEmpDadosIniciaisx.chkTipoCNPJ.Checked = True Then
                    ' CNPJ digits come from Texto_Numero and CPF digits from Texto_NumeroTotal;
                    ' each digit routine reports failure through ERRO, and the CEI type gets no
                    ' test in this check.
                    Call Texto_Numero(FrmEmpDadosIniciaisx.txtInscricao.Text)
                    Call Digito_CNPJ(CampoNumero, "SIM")
                    If ERRO = "E" Then
                        FrmEmpDadosIniciaisx.Visible = True
                        FrmEmpDadosIniciaisx.txtInscricao.Focus()
                        Exit For
                    End If
                End If
                If FrmEmpDadosIniciaisx.chkTipoCEI.Checked = True Then
                    ' vai só verificar na saída
                End If
                If FrmEmpDadosIniciaisx.chkTipoCPF.Checked = True Then
                    w = FrmEmpDadosIniciaisx.txtInscricao.Text
                    Call Texto_NumeroTotal(w)
                    Call Digito_CPF(CampoNumero, "SIM")
                    If ERRO = "E" Then
                        FrmEmpDadosIniciaisx.Visible = True
                        FrmEmpDadosIniciaisx.txtInscricao.Focus()
                        Exit For
                    End If
                End If
            End If
            '
            If z1 = 6 Then
                ' The opening date is optional: blank text gives Val 0 and the check is skipped,
                ' as does "00000000", while any nonzero digits are validated as DDMMAAAA.
                If Val(FrmEmpDadosIniciaisx.txtDataAbertura.Text) > 0 Then
                    Call Data_Teste(FrmEmpDadosIniciaisx.txtDataAbertura.Text, "DDMMAAAA")
                    If ERRO = "E" Then
                        FrmEmpDadosIniciaisx.txtDataAbertura.Visible = True
                        FrmEmpDadosIniciaisx.txtDataAbertura.Focus()
                        Exit For
                    End If
                End If
            End If
            '
            If z1 = 7 Then
                ' Check 7 only requires the registration number to be non-blank; the number itself
                ' is validated in check 5.
                If RTrim(FrmEmpDadosIniciaisx.txtInscricao.Text) = "" Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2200", "Numero de Inscrição: CNPJ")
                    FrmEmpDadosIniciaisx.Visible = True
                    FrmEmpDadosIniciaisx.txtInscricao.Focus()
                    Exit For
                End If
            End If
        Next
        '
        ELLocal = ELLocal - 1
        ' Pops this routine's label, with the depth clamped at zero in the same way as the other
        ' routines.
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub
End Module
