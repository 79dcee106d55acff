' Handlers on this part of the form send the user to the non-periodic eSocial remittance screen.
' Each sets the shared globals Opcao and eSocial_Layout1, then calls Preenche_Help_MENU,
' Preenche_Frm400 and Unload_Menu_Principal, and finally shows and focuses Frm400x. One handler
' first checks the newest 1010 record and, if the user confirms, writes 1010 records for verbas
' 120 to 122. The s2500 and s2510 handlers also set timer captions and return early when
' GrupoUsuario_Menu_Liberado leaves ERRO as "E".
Partial Public Class Frm300
    Inherits Form

    Private Sub cmdAjuste_VerbasNovoLayout202204_Click(sender As Object, e As EventArgs)
        p1 = 0
        ' Sorting by acesso descending means only the most recent 1010 row is checked. A folha of
        ' 202204 there sets p1 to 261217, which skips the prompt and the record writes.
        Leitura_TabeSocial("0", "1010", 120, "", "", 0, "acesso DESC")
        If xTabeSocial.Rows.Count > 0 Then
            xRow_eSocial = xTabeSocial.Rows(0)
            If xRow_eSocial("folha") = 202204 Then p1 = 261217
        End If
        ww1(0) = 20220503

        If p1 <> 261217 Then

            wwsNew(1) = "ATENÇÃO:"
            wwsNew(2) = "Com o novo Layout houve mudança no código de"
            wwsNew(3) = "Incidência nas Verbas 0120/0121/0122.  "
            wwsNew(4) = "Precisamos enviar o s1010 dessas verbas."
            wwsNew(5) = "Confirme com Sim e vamos gerar a remessa"
            Resposta = MsgBox(wwsNew(1) & vbNewLine & wwsNew(2) & vbNewLine & wwsNew(3) & vbNewLine & wwsNew(4) & vbNewLine & wwsNew(5), vbQuestion + vbYesNo, "Mensagem 16701:  DESCONSIDERE SE JÁ ENVIOU")

            ' MsgBox returns 6 for Yes.
            If Resposta = 6 Then
                Dim nVerbaX As Short = 0

                Dim mWhichSheet As Short = 0

                k = 202204
                nVerbaX = 120
                ' The outer loop covers verbas 120, 121 and 122. The inner loop writes four
                ' records per verba, one each for -FOL, -FER, -RES and -13S, so twelve records in
                ' all.
                Do
                    mWhichSheet = 1
                    Do
                        ZeroAntes(nVerbaX, 4)
                        Preenche_eSocial_ID_Inicial("1010", CampoZero)

                        ' The suffix is added after Preenche_eSocial_ID_Inicial has received
                        ' CampoZero.
                        If mWhichSheet = 1 Then CampoZero = CampoZero & "-FOL"
                        If mWhichSheet = 2 Then CampoZero = CampoZero & "-FER"
                        If mWhichSheet = 3 Then CampoZero = CampoZero & "-RES"
                        If mWhichSheet = 4 Then CampoZero = CampoZero & "-13S"

                        ' Str gives a positive number a leading space, so Mid takes only the
                        ' digit. wwsNew(1) starts as "ATENÇÃO:" and grows one digit per pass,
                        ' giving "ATENÇÃO:1", then "ATENÇÃO:12", and so on.
                        wwsNew(1) = wwsNew(1) & Mid(Str(mWhichSheet), 2, 1)
                        p1 = 261217
                        Gravacao_TabeSocial(wwsNew(1), "0", "1010", nVerbaX, CampoZero, "I=I=20220401", "0")

                        mWhichSheet = mWhichSheet + 1
                    Loop Until mWhichSheet > 4
                    nVerbaX = nVerbaX + 1
                Loop Until nVerbaX > 122

            End If
        End If

        ' This runs whether or not records were written, so the screen always opens on layout
        ' 1010.
        eSocial_Layout1 = 1010
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Preenche_Help_MENU()
        Preenche_Frm400()
        Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs)

        eSocial_Layout1 = 1010
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Preenche_Help_MENU()
        Preenche_Frm400()
        Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    Private Sub cmdeSocial_Gerencia_Posicao_Remessas_2220_2240_Click(sender As Object, e As EventArgs)
        ' Both menu entries call the same routine.
        EvitaDUP_Menu_F300_Gerenciamento_Verificacoes_Remessas_1Layout()
    End Sub
    Private Sub Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout_Click(sender As Object, e As EventArgs)
        EvitaDUP_Menu_F300_Gerenciamento_Verificacoes_Remessas_1Layout()
    End Sub

    Private Sub Menu_F300_Remessa_s2500_Click(sender As Object, e As EventArgs)
        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-Q"

        GrupoUsuario_Menu_Liberado()
        eSocial_Layout1 = 2500

        ' On this exit, Frm300x is already hidden and eSocial_Layout1 is already 2500.
        If ERRO = "E" Then Exit Sub

        Preenche_Help_MENU()
        Preenche_Frm400()
        Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Remessa_s2510_Click(sender As Object, e As EventArgs)
        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-R"

        GrupoUsuario_Menu_Liberado()
        ' The handler matches the s2500 one except for the caption "E-1-R" and layout 2501.
        eSocial_Layout1 = 2501

        If ERRO = "E" Then Exit Sub

        Preenche_Help_MENU()
        Preenche_Frm400()
        Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

End Class
