' These routines support the program's screens. They color the form's twelve month buttons by the
' status of the current sheet row, open a file or web address through xdg-open, report caught
' errors and signing failures, and center two forms for the screen width. They share module-level
' fields rather than parameters: Declara, eTry, Err, and the LocalPro stack indexed by ELLocal.
' Each error and layout routine pushes its own name onto LocalPro on entry and pops it on exit,
' clamping the index at zero. Several error paths end the whole process with End, so that pop
' never runs on those paths.
Imports System.Math

Imports System.Xml '<----para carregar arquivos XML
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml

Partial Module SubRot
    
    ' ATENCAO: SUBROTINAS em ordem alfabética ===============================================================

    Public Sub Frm200_Botao_Folha_Mes()

        ' Every button is reset to white with black text first, so a month colored by an earlier
        ' call does not stay highlighted. VB names are case-insensitive, so spellings such as
        ' cmdMarco and cmdMARCO below refer to the same control.
        Declara.Frm200x.cmdJANEIRO.BackColor = Color.White
        Declara.Frm200x.cmdJANEIRO.ForeColor = Color.Black

        Declara.Frm200x.cmdFEVEREIRO.BackColor = Color.White
        Declara.Frm200x.cmdFEVEREIRO.ForeColor = Color.Black

        Declara.Frm200x.cmdMARCO.BackColor = Color.White
        Declara.Frm200x.cmdMARCO.ForeColor = Color.Black

        Declara.Frm200x.cmdABRIL.BackColor = Color.White
        Declara.Frm200x.cmdABRIL.ForeColor = Color.Black

        Declara.Frm200x.cmdMAIO.BackColor = Color.White
        Declara.Frm200x.cmdMAIO.ForeColor = Color.Black

        Declara.Frm200x.cmdJUNHO.BackColor = Color.White
        Declara.Frm200x.cmdJUNHO.ForeColor = Color.Black

        Declara.Frm200x.cmdJULHO.BackColor = Color.White
        Declara.Frm200x.cmdJULHO.ForeColor = Color.Black

        Declara.Frm200x.cmdAGOSTO.BackColor = Color.White
        Declara.Frm200x.cmdAGOSTO.ForeColor = Color.Black

        Declara.Frm200x.cmdSETEMBRO.BackColor = Color.White
        Declara.Frm200x.cmdSETEMBRO.ForeColor = Color.Black

        Declara.Frm200x.cmdOUTUBRO.BackColor = Color.White
        Declara.Frm200x.cmdOUTUBRO.ForeColor = Color.Black

        Declara.Frm200x.cmdNOVEMBRO.BackColor = Color.White
        Declara.Frm200x.cmdNOVEMBRO.ForeColor = Color.Black

        Declara.Frm200x.cmdDEZEMBRO.BackColor = Color.White
        Declara.Frm200x.cmdDEZEMBRO.ForeColor = Color.Black

        ' If xTabFolhas has no rows, nothing is colored. Otherwise the situacao field of
        ' xRow_Folha picks the color for the button of Declara.Mes: L gives red, C gives yellow
        ' and X gives green. Any other status, or a Mes outside 1 to 12, leaves all twelve buttons
        ' white. Example: Mes = 3 with status C turns only the March button yellow with black
        ' text.
        If Declara.xTabFolhas.Rows.Count > 0 Then

            ' verifica se ultimo mes a ter sido processado está#encerrado
            If Declara.xRow_Folha.Item("situacao") = "L" Then

                If Declara.Mes = 1 Then
                    Declara.Frm200x.cmdJANEIRO.BackColor = Color.Red
                    Declara.Frm200x.cmdJANEIRO.ForeColor = Color.White
                End If

                If Declara.Mes = 2 Then
                    Declara.Frm200x.cmdFEVEREIRO.BackColor = Color.Red
                    Declara.Frm200x.cmdFEVEREIRO.ForeColor = Color.White
                End If

                If Declara.Mes = 3 Then
                    Declara.Frm200x.cmdMarco.BackColor = Color.Red
                    Declara.Frm200x.cmdMARCO.ForeColor = Color.White
                End If

                If Declara.Mes = 4 Then
                    Declara.Frm200x.cmdABRIL.BackColor = Color.Red
                    Declara.Frm200x.cmdABRIL.ForeColor = Color.White
                End If

                If Declara.Mes = 5 Then
                    Declara.Frm200x.cmdMAIO.BackColor = Color.Red
                    Declara.Frm200x.cmdMAIO.ForeColor = Color.White
                End If

                If Declara.Mes = 6 Then
                    Declara.Frm200x.cmdJUNHO.BackColor = Color.Red
                    Declara.Frm200x.cmdJUNHO.ForeColor = Color.White
                End If

                If Declara.Mes = 7 Then
                    Declara.Frm200x.cmdJulho.BackColor = Color.Red
                    Declara.Frm200x.cmdJULHO.ForeColor = Color.White
                End If

                If Declara.Mes = 8 Then
                    Declara.Frm200x.cmdAGOSTO.BackColor = Color.Red
                    Declara.Frm200x.cmdAGOSTO.ForeColor = Color.White
                End If

                If Declara.Mes = 9 Then
                    Declara.Frm200x.cmdSETEMBRO.BackColor = Color.Red
                    Declara.Frm200x.cmdSETEMBRO.ForeColor = Color.White
                End If

                If Declara.Mes = 10 Then
                    Declara.Frm200x.cmdOutubro.BackColor = Color.Red
                    Declara.Frm200x.cmdOUTUBRO.ForeColor = Color.White
                End If

                If Declara.Mes = 11 Then
                    Declara.Frm200x.cmdNOVEMBRO.BackColor = Color.Red
                    Declara.Frm200x.cmdNOVEMBRO.ForeColor = Color.White
                End If

                If Declara.Mes = 12 Then
                    Declara.Frm200x.cmdDEZEMBRO.BackColor = Color.Red
                    Declara.Frm200x.cmdDEZEMBRO.ForeColor = Color.White
                End If

            End If


            ' verifica se ultimo mes a ter sido processado está#em processamento
            If (Declara.xRow_Folha.Item("situacao") = "C") Then

                ' Yellow is the only status color drawn with black text; red and green use white
                ' text.
                If Declara.Mes = 1 Then
                    Declara.Frm200x.cmdJANEIRO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdJANEIRO.ForeColor = Color.Black
                End If

                If Declara.Mes = 2 Then
                    Declara.Frm200x.cmdFEVEREIRO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdFEVEREIRO.ForeColor = Color.Black
                End If

                If Declara.Mes = 3 Then
                    Declara.Frm200x.cmdMARCO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdMARCO.ForeColor = Color.Black
                End If

                If Declara.Mes = 4 Then
                    Declara.Frm200x.cmdABRIL.BackColor = Color.Yellow
                    Declara.Frm200x.cmdABRIL.ForeColor = Color.Black
                End If

                If Declara.Mes = 5 Then
                    Declara.Frm200x.cmdMaio.BackColor = Color.Yellow
                    Declara.Frm200x.cmdMAIO.ForeColor = Color.Black
                End If

                If Declara.Mes = 6 Then
                    Declara.Frm200x.cmdJUNHO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdJUNHO.ForeColor = Color.Black
                End If

                If Declara.Mes = 7 Then
                    Declara.Frm200x.cmdJulho.BackColor = Color.Yellow
                    Declara.Frm200x.cmdJULHO.ForeColor = Color.Black
                End If

                If Declara.Mes = 8 Then
                    Declara.Frm200x.cmdAGOSTO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdAGOSTO.ForeColor = Color.Black
                End If

                If Declara.Mes = 9 Then
                    Declara.Frm200x.cmdSETEMBRO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdSETEMBRO.ForeColor = Color.Black
                End If

                If Declara.Mes = 10 Then
                    Declara.Frm200x.cmdOutubro.BackColor = Color.Yellow
                    Declara.Frm200x.cmdOUTUBRO.ForeColor = Color.Black
                End If

                If Declara.Mes = 11 Then
                    Declara.Frm200x.cmdNOVEMBRO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdNOVEMBRO.ForeColor = Color.Black
                End If

                If Declara.Mes = 12 Then
                    Declara.Frm200x.cmdDEZEMBRO.BackColor = Color.Yellow
                    Declara.Frm200x.cmdDEZEMBRO.ForeColor = Color.Black
                End If

            End If

            ' verifica se ultimo mes a ter sido processado está#desprocessado
            If Declara.xRow_Folha.Item("situacao") = "X" Then

                If Declara.Mes = 1 Then
                    Declara.Frm200x.cmdJANEIRO.BackColor = Color.Green
                    Declara.Frm200x.cmdJANEIRO.ForeColor = Color.White
                End If

                If Declara.Mes = 2 Then
                    Declara.Frm200x.cmdFEVEREIRO.BackColor = Color.Green
                    Declara.Frm200x.cmdFEVEREIRO.ForeColor = Color.White
                End If

                If Declara.Mes = 3 Then
                    Declara.Frm200x.cmdMARCO.BackColor = Color.Green
                    Declara.Frm200x.cmdMarco.ForeColor = Color.White
                End If

                If Declara.Mes = 4 Then
                    Declara.Frm200x.cmdABRIL.BackColor = Color.Green
                    Declara.Frm200x.cmdABRIL.ForeColor = Color.White
                End If

                If Declara.Mes = 5 Then
                    Declara.Frm200x.cmdMAIO.BackColor = Color.Green
                    Declara.Frm200x.cmdMaio.ForeColor = Color.White
                End If

                If Declara.Mes = 6 Then
                    Declara.Frm200x.cmdJUNHO.BackColor = Color.Green
                    Declara.Frm200x.cmdJUNHO.ForeColor = Color.White
                End If

                If Declara.Mes = 7 Then
                    Declara.Frm200x.cmdJULHO.BackColor = Color.Green
                    Declara.Frm200x.cmdJulho.ForeColor = Color.White
                End If

                If Declara.Mes = 8 Then
                    Declara.Frm200x.cmdAGOSTO.BackColor = Color.Green
                    Declara.Frm200x.cmdAGOSTO.ForeColor = Color.White
                End If

                If Declara.Mes = 9 Then
                    Declara.Frm200x.cmdSETEMBRO.BackColor = Color.Green
                    Declara.Frm200x.cmdSETEMBRO.ForeColor = Color.White
                End If

                If Declara.Mes = 10 Then
                    Declara.Frm200x.cmdOUTUBRO.BackColor = Color.Green
                    Declara.Frm200x.cmdOutubro.ForeColor = Color.White
                End If

                If Declara.Mes = 11 Then
                    Declara.Frm200x.cmdNOVEMBRO.BackColor = Color.Green
                    Declara.Frm200x.cmdNOVEMBRO.ForeColor = Color.White
                End If

                If Declara.Mes = 12 Then
                    Declara.Frm200x.cmdDEZEMBRO.BackColor = Color.Green
                    Declara.Frm200x.cmdDEZEMBRO.ForeColor = Color.White
                End If

            End If

        End If

        ' Opcao is set on every call, even when the table is empty and no button was colored.
        Declara.Opcao = "FOLHA_ATIVA"

    End Sub


    ' Abre um arquivo ou endereço (site) do programa como o Windows abre um documento: pelo
    ' programa que abre arquivos da área de trabalho (xdg-open; BROWSER indica o navegador). O
    ' Process.Start de um documento ou endereço não abre no Mono e encerraria o Lannelor.
    Public Sub Abrir_Arquivo_Endereco(ByVal wArquivo As String)
        ' Backslashes are escaped before quotes, and that order matters. C:\a"b becomes C:\\a"b
        ' and then C:\\a\"b, which is then wrapped in quotes. In the reverse order, the backslash
        ' added for the quote would itself be doubled, leaving the quote unescaped.
        Dim wInfo As New Diagnostics.ProcessStartInfo("xdg-open", """" & wArquivo.Replace("\", "\\").Replace("""", "\""") & """")
        ' With shell execute off, xdg-open is started directly as an executable found on the PATH.
        ' Process.Start returns without waiting for it to finish.
        wInfo.UseShellExecute = False
        Diagnostics.Process.Start(wInfo)
    End Sub

    ' ========================================================================================
    ' ATENCAO: Esta rotina necessita de AUTOMACAO pois foi desenvolvida e funcionou em Folha40
    ' ========================================================================================
    Public Sub Localiza_Endereco_CEP(wCEP As String)

    End Sub

    ' =====================================================
    ' ATENCAO E IMPORTANTE
    ' =====================================================
    ' Usar sempre que possível o MsgBoxRot: Declara.ChamadaMsgBoxRotId e Lannelor_Help.chm 
    ' FINALIZACAO:
    ' eTry = 900002    = Envio email = NÃOOK .. Finaliza o Folha c= quit
    ' LOCAL é numérico e se = "0" significa que é uma rotina e Não tem Local
    ' ID é texto e identifica o texto no Lannelor_help.chm
    Public Sub Mensagem_eTry(wFinaliza As String, wLocal As Integer)

        ' This routine pushes its own name, so the caller's entry sits one slot below at ELLocal -
        ' 1.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SUBROT = Mensagem_eTry"

        ' Code 900002 shows the employee whose email is missing and then terminates at once.
        ' Because of that, the eTry reset and stack pop at the end never run on this path.
        If eTry = 900002 Then
            'email NÃO CADASTRADO NO REGISTRO DE FUNCIONÁRIO
            'Lannelor fecha
            ZeroAntes(xRow_CAD.Item("registro"), 6)

            MsgBox(("email NÃO Cadastrado: " & wwsNew(11) & vbCrLf & vbCrLf & "Funcionário: " & CampoZero & "-") + xRow_CAD.Item("nome"), vbInformation, "ERRO: 900-002 =  Lannelor vai ser FECHADO")

            End
        End If

        ' The routine named here is the one that was running when the error was caught, taken from
        ' the slot below this routine's own entry. Err still holds that error's number and
        ' description. Str puts a leading space before non-negative numbers.
        ww1s = "Rotina = " & LocalPro(ELLocal - 1) & vbLf & vbLf & "Erro: " & Str(Err.Number) & " - " & Err.Description & vbLf & " Local no Lannelor: " & Str(wLocal)
        ww2s = "Lannelor - ERRO NÃO CATALOGADO"

        ' The first character of wFinaliza decides whether the program ends: S also adds a closing
        ' notice to the title, and F ends without that notice. Characters 2 to 5 equal to =ID= add
        ' an ID taken from character 6 on, up to 40 characters, right-trimmed. Example: S=ID=3304
        ' shows ID = 3304 under a closing title, then ends.
        If UCase(Mid(wFinaliza, 1, 1)) = "S" Then
            ww2s = ww2s & " - Lannelor vai ser FECHADO"
        End If

        If UCase(Mid(wFinaliza, 2, 4)) = "=ID=" Then
            ww1s = ww1s & vbLf & "ID = " & RTrim(Mid(wFinaliza, 6, 40))
        End If

        MsgBox(ww1s, vbCritical + vbOKOnly, ww2s)

        ' End stops the process immediately, so neither the eTry reset nor the stack pop below
        ' runs.
        If UCase(Mid(wFinaliza, 1, 1)) = "S" Or UCase(Mid(wFinaliza, 1, 1)) = "F" Then
            'sai do Lannelor (Acaba a aplicação)
            End
        End If

        ' Only non-fatal reports reach this point. Here eTry goes back to zero and the pushed
        ' entry is removed.
        eTry = 0 'não abort a pois tenho que ter local de erro
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Reports a failure while signing an XML remittance and decides whether the program survives
    ''' it. It reads Err, so it must be called while the failing error is still current.
    ''' </summary>
    Public Sub Mensagem_Erro_Assinar_XML()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SUBROT = Mensagem_Erro_Assinar_XML"

        w2s = "--> Remessa CANCELADA <--"

        ' For error 5, the description's prefix selects the message ID: 3201, 3203 or 3205, else
        ' 3219. Each Mid length equals the length of its Portuguese prefix (38 characters for the
        ' certificate text), so these matches only succeed when the runtime reports errors in that
        ' language.
        If Err.Number = 5 Then
            'Invalid procedure call or argument
            w1s = Err.Description
            If Mid(w1s, 1, 38) = "Não é possível encontrar o certificado" Then
                MSGBOX_ROTINA("3201", w2s)
            ElseIf Mid(w1s, 1, 37) = "A operação foi cancelada pelo usuário" Then
                MSGBOX_ROTINA("3203", w2s)
            ElseIf Mid(w1s, 1, 31) = "O conjunto de chaves não existe" Then
                MSGBOX_ROTINA("3205", w2s)
            Else
                MSGBOX_ROTINA("3219", w2s & vbLf & "ERRO = " & Str(Err.Number) & " - " & Err.Description)
            End If

            ' After its specific message, every error 5 ends the program with this certificate
            ' notice.
            MsgBox("Problema no CERTIFICADO DIGITAL" & vbCrLf & vbCrLf & "Lannelor vai ser FECHADO", vbCritical + vbOKOnly, "Mensagem 12999:  ERRO no CERTIFICADO DIGITAL")
            End
        ElseIf Err.Number = 53 Then
            ' Error 53 and every other number get the same 3219 message with the error details,
            ' and the program keeps running.
            MSGBOX_ROTINA("3219", w2s & vbLf & "ERRO = " & Str(Err.Number) & " - " & Err.Description)
        Else
            MSGBOX_ROTINA("3219", w2s & vbLf & "ERRO = " & Str(Err.Number) & " - " & Err.Description)
        End If

        ' On the surviving paths, ERRO is left as FINALIZAR for the caller to read, and Frm400x is
        ' hidden.
        ERRO = "FINALIZAR"
        Frm400x.Visible = False

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Centers FrmFaixaSalx and FrmTexto1x horizontally on the screen width held in Tela_TipoX,
    ''' unless a screen dimension matches the values tested below.
    ''' </summary>
    Public Sub Posicionamento_Forms()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SUBROT = Posicionamento_Forms"

        'eProx = Éposição Y X bordas
        Dim eProxY As Short = 1040
        Dim eProxX As Short = 784
        'MSG ERRO    - 3304    : FaixaSal = 696 X 288 : Borda = 8 X 30
        'Form Mensagem Erro   FaixaSal = 718 X 288 : Borda = 8 X 30

        'CONFIG DA ESTAÇÃO 1280 x 1024
        'CONFIG DA ESTACAO   1152 x 864
        'CONFIG DO MICROSOFT 1024 x 768

        eProxY = 1032
        eProxX = 776
        'MSG ERRO    - 3304    : FaixaSal = 696 X 288 : Borda = 8 X 30
        'Form Mensagem Erro   FaixaSal = 718 X 288 : Borda = 8 X 30

        eProxY = 1160
        ' Only these last values, 1160 and 830, reach the ratios; the two earlier pairs are
        ' overwritten. The ratios divide Tela_TipoX by the Y value and Tela_TipoY by the X value.
        eProxX = 830

        'proporção
        Dim eProxPY As Double = CDbl(Tela_TipoX) / CDbl(eProxY)
        Dim eProxPX As Double = CDbl(Tela_TipoY) / CDbl(eProxX)


        ' FaixaSal = o form embaixo não senão tem "estetico"
        '      FrmFaixaSalx


        If Tela_TipoY <> 1040 And Tela_TipoX <> 784 Then ' 1024 x 768
            'posiciona form
            FrmFaixaSalx.Left = CInt((Tela_TipoX - 8 - (FrmFaixaSalx.Width)) / 2)
            ' Forms are moved only when Tela_TipoY is not 1040 and Tela_TipoX is not 784; if
            ' either one matches, both forms keep their position. Both forms use the same formula,
            ' which leaves 8 pixels for the border. Example: Tela_TipoX = 1280 and Width = 701
            ' gives (1280 - 8 - 701) / 2 = 285.5, which CInt rounds to the even value 286.
            FrmTexto1x.Left = CInt((Tela_TipoX - 8 - (FrmTexto1x.Width)) / 2)

        End If

        ' This pops the entry pushed at the start, clamping the index at zero so an unbalanced
        ' stack cannot make it negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
