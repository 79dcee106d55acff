' Checks and fills in the employee document fields of FrmFunDOCx, one numbered step per field, and
' reports problems through MSGBOX_ROTINA or MsgBox. Each step puts placeholders in blank fields
' and passes the text to helpers such as Texto_Numero, Digito_PIS and Data_Teste. It then reads
' back the shared CampoNumero and ERRO values. A step that sets ERRO to "E" and leaves with Exit
' For keeps its number in cont, which picks the control to focus. ERRO is still "E" when the
' routine returns.
Partial Module TestErro

    Public Sub Teste_Erro_FrmFunDOC(ByVal TesteNumero As Integer)
        '   FUNCIONARIOS - dados Funcionais
        ELLocal += 1
        ' Records this routine's name in LocalPro at the new depth ELLocal, and the end of the
        ' routine lowers that depth again.
        LocalPro(ELLocal) = "TESTEERRO = Teste_Erro_FrmFunDOC"
        Dim ResultadoVerao As String
        Dim Result3 As String
        ResultadoVerao = ""
        Result3 = ""
        Dim cont, Inicio, Fim As Integer
        ' 999 runs every step from 1 to 13, while any other number runs only that one step. For
        ' example, 4 checks just the CTPS number.
        If TesteNumero = 999 Then
            Inicio = 1
            Fim = 13
        Else
            Inicio = TesteNumero
            Fim = TesteNumero
        End If

        ' ERRO is cleared here because every step, and the helpers it calls, signal failure only
        ' by setting it to "E".
        ERRO = ""
        For cont = Inicio To Fim
            '                  Numero da certidao
            If cont = 1 Then
            End If
            If cont = 2 Then   'PIS
                ' A blank PIS becomes "0", which the length check below accepts as "not informed".
                If RTrim(FrmFunDOCx.txtdoc_PIS.Text) = vbNullString Then FrmFunDOCx.txtdoc_PIS.Text = "0"
                Call Texto_Numero(FrmFunDOCx.txtdoc_PIS.Text)
                ' CampoNumero must hold exactly 11 characters unless it is "0". So a blank field
                ' that was turned into "0" passes, while a 10-digit entry fails.
                If Not (Len(RTrim(CampoNumero)) = 11) And RTrim(CampoNumero) <> "0" Then MSGBOX_ROTINA("2200", "  P I S  ") : ERRO = "E" : Exit For
                ' The digit check reports failure through ERRO, which is tested two lines below
                ' after Apenas_Numero has also run.
                Call Digito_PIS(CampoNumero, "SIM")
                Call Apenas_Numero(FrmFunDOCx.txtdoc_PIS.Text)
                If ERRO = "E" Then MSGBOX_ROTINA("3004", "PIS") : Exit For
            End If
            '                   DATA DO PIS
            If cont = 3 Then
                ' The PIS date is checked only when the PIS holds more than one character, so the
                ' "0" placeholder skips it. A wrong length only warns and does not stop the loop.
                If Len(RTrim(FrmFunDOCx.txtdoc_PIS.Text)) > 1 Then
                    Call Texto_Numero(FrmFunDOCx.txtdoc_PISdata.Text)
                    If Not (Len(RTrim(CampoNumero)) = 8) Then
                        MSGBOX_ROTINA("2200", "AVISO = DATA DO PIS  ")
                    Else
                        ' Any failure found by Data_Teste here is not followed by Exit For, so the
                        ' loop goes on to the next step.
                        Call Data_Teste(CampoNumero, "N")
                    End If
                Else
                    If RTrim(FrmFunDOCx.txtdoc_PISdata.Text) = vbNullString Then FrmFunDOCx.txtdoc_PISdata.Text = "0"
                End If
            End If
            If cont = 4 Then    'CTPS: numero
                ' Both a blank number and an explicit "0" end up as "0" before conversion.
                If (RTrim(FrmFunDOCx.txtdoc_CTPSNum.Text) = vbNullString) Or (RTrim(FrmFunDOCx.txtdoc_CTPSNum.Text) = "0") Then FrmFunDOCx.txtdoc_CTPSNum.Text = "0"

                Call Texto_Numero(FrmFunDOCx.txtdoc_CTPSNum.Text)
                ' Texto_Numero is expected to leave the converted value in CampoNumero, and an
                ' empty result stops validation at this step.
                If Len(RTrim(CampoNumero)) = 0 Then MSGBOX_ROTINA("2200", "  Número da CTPS  ") : ERRO = "E" : Exit For
                Call Apenas_Numero(FrmFunDOCx.txtdoc_CTPSNum.Text)
                If ERRO = "E" Then MSGBOX_ROTINA("3004", "  Número da CTPS  ") : Exit For
            End If
            If cont = 5 Then    'CTPS: Serie
                If (RTrim(FrmFunDOCx.txtdoc_CTPSSerie.Text) = vbNullString) Or (RTrim(FrmFunDOCx.txtdoc_CTPSSerie.Text) = vbNullString) Then FrmFunDOCx.txtdoc_CTPSSerie.Text = "0"
                Call Texto_Numero(FrmFunDOCx.txtdoc_CTPSSerie.Text)
                If Len(RTrim(CampoNumero)) = 0 Then MSGBOX_ROTINA("2200", "  Número da Série da CTPS  ") : ERRO = "E" : Exit For
                Call Apenas_Numero(FrmFunDOCx.txtdoc_CTPSSerie.Text)
                If ERRO = "E" Then MSGBOX_ROTINA("3004", "  Número da Série da CTPS  ") : Exit For
            End If
            If cont = 6 Then
                Call Texto_Numero(FrmFunDOCx.txtdoc_CTPSSerie.Text)
                If Len(RTrim(CampoNumero)) = 0 Then MSGBOX_ROTINA("2200", "  Número da Série da CTPS  ") : ERRO = "E" : Exit For
            End If
            If cont = 7 Then   'Estado emissor da CTPS
                If (RTrim(FrmFunDOCx.txtdoc_CTPSEstado.Text) = vbNullString) Or (RTrim(FrmFunDOCx.txtdoc_CTPSEstado.Text) = vbNullString) Then FrmFunDOCx.txtdoc_CTPSEstado.Text = "0"
            End If
            If cont = 8 Then
            End If
            If cont = 9 Then  'numero do titulo de eleitor
                If RTrim(FrmFunDOCx.txtdoc_Eleitor.Text) = vbNullString Then FrmFunDOCx.txtdoc_Eleitor.Text = "0"
                Call Texto_Numero(FrmFunDOCx.txtdoc_Eleitor.Text)
                If Len(RTrim(CampoNumero)) = 0 Then MSGBOX_ROTINA("2200", "  Numero do Título de Eleitor  ") : ERRO = "E" : Exit For
            End If
            If cont = 10 Then  'numero da habilitacao profissional
                '                  Numero da habilitacao profissional
                If RTrim(FrmFunDOCx.txtdoc_HabProf.Text) = vbNullString Then FrmFunDOCx.txtdoc_HabProf.Text = "0"
                Call Texto_Numero(FrmFunDOCx.txtdoc_HabProf.Text)
                If Len(RTrim(CampoNumero)) = 0 Then MSGBOX_ROTINA("2200", "  Numero da Habilitação Profissional  ") : ERRO = "E" : Exit For
            End If
            If cont = 11 Then
                ' Unlike the PIS date, a CNH date of the wrong length is an error that stops the
                ' loop whenever a CNH number is present.
                If Len(RTrim(FrmFunDOCx.txtdoc_CNH.Text)) > 1 Then
                    Call Texto_Numero(FrmFunDOCx.txtdoc_CNHdata.Text)
                    If Not (Len(RTrim(CampoNumero)) = 8) Then MSGBOX_ROTINA("2200", "  DATA da CNH(Motorista)  ") : ERRO = "E" : Exit For
                    Call Data_Teste(CampoNumero, "N")
                    If ERRO = "E" Then Exit For
                Else
                    If RTrim(FrmFunDOCx.txtdoc_CNHdata.Text) = vbNullString Then FrmFunDOCx.txtdoc_CNHdata.Text = "0"
                    ' The text "99/99/9999" is treated like an empty date and stored as "0".
                    If RTrim(FrmFunDOCx.txtdoc_CNHdata.Text) = "99/99/9999" Then FrmFunDOCx.txtdoc_CNHdata.Text = "0"
                End If
            End If
            If cont = 12 Then  'numero da CTPS
                '                  Numero do CTPS numero da CTPS/ SERIE
                If Len(RTrim(FrmFunDOCx.txtdoc_CTPSNum.Text)) > 1 Then
                    Call Texto_NumeroTotal(FrmFunDOCx.txtdoc_CTPSData.Text)  ' para testar se tem caractes
                    ' The date is rebuilt from characters 1-2, 3-4 and 5-8. An 8-digit value such
                    ' as "25121999" comes out unchanged, while a longer value is cut to its first
                    ' 8 characters.
                    CampoNumero = Mid(CampoNumero, 1, 2) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 5, 4)
                    Resposta = -1
                    Call Data_Teste(CampoNumero, "")
                    If ERRO = "E" Then
                        ' Any date failure is reported as a missing issue date, because a CTPS
                        ' number is present.
                        MsgBox("CTPS informada mas Falta Data da Emissão", vbOKOnly + vbInformation, "Mensagem 10267a:  CTPS - Informar a Data")
                        Exit For
                    End If
                End If
            End If
            If cont = 13 Then  'numero da Identidade
                '                  Numero do Identidade  RG numero
                If Len(RTrim(FrmFunDOCx.txtdoc_IDNum.Text)) > 1 Then
                    Call Texto_NumeroTotal(FrmFunDOCx.txtdoc_IDData.Text)  ' para testar se tem caractes
                    CampoNumero = Mid(CampoNumero, 1, 2) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 5, 4)
                    Resposta = -1
                    Call Data_Teste(CampoNumero, "")
                    If ERRO = "E" Then
                        MsgBox("RG informada mas Falta Data da Emissão", vbOKOnly + vbInformation, "Mensagem 10267b:  RG - Informar a Data")
                        Exit For
                    End If
                Else
                    If RTrim(FrmFunDOCx.txtdoc_CNHdata.Text) = vbNullString Then FrmFunDOCx.txtdoc_CNHdata.Text = "0"
                End If
            End If
        Next cont
        ' These defaults are applied after the loop, whatever step ran or failed. The ID date gets
        ' an eight-digit default, in the same form as the dates checked above.
        If RTrim(FrmFunDOCx.txtdoc_IDNum.Text) = vbNullString Or RTrim(FrmFunDOCx.txtdoc_IDNum.Text) = vbNullString Then FrmFunDOCx.txtdoc_IDNum.Text = "0"
        If RTrim(FrmFunDOCx.txtdoc_IDData.Text) = vbNullString Or RTrim(FrmFunDOCx.txtdoc_IDData.Text) = vbNullString Then FrmFunDOCx.txtdoc_IDData.Text = "01012000"
        If RTrim(FrmFunDOCx.txtdoc_IDOrgao.Text) = vbNullString Or RTrim(FrmFunDOCx.txtdoc_IDOrgao.Text) = vbNullString Then FrmFunDOCx.txtdoc_IDOrgao.Text = "0"
        ' After an Exit For, cont still holds the failing step, so focus goes to that step's
        ' field. Step numbers with no line here move no focus.
        If ERRO = "E" Then
            If cont = 2 Then FrmFunDOCx.txtdoc_PIS.Focus()

            If cont = 3 Then FrmFunDOCx.txtdoc_PISdata.Focus()
            If cont = 4 Then FrmFunDOCx.txtdoc_CTPSNum.Focus()
            If cont = 5 Then FrmFunDOCx.txtdoc_CTPSSerie.Focus()
            If cont = 7 Then FrmFunDOCx.txtdoc_CTPSEstado.Focus()
            If cont = 8 Then FrmFunDOCx.txtdoc_CTPSData.Focus()
            If cont = 9 Then FrmFunDOCx.txtdoc_Eleitor.Focus()
            If cont = 10 Then FrmFunDOCx.txtdoc_HabProf.Focus()
            If cont = 12 Then FrmFunDOCx.txtdoc_CTPSData.Focus()
            If cont = 13 Then FrmFunDOCx.txtdoc_IDData.Focus()
        End If
        ' The depth is never allowed below zero, even if calls were unbalanced.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
