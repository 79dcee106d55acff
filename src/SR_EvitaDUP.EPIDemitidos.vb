' Fills the EPI form's list and asks whether dismissed employees should go into an eSocial batch,
' all through shared module state. The first routine sets TabTab and Acesso_TABTAB, calls
' Leitura_TABTAB, then reads the rows back from xTabTab. The second routine reads the current
' employee row, xRow_CAD, and hands its results back in ww1.
Partial Module SR_EvitaDUP

    Public Sub EvitaDUP_FrmEPICad_Botao_cmdMostrar()
        FrmEPICadx.ListEPIs.Visible = True

        FrmEPICadx.ListEPIs.Visible = True
        FrmEPICadx.ListEPIs.Items.Clear()

        TabTab = 444
        Acesso_TABTAB = 0

        Call Leitura_TABTAB("", "")

        'TABTAB = 444 = "Grupo": Códigos 
        '           0 = EPI
        '           1 = CIPA
        '           2 = Esocial Tabela_24

        Dim Registros As Integer = 0
        If xTabTab.Rows.Count > 0 Then
            For Registros = 0 To xTabTab.Rows.Count - 1

                xRow_TABTAB = xTabTab.Rows(Registros)

                ' Active rows are listed normally; when the option is EPI_REATIVAR, only "D" rows
                ' are listed instead.
                If (xRow_TABTAB("situacao") = "A" And Opcao1(ELop) <> "EPI_REATIVAR") Or (xRow_TABTAB("situacao") = "D" And Opcao1(ELop) = "EPI_REATIVAR") Then
                    ZeroAntes(xRow_TABTAB("acesso"), 8)

                    BarraData(Mid(xRow_TABTAB("nome"), 1, 8), "I")

                    ' The code is padded to 14 characters, so "A1" gets 12 spaces. The first 8
                    ' characters of nome go to BarraData, and characters 9 to 12 are shown as
                    ' months.
                    wwsNew(1) = RTrim(xRow_TABTAB("codigo")) & Space(14 - Len(RTrim(xRow_TABTAB("codigo")))) & "  " & wd & "  " & Mid(xRow_TABTAB("nome"), 9, 4) & " Meses" & "  " & RTrim(xRow_TABTAB("textomemo"))
                    ' Trims and pads the line to exactly 200 characters, so CampoZero, built from
                    ' acesso by ZeroAntes, always starts at column 201.
                    wwsNew(1) = Mid(Trim(wwsNew(1)), 1, 200) & Space(Math.Max(0, 200 - Len(Trim(wwsNew(1))))) & CampoZero
                    FrmEPICadx.ListEPIs.Items.Add(wwsNew(1))
                End If
            Next Registros
        Else
            MsgBox("Nenhum EPI Cadastrado", vbInformation, "Mensagem 15442: Atenção")
        End If
    End Sub


    Public Sub EvitaDUP_eSocial_Remessa_Demitido()

        ' Rem1 starts at 1, so any row not marked "D" is sent without a prompt.
        Dim Rem1 As Short = 1
        Dim Zero1 As Short = 0

        If ELselREG = 0 Then
            If xRow_CAD("situacao") = "D" And Zero1 = 0 Then
                Zero1 = 1
                Rem1 = 0

                ZeroAntes(xRow_CAD("registro"), 6)

                ' The default button is No, so a "D" row is sent only after an explicit Yes.
                Resposta = MsgBox("Encontrei DEMITIDO com Registro " & CampoZero & " de Remessa", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 12832: Funcionarios DEMITIDO - DEVO ENVIAR?")
                If Resposta = vbYes Then Rem1 = 1
            End If
        End If

        If ELselREG > 0 Then
            '> Selecionando todos os demitidos

            If xRow_CAD("situacao") = "D" Then
                Rem1 = 0

                ZeroAntes(xRow_CAD("registro"), 6)

                BarraData(xRow_CAD("datademissao"), "I")

                Resposta = MsgBox(CampoZero + " - " + xRow_CAD("nome") + vbNewLine + vbNewLine + "Data Demissao: " + wd, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 12833: Funcionario DEMITIDO - DEVO ENVIAR?")
                If Resposta = vbYes Then Rem1 = 1
            End If
        End If

        ' ww1(0) is 1 when the row should be sent; ww1(1) is 1 when the single-record prompt was
        ' shown.
        ww1(0) = Rem1
        ww1(1) = Zero1

    End Sub

End Module
