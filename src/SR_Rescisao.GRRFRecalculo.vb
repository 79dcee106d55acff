' Holds two routines of the SR_Rescisao module: one appends the closing "90" record to the GRRF
' file open as number 30 and closes it, the other recalculates the Rescisao for the current record
' and payroll. Recalculation resets the in-memory movement arrays and runs the initial
' verification. Only when that verification leaves ERRO other than "E" does it delete the saved
' totals, movements and memo rows, then calculate again. Both routines push their name onto
' LocalPro through ELLocal on entry and pop it on exit.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module SR_Rescisao
    Public Sub Gravacao_GRRF_Reg90()
        Dim XSQL As String
        XSQL = "0"

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Rescisao: Gravacao_GRRF"

        GRRF90.CodREG = "90"
        wwsNew(1) = ""
        ' Builds 59 "9" characters: each pass appends one, and the loop exits once z passes 59, so
        ' z ends at 60.
        z = 1
        Do
            wwsNew(1) = wwsNew(1) & "9"
            z = z + 1
            If z > 59 Then Exit Do
        Loop
        GRRF90.Noves51 = wwsNew(1)
        GRRF90.Brancos306 = Space(306)
        GRRF90.FimLinha = "*"
        GRRF90.Final = vbCrLf
        ' File 30 must already be open; closing it here makes this the last record the file
        ' receives.
        FilePut(30, GRRF90)
        FileClose(30)

        ' Pops this routine's entry from the LocalPro stack, clamped at zero so an unbalanced pop
        ' cannot drive the index negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

#Region "Rescisao_ReCalculando"
    Sub Rescisao_ReCalculando()
        Dim xMemo As Integer

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_ReCalculando"

        Frm200x.LBLMENSAG.Text = "AGUARDE:  Calculando a Rescisão"

        ' Memo starts at 1, so the "Memo = 0" message below appears only if the verification
        ' resets it.
        Memo = 1

        FrmRescisaox.cmdMemo.Visible = True
        FrmRescisaox.cmdVerba.Visible = True
        FrmRescisaox.cmdGravar.Visible = True
        FrmRescisaox.cmdImprimir.Visible = True

        FrmRescisaox.ListProventos.Items.Clear()
        FrmRescisaox.ListDescontos.Items.Clear()
        FrmRescisaox.ListBases.Items.Clear()

        ' Clears slots 1 to 8999 but keeps codes marked "M" in column 0, while every value is
        ' zeroed; slot 0 is left as it is.
        For xMemo = 1 To 8999
            If MMOVo(xMemo, 0) <> "M" Then
                MMOVo(xMemo, 0) = ""
            End If
            MMOVV(xMemo, 0) = 0
        Next xMemo

        db_Flag = 1

        Rescisao_Verificacao_Inicial()

        If ERRO <> "E" Then
            FrmRescisaox.Enabled = False

            Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
            ELmemo = 0
            RescFlagGravada = 0
            ' Rows already in xTabMOV for folhatipo 'R' mean a calculation was saved earlier, and
            ' its rows must be removed before the new one is written.
            If xTabMOV.Rows.Count > 0 Then RescFlagGravada = 1
            If RescFlagGravada = 1 Then
                ELmemo = 0

                SQLTEXTO = "DELETE FROM tabtotal"
                SQLTEXTO = SQLTEXTO + " WHERE registro = " & Str(Acesso_TabCAD)
                SQLTEXTO = SQLTEXTO + " AND folha = " & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO + " AND folhatipo = " & "'R'"

                SR_BancoDados_2022.Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")

                ' Both branches delete the same rows, except that when ww1(70) equals 70 the
                ' tabmov rows with origem 'M' are kept.
                Select Case ww1(70)
                    Case Is <> 70
                        SQLTEXTO = "DELETE FROM tabmov"
                        SQLTEXTO = SQLTEXTO + " WHERE registro = " & Str(Acesso_TabCAD)
                        SQLTEXTO = SQLTEXTO + " AND folha = " & Str(FolhaUSU)
                        SQLTEXTO = SQLTEXTO + " AND folhatipo = " & "'R'"
                    Case 70
                        SQLTEXTO = "DELETE FROM tabmov"
                        SQLTEXTO = SQLTEXTO + " WHERE registro = " & Str(Acesso_TabCAD)
                        SQLTEXTO = SQLTEXTO + " AND folha = " & Str(FolhaUSU)
                        SQLTEXTO = SQLTEXTO + " AND folhatipo = " & "'R'"
                        SQLTEXTO = SQLTEXTO + " AND origem <> 'M'"
                End Select

                SR_BancoDados_2022.Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                SQLTEXTO = "DELETE FROM tabmemo"
                SQLTEXTO = SQLTEXTO + " WHERE registro = " & Str(Acesso_TabCAD)
                SQLTEXTO = SQLTEXTO + " AND folha = " & Str(FolhaUSU)
                SQLTEXTO = SQLTEXTO + " AND menu = " & "'2-3-3'"

                SR_BancoDados_2022.Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn")
            End If

            Rescisao_Calculo_Inicial()

            ' Runs after Rescisao_Calculo_Inicial, so the saved flag reflects the fresh
            ' calculation.
            Rescisao_FLAG_Gravada(0)

            FrmRescisaox.cmdCalcular.Text = "R E &C A L C U L A R"
            FrmRescisaox.cmdCalcular.Visible = True
            FrmRescisaox.Enabled = True
            Frm200x.LBLMENSAG.Text = ""

            Call MSGBOX_ROTINA("0901", " da RESCISÃO ")
        Else
            If Memo = 0 Then
                MsgBox("Encontramos ERROS ou (AVISOS NÃO confirmados) na Verificação Inicial", MsgBoxStyle.Information, "Mensagem 10308: RESCISAO NAO SERA CALCULADA")
            Else
                ' Writes a cancellation notice framed by double dash lines into the memo and shows
                ' it through the print form, instead of showing a message box.
                If Memo > 0 Then
                    MemoID = 31199
                    Call ZeroAntes(MemoID, 6)

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Duplos

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Cálculo da Rescisão CANCELADA - Verifique ERRO(S) ACIMA"

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Duplos

                    Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    mParaForm(400) = "N"
                End If
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
#End Region

End Module
