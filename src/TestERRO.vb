' Input checks that run before form data is saved. Each public routine takes a check number and
' runs only that numbered check, or, when given 999, all of its checks from 1 to its own last
' number. Failure is reported by setting the shared ERRO flag to "E", and each routine clears the
' flag first. SubRot.Texto_Numero or Texto_NumeroTotal turn field text into digits and leave them
' in the shared CampoNumero, which the next step reads, while SubRot.Data_Teste judges dates
' through the same ERRO flag. Some routines push their name onto LocalPro at ELLocal on entry and
' pop it on exit. When a check ends the loop with Exit For, the loop variable keeps that check's
' number, and some routines use it afterwards to put focus on the failing control.
Partial Module TestErro

    ''' <summary>
    ''' Validates the retirement date read from lbl405b. The loop body does not depend on i, so it
    ''' runs once for any check number. Because ERRO is cleared first, the caller sees only the
    ''' verdict of SubRot.Data_Teste on CampoNumero.
    ''' </summary>
    Public Sub Teste_Erro_Aposentadoria(ByVal TesteNumero As Short)
        'Data da Aposentadoria
        ELLocal = ELLocal + 1
        ' Pushes the routine name onto the LocalPro trace; the pop at the end lowers ELLocal
        ' again.
        LocalPro(ELLocal) = "TestErro = Teste_Erro_Aposentadoria"

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim k As Integer = 0

        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 1
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If

        ERRO = ""
        For i = ComandoP To ComandoF
            'Data da Aposentadoria
            SubRot.Texto_NumeroTotal(Frm400x.lbl405b.Text)
            ' Reorders characters 1-2, 3-4 and 5-8 of a ddmmyyyy string into yyyymmdd, so that
            ' plain string comparison follows date order.
            w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            SubRot.Data_Teste(CampoNumero, "")


        Next

        ELLocal = ELLocal - 1
        ' Keeps the trace index from going below zero.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Blocks saving while an EPI is still open for an employee. For every employee line in ListREG
    ''' and every EPI line in ListDados, it scans that employee's TabREG rows and reports each
    ''' match. Only check 1 has a body, although 999 runs checks 1 to 3.
    ''' </summary>
    Public Sub Teste_Erro_EPI_ENTREGA(ByVal TesteNumero As Short)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TestErro = Teste_Erro_EPI_ENTREGA"

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim k As Integer = 0

        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 3
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If

        ERRO = ""

        For i = ComandoP To ComandoF

            If i = 1 Then

                For z2 = 0 To FrmFun5x.ListREG.Items.Count - 1

                    'Barra de Rolagem
                    SubRot.Pbar1_Rotina()
                    ' Selecting each index makes ListREG.Text return that item's line, and the
                    ' fixed columns are read from it. The progress bar advances once per employee.
                    FrmFun5x.ListREG.SelectedIndex = z2
                    ' Columns 1-6 of the employee line hold the number used as the TabREG key.
                    Acesso_TabCAD = Val(Val(Mid(FrmFun5x.ListREG.Text, 1, 6)))

                    Acesso_TabREG = Val(Mid(FrmFun5x.ListREG.Text, 108, 8))

                    ' Loads the employee's rows for code 250 into xTabREG, which the inner loop
                    ' scans.
                    SR_Leitura.Leitura_TabREG(Acesso_TabCAD, "250", "", "", "", "", "", "", "", "", "", "", "acesso")

                    For z3 = 0 To FrmFun5x.ListDados.Items.Count - 1
                        FrmFun5x.ListDados.SelectedIndex = z3
                        ' The work is employees × EPI lines × rows read; for example, 20
                        ' employees, 5 EPI lines and 10 rows give 1000 comparisons.
                        For k = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows.Item(k)
                            'IDENTIFICAÇÃO
                            '250  DESCRICAO DA EPI 
                            '251  CERTIFICADO DE APROVAÇÃO - CA
                            '252  DATA DA FABRICAÇÃO

                            If xRow_REG("ref1") = Val(Mid(FrmFun5x.ListDados.Text, 201, 8)) And Val(xRow_REG("data2f")) = 0 Then
                                ' A row matches when its ref1 equals the number in columns 201-208
                                ' of the EPI line and its data2f is zero, which the message treats
                                ' as the EPI still being active. Every match shows its own
                                ' message, and ERRO stays "E".
                                ERRO = "E"
                                MsgBox("Matricula: " & Mid(FrmFun5x.ListREG.Text, 1, 6) & "  CA=" & Mid(FrmFun5x.ListDados.Text, 1, 12), MsgBoxStyle.Information, "Mensagem 15633: EPI Ativo para o Funcionário")
                            End If

                        Next
                    Next

                Next
            End If

            '---------------------------------------------------------------

        Next

        ' Shows one summary warning after the scan, only when at least one match was found.
        If ERRO = "E" Then MsgBox("Erro:  NADA SERÁ GRAVADO", MsgBoxStyle.Information, "ATENÇÃO")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Checks the EPI form in order: description, CA, then the date field. It stops at the first
    ''' failure, so i names the field that gets focus afterwards.
    ''' </summary>
    Public Sub Teste_Erro_FrmEPIcad(ByVal TesteNumero As Short)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEPIcad"

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 3
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If

        ERRO = ""
        For i = ComandoP To ComandoF
            If i = 1 Then
                ' Only trailing blanks are removed before counting, so leading spaces still count
                ' toward the five characters.
                If Len(RTrim(FrmEPICadx.txtEPI.Text)) < 5 Then
                    SubRot.MSGBOX_ROTINA("2200", "Descrição da EPI")
                    ERRO = "E"
                    Exit For
                End If
            End If
            If i = 2 Then
                If Len(RTrim(FrmEPICadx.txtCA.Text)) < 2 Then
                    SubRot.MSGBOX_ROTINA("2200", "CA - Certificado de Aprovação")
                    ERRO = "E"
                    Exit For
                End If
            End If
            If i = 3 Then
                ' Val gives zero for an empty box or for text that starts with a non-digit, and
                ' both are reported as missing.
                If Val(FrmEPICadx.txtDataFabric.Text) = 0 Then
                    SubRot.MSGBOX_ROTINA("2200", "Data da Validade")
                    ERRO = "E"
                    Exit For
                Else
                    SubRot.Texto_NumeroTotal(FrmEPICadx.txtDataFabric.Text)
                    wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    ' The comparison is textual, so it follows date order only while HojeInvertido
                    ' has the same eight-digit yyyymmdd form. A later date is rejected before
                    ' Data_Teste checks the calendar date.
                    If wd > HojeInvertido Then
                        MsgBox("Data da Fabricação SUPERIOR a HOJE", MsgBoxStyle.Information, "Mensagem 15662:  Erro na Data da Fabricação")
                        ERRO = "E"
                        Exit For
                    Else
                        SubRot.Data_Teste(CampoNumero, "")
                    End If
                End If

            End If
        Next

        ' After Exit For, i still holds the failing check number. For example, a one-character CA
        ' in a 999 run stops the loop at i = 2, and focus goes to txtCA.
        If ERRO = "E" Then
            If i = 1 Then
                FrmEPICadx.txtEPI.Focus()
            End If
            If i = 2 Then
                FrmEPICadx.txtCA.Focus()
            End If
            If i = 3 Then
                FrmEPICadx.txtDataFabric.Focus()
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Warns about the advance-pay percentage typed in txtNovo. Only check 1 has a body; 999 runs
    ''' checks 1 and 2.
    ''' </summary>
    Public Sub Teste_Erro_Adiantamento(ByVal TesteNumero As Integer)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TestErro = Teste_Erro_Adiantamento"

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 2
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If
        ERRO = ""
        For i = ComandoP To ComandoF

            If i = 1 Then
                SubRot.Texto_Numero(FrmFun5x.txtNovo.Text)
                ' A value above 0 and below 10, or exactly 0, asks for confirmation, and any
                ' answer other than Yes sets ERRO. Negative values and values of 10 or more pass
                ' without a question; for example, 8 asks and 10 does not.
                If Val(CampoNumero) < 10 And Val(CampoNumero) > 0 Then
                    Resposta = MsgBox("Percentual do Adiantamento MENOR que 10%", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10155:  Atenção - CONFIRMA?")
                    If Resposta <> vbYes Then ERRO = "E"
                    ' The loop exits after either answer, so at most one question is asked.
                    Exit For
                End If
                If Val(CampoNumero) = 0 Then
                    Resposta = MsgBox("Percentual do Adiantamento = ZERO", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10155:  Atenção - CONFIRMA?")
                    If Resposta <> vbYes Then ERRO = "E"
                    Exit For
                End If
            End If
        Next
        If ERRO = "E" Then FrmFun5x.Focus()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Validates the exposure form: start date, workplace description, professional's name,
    ''' class-body registration, its state, CPF, and the list of harmful agents. This routine does
    ''' not push onto the LocalPro trace.
    ''' </summary>
    Public Sub Teste_Erro_FrmES2240(ByVal TesteNumero As Short)

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 6
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If
        ERRO = ""
        For i = ComandoP To ComandoF

            'Data Inicial da Exposição
            If i = 1 Then
                SubRot.Texto_NumeroTotal(FrmES2240x.txtDataI.Text)
                ' The ERRO test right after this call shows that Data_Teste reports an invalid
                ' date through the shared flag.
                SubRot.Data_Teste(CampoNumero, "")
                If ERRO = "E" Then
                    SubRot.MSGBOX_ROTINA("1012", "Data Inicial")
                Else
                    w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    ' The yyyymmdd start date is compared as text with the minimum in the literal.
                    ' An earlier date stops the loop with focus on txtDataI.
                    If w1s < "20211013" Then
                        MsgBox("Data Inicial deve ser após 13/10/2021", MsgBoxStyle.Information, "Mensagem 14626: Data Inicial Minima = 13/10/2021")
                        ERRO = "E"
                        FrmES2240x.txtDataI.Focus()
                        Exit For
                    End If
                End If
            End If
            If i = 1 And ERRO <> "E" Then
                ' Runs only when the date passed both earlier tests. SubRot.Data_Xdias_Data is
                ' called with today and 30, and then the start date is compared with wd, which the
                ' message describes as the limit 30 days after today. A failure here does not exit
                ' the loop.
                SubRot.Data_Xdias_Data(HojeInvertido, 30, "I")
                If w1s > wd Then
                    ERRO = "E"
                    MsgBox("Data Inicial no Maximo 30 dias após Hoje", MsgBoxStyle.Information, "Mensagem 14627:  Data Inicial +30 dias de Hoje")
                End If
            End If
            '//  txt_DescLocal=id=Local de Trabalho Habitual, nome=etapa1
            If i = 2 Then
                ' Length is taken without trimming, so spaces count here, while checks 3 to 6 trim
                ' first.
                If Len(FrmES2240x.txt_DescLocal.Text) < 5 Then
                    SubRot.MSGBOX_ROTINA("1009", "Descrição do Local")
                    ERRO = "E"
                End If
            End If
            If i = 3 Then
                If Len(Trim(FrmES2240x.txt_Medico_Nome.Text)) < 5 Then
                    SubRot.MSGBOX_ROTINA("1009", "Nome do Médico/Engenheira")
                    ERRO = "E"
                End If
            End If
            If i = 4 Then
                If Len(Trim(FrmES2240x.lbl_Medico_OC_Tipo2.Text)) < 5 Then
                    SubRot.MSGBOX_ROTINA("1009", "CRM/CREA")
                    ERRO = "E"
                End If
            End If
            '//   txt_Medico_CRM_UF=id=CRM/UF, nome=etapa1
            If i = 5 Then
                ' The state must be exactly 2 characters after trimming, and the CPF below exactly
                ' 11; values that are shorter or longer both fail.
                If Not Len(Trim(FrmES2240x.txt_Medico_CRM_UF.Text)) = 2 Then
                    SubRot.MSGBOX_ROTINA("1009", "UF do CRM/CREA")
                    ERRO = "E"
                End If
            End If
            If i = 6 Then
                If Not Len(Trim(FrmES2240x.txt_Medico_CPF.Text)) = 11 Then
                    SubRot.MSGBOX_ROTINA("1009", "CPF do Médico/Engenharia")
                    ERRO = "E"
                End If
            End If
            If i = 3 Then
                ' A second step for check 3: when the label text starts with "Clique", it shows a
                ' message but does not set ERRO.
                If Mid(FrmES2240x.lbl_Medico_OC_Tipo2.Text, 1, 6) = "Clique" Then
                    SubRot.MSGBOX_ROTINA("1010", "Informar Orgão de Classe do Médico")
                End If
            End If

            If i = 4 Then
                ' Copies the code in columns 3-11 of each agent line into mWW, with item z2 stored
                ' in slot z2 + 1.
                ELww = 0
                For z2 = 0 To FrmES2240x.ListAgNoc.Items.Count - 1
                    FrmES2240x.ListAgNoc.SelectedIndex = z2
                    ELww = ELww + 1
                    mWW(ELww) = Trim(Mid(FrmES2240x.ListAgNoc.Text, 3, 9))
                Next

                ' Compares each line with every slot except its own (z2 + 1 = z3), so a duplicated
                ' pair is reported twice. For example, codes A, B, A give one message when item 0
                ' matches slot 3 and another when item 2 matches slot 1.
                For z2 = 0 To FrmES2240x.ListAgNoc.Items.Count - 1
                    FrmES2240x.ListAgNoc.SelectedIndex = z2
                    For z3 = 1 To ELww
                        If z2 + 1 = z3 Then
                        Else
                            If mWW(z3) = Trim(Mid(FrmES2240x.ListAgNoc.Text, 3, 9)) Then
                                ERRO = "E"
                                MsgBox("Agente Nocivo " & mWW(z3) & " em Duplicidade", MsgBoxStyle.Information, "Mensagem 15477:  ERRO na Lista de Agente Nocivo")
                            End If
                        End If
                    Next
                Next

            End If

        Next

        ' Focus depends on the value of i left by the loop. Only the date check exits early, so
        ' after a start-date failure i is 1 and txtDataI gets focus.
        If ERRO = "E" Then
            If i = 2 Then
                FrmES2240x.txt_DescLocal.Focus()
                Exit Sub
            End If

            If i = 1 Then
                FrmES2240x.txtDataI.Focus()
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Warns when the load value in lbl410b is zero. Only check 2 has a body, and the warning
    ''' itself does not set ERRO.
    ''' </summary>
    Public Sub Teste_Erro_Frm400_SODEXO(ByVal TesteNumero As Short)

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 4
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If

        ERRO = ""
        For i = ComandoP To ComandoF
            '  4	Valor da Carga SODEXO

            If i = 2 And ERRO <> "E" Then
                SubRot.Texto_NumeroTotal(Frm400x.lbl410b.Text)
                If Val(CampoNumero) = 0 Then
                    SubRot.MSGBOX_ROTINA("1011", "Valor da Carga = ZERO")
                End If
            End If
        Next
        If ERRO = "E" Then Frm400x.Focus()

    End Sub
    ''' <summary>
    ''' Checks the message-registration options. No check exits early, so a 999 run can show several
    ''' messages in one pass.
    ''' </summary>
    Public Sub Teste_Erro_Frm400_CAD_MENSAGEM(ByVal TesteNumero As Integer)

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 4
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If
        ERRO = ""
        For i = ComandoP To ComandoF
            '   1	 Mes/Ano Final  
            If i = 1 Then
                ' An empty label and the literal "NÃO DEFINIDO" both count as an unset final
                ' month/year.
                If Len(RTrim(Frm400x.lbl407b.Text)) = 0 Or RTrim(Frm400x.lbl407b.Text) = "NÃO DEFINIDO" Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("2200", "  Mes/Ano Final  ")

                End If

            End If
            '   2	 Quando Imprimir  
            If i = 2 Then
                If Len(RTrim(Frm400x.lbl408b.Text)) < 2 Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("2200", "  Quando Imprimir  ")
                End If
            End If
            '   4	Texto da Mensagem  
            If i = 3 Then
                If Len(RTrim(Frm400x.lbl409b.Text)) < 2 Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("2200", "  Texto da Mensagem  ")
                End If
            End If
            If i = 4 Then
                ' Rejects ELselREG being positive together with a positive ELcc or ELselLT. For
                ' example, ELselREG = 2 with ELcc = 1 fails, and ELselREG = 2 with both others at
                ' 0 passes.
                If ELselREG > 0 And (ELcc > 0 Or ELselLT > 0) Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("2021", "")
                End If
            End If
        Next
        If ERRO = "E" Then Frm400x.Focus()
    End Sub
    Public Sub Teste_Erro_Frm400_CAD_SAGRES(ByVal TesteNumero As Short)

        Dim Campo As String = ""

    End Sub
    ''' <summary>
    ''' Checks the group salary-raise options. A failure in check 1 or an invalid date stops the
    ''' loop; checks 3 to 6 report and then continue.
    ''' </summary>
    Public Sub Teste_Erro_Frm400_EVENTOS_SALARIOS_GRUPO(ByVal TesteNumero As Short)

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 6
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If
        ERRO = ""
        For i = ComandoP To ComandoF
            If i = 1 Then
                SubRot.Texto_Numero(Frm400x.lbl405b.Text)
                Campo = CampoNumero
                SubRot.Texto_Numero(Frm400x.lbl406b.Text)
                Campo1 = CampoNumero

                ' Both limits are reduced to digits first. A first value above the second is
                ' rejected: 500 and 300 fail, while 300 and 500, or equal values, pass.
                If Val(Campo) > Val(Campo1) Then
                    ERRO = "E"
                    MsgBox("VALOR LIMITE SUPERIOR   MENOR QUE   VALOR LIMITE INFERIOR", MsgBoxStyle.Critical, "Mensagem 10022:  Atenção - Verifique os Valores Limites")
                    Exit For
                End If
            End If
            If i = 2 Then
                'Data Base do Aumento
                SubRot.Texto_Numero(Frm400x.lbl407b.Text)
                Campo = CampoNumero
                ' wd is loaded with the field caption just before Data_Teste runs with the
                ' "DDMMAAAA" format. The ERRO test after the call stops the loop on a bad date.
                wd = "Data Base do Aumento"
                SubRot.Data_Teste(CampoNumero, "DDMMAAAA")

                If ERRO = "E" Then
                    Exit For
                End If
            End If

            If i = 3 Then
                ' Only the first three characters are compared; a label starting with "NAO" is
                ' treated by the message as an undefined preference line.
                If Mid(Frm400x.lbl410b.Text, 1, 3) = "NAO" Then
                    ERRO = "E"
                    MsgBox("Verifique Linha 10 da Lista de Preferencias", MsgBoxStyle.Critical, "Mensagem 10023: PERCENTUAL DO AUMENTO NÃO DEFINIDO ")
                End If
            End If

            If i = 4 Then
                If Mid(Frm400x.lbl411b.Text, 1, 3) = "NAO" Then
                    ERRO = "E"
                    MsgBox("Verifique Linha 11 da Lista de Preferencias", MsgBoxStyle.Critical, "Mensagem 10024:  MOTIVO DO AUMENTO NÃO DEFINIDO")
                End If
            End If

            If i = 5 Then
                If Mid(Frm400x.lbl412b.Text, 1, 3) = "NAO" Then
                    ERRO = "E"
                    MsgBox("Verifique Linha 12 da Lista de Preferencias", MsgBoxStyle.Critical, "Mensagem 10025:  MES BASE DO SALARIO NÃO DEFINIDO")
                End If
            End If

            If i = 6 Then
                ' The CBO line is required only when Opcao selects the CBO variant; otherwise
                ' check 6 passes.
                If Opcao = "EVENTOS_SALARIOS_CBO" Then
                    If RTrim(Frm400x.lbl413b.Text) = "" Then
                        ERRO = "E"
                        MsgBox("Verifique Linha 13 da Lista de Preferencias", MsgBoxStyle.Critical, "Mensagem 10025:  CBO  NÃO  INFORMADO")
                    End If
                End If

            End If

        Next

        If ERRO = "E" Then Frm400x.Focus()

    End Sub
    ''' <summary>
    ''' Validates an employee transfer between companies in nine checks. Checks 1 to 7 stop at the
    ''' first failure, while 8 and 9 run to the end.
    ''' </summary>
    Public Sub Teste_Erro_Frm400_EVENTOS_TRANSFERENCIA(ByVal TesteNumero As Short)

        Dim Campo As String = ""
        Dim Campo1 As String = ""
        Dim i As Integer
        Dim ComandoP As Integer
        Dim ComandoF As Integer

        If TesteNumero = 999 Then
            ComandoP = 1
            ComandoF = 9
        Else
            ComandoP = TesteNumero
            ComandoF = TesteNumero
        End If
        ERRO = ""
        For i = ComandoP To ComandoF

            '   2	Funcionário
            If i = 1 Then
                If RTrim(Frm400x.lbl402b.Text) = "" Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("1010", "TRANSFERENCIA CANCELADA: Funcionário que vai ser Transferido (Linha 2)")
                    Exit For
                End If
            End If
            '   5   Empresa                   DESTINO
            If i = 2 Then
                If RTrim(Frm400x.lbl405b.Text) = "" Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("1010", "TRANSFERENCIA CANCELADA: Empresa Destino (Linha 5)")
                    Exit For
                End If
            End If

            If i = 3 Then
                ' Compares the first four characters of the destination with those of
                ' Empresa_Atual, so a transfer to the same company code is refused.
                If RTrim(Mid(Frm400x.lbl405b.Text, 1, 4)) = RTrim(Mid(Empresa_Atual, 1, 4)) Then
                    ERRO = "E"
                    MsgBox("ERRO:  Empresa DESTINO = Empresa ORIGEM", MsgBoxStyle.Information, "Mensagem 10400:  TRANSFERENCIA CANCELADA")
                    Exit For
                End If
            End If


            '   6   Data da Transferencia   
            If i = 4 Then
                If RTrim(Frm400x.lbl406b.Text) = "" Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("1010", "TRANSFERENCIA CANCELADA - Data da Transferencia (Linha 6)")
                    Exit For
                End If
            End If

            '   6   Data da Transferencia   

            If i = 5 Then
                ' In a 999 run the date cannot be empty here, because check 4 exits on an empty
                ' date.
                SubRot.Data_Teste(RTrim(Frm400x.lbl406b.Text), "DDMMAAAA")
                If ERRO = "E" Then
                    SubRot.MSGBOX_ROTINA("1010", "TRANSFERENCIA CANCELADA - Data da Transferencia (Linha 6)")
                    Exit For
                End If
            End If
            If i = 6 Then
                SubRot.Texto_NumeroTotal(Frm400x.lbl406b.Text)
                ' Because Resultado is preset to something other than "DENTRO", the check passes
                ' only when EntreDatas sets "DENTRO" for a date within FolhaUSU_DataI to
                ' FolhaUSU_DataF.
                Resultado = "NII"
                SubRot.EntreDatas(CampoNumero, FolhaUSU_DataI, FolhaUSU_DataF)
                If Resultado <> "DENTRO" Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("2224", "")
                    Exit For
                End If

            End If
            '   7   Matricula na Nova Empresa   
            If i = 7 Then
                If RTrim(Frm400x.lbl407b.Text) = "" Then
                    ERRO = "E"
                    SubRot.MSGBOX_ROTINA("1010", "Matricula na Nova Empresa (Linha 7)")
                    Exit For
                End If
            End If

            ' Verificar: Se Já Existe na Nova Empresa
            If i = 8 Then

                ' wwsNew(134) and wwsNew(133) hold the destination code and the current base name,
                ' so the name can be switched for the lookup and restored afterwards.
                wwsNew(134) = Mid(Frm400x.lbl405b.Text, 1, 4)
                wwsNew(133) = NomeBaseFOLHA

                ' Keeps the first 8 characters of the base name and appends the 4-character
                ' destination code. This assignment comes before the connection call, and the
                ' original name is restored only after the lookup.
                NomeBaseFOLHA = Mid(NomeBaseFOLHA, 1, 8) & wwsNew(134)

                'Mudar para Banco de Dados da Empresa Destino
                SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()

                SR_Leitura.Leitura_TABCAD_1REG(Val(Mid(Frm400x.lbl407b.Text, 1, 6)))

                ' The flag is read inverted. A read that leaves ERRO clear means the number
                ' already exists at the destination, which is an error; a read that sets ERRO
                ' means the number is free, so ERRO is cleared.
                If ERRO <> "E" Then
                    SubRot.ZeroAntes(Val(Mid(Frm400x.lbl407b.Text, 1, 6)), 6)
                    ERRO = "E"
                    MsgBox("Matricula " & CampoZero & " já existe na Empresa Destino", MsgBoxStyle.Information, "Mensagem 10398: TRANSFERENCIA CANCELADA")
                Else
                    ERRO = ""
                End If

                ' Restores the saved name, then closes and reopens the connection. It then
                ' rebuilds NomeBaseFOLHA from NomeBaseFIX and Empresa_Codigo and rereads
                ' TabEmpresas for that code with nTabEMP reset.
                NomeBaseFOLHA = wwsNew(133)
                SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
                SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
                nTabEMP = 0
                NomeBaseFOLHA = "F" & Mid(NomeBaseFIX, 10, 6) & "_" & Empresa_Codigo

                SR_Leitura.Leitura_TabEmpresas(Val(Empresa_Codigo), "")

            End If

            If i = 9 Then

                ' Takes the employee number from the second character of lbl402b onward.
                Acesso_TabCAD = Val(Mid(Frm400x.lbl402b.Text, 2))

                SR_Verifica.Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")

                ' Vacation days in the payroll period only raise a notice and leave ERRO as it is,
                ' so the transfer proceeds, as the caption says.
                If QtdDiasFerias > 0 Then
                    SubRot.ZeroAntes(Acesso_TabCAD, 6)
                    MsgBox("Matricula " & CampoZero & " teve FÉRIAS este MES" & vbLf & vbLf &
                           "SUGESTÃO: CANCELE as FÉRIAS e depois faça a Transferencia", MsgBoxStyle.Information, "Aviso 10448:  TRANSFERENCIA VAI SER FEITA")
                End If


            End If

        Next

        If ERRO = "E" Then Frm400x.Focus()

    End Sub
End Module
