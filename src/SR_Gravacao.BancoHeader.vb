' Writes the header record of a CNAB240 remittance file for bank credits, building each field of
' the shared CNAB240H record from the company row xRow_EMP, the register row xRow_REG and form
' labels, then writing it as the first record through file number 30. The routine reads nBanco,
' Opcao, F10CliN, F10Cliente, Empresa_Atual and Bradesco_MultiPag to pick bank-specific and
' client-specific overrides, applied in sequence so that later assignments win. It pushes its name
' on the LocalPro/ELLocal trace at entry and pops it on every exit, and it reports failure by
' setting ERRO to "E".
#Region "IMPORTS"

Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.ServiceModel.Channels


#End Region

Partial Module SR_Gravacao

    '        SUBROTINA PARA GRAVAÇÃO DO ARQUIVO PARA CRÉDITO NO BANCO
    '        ========================================================
    Private nBanco As Short

    Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_Header()

        '   VERIFICA SE DIR. EXISTE
        '   -----------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_Header"
        If Opcao <> "NF" Then
            If Not System.IO.Directory.Exists(Frm400x.lbl407b.Text) Then
                wwsNew(1) = Frm400x.lbl407b.Text
                MSGBOX_ROTINA("0032", "GRAVAÇÃO ARQUIVO PARA CRÉDITO PARA BANCO")
                ERRO = "E"

                ' Every exit path pops the trace entry pushed above and clamps ELLocal at zero, so
                ' an early Exit Sub must repeat this block.
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then
                    ELLocal = 0
                End If
                Exit Sub
            End If
        Else
            nBanco = 1
        End If

        ERRO = ""
        ' The directory and file name labels are joined with no separator added between them.
        Arquivo = Frm400x.lbl407b.Text & Frm400x.lbl411b.Text

        If Opcao = "NF" Then
            w1s = "C:"
            If Computador_Gartenor = 1 Then w1s = "C:"
            ' The name gets a timestamp from TimeOfDay characters 1–2, 4–5 and 7–8; if the time
            ' converts as 14:05:09 this yields 140509.
            Arquivo = w1s & "\DROPBOX\RENSATOR\NF10\BOLETOS\" & "Boleto_" & HOJE & "_as_" & Mid(TimeOfDay, 1, 2) & Mid(TimeOfDay, 4, 2) & Mid(TimeOfDay, 7, 2) & ".REM"
        End If

        If nBanco = 341 Then
            Arquivo = Frm400x.lbl407b.Text & "PG" & Mid(HOJE, 1, 4) & Mid(HOJE, 7, 2) & ".REM"
            If System.IO.File.Exists(Arquivo) Then
                Resposta = MsgBox("Arquivo " & Arquivo & " JÁ EXISTE - POSSO SUBSTITUIR?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10315: Gravação de Crédito no Banco")
                ' 6 is the Yes result of MsgBox; DefaultButton2 makes No the default, so an
                ' accidental Enter keeps the existing file and aborts with ERRO = "E".
                If Resposta = 6 Then
                    Kill(Arquivo)
                Else
                    ERRO = "E"
                    ELLocal = ELLocal - 1
                    If ELLocal < 0 Then
                        ELLocal = 0
                    End If
                    Exit Sub
                End If
            End If
        End If

        ' Closing 30 first frees the file number in case an earlier run left it open; Random mode
        ' with record length Len(CNAB240H) makes FilePut write the whole structure as one
        ' fixed-size record, and an existing file is not truncated, so the header overwrites its
        ' first record.
        FileClose(30)
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(CNAB240H))


        ' ZeroAntes leaves its result in CampoZero, which the next line reads, so no other
        ' ZeroAntes call may come between them.
        ZeroAntes(nBanco, 3)
        CNAB240H.Banco = CampoZero
        CNAB240H.Lote = "0000"
        CNAB240H.TipoRegistro = "0"
        CNAB240H.Brancos9 = Space(9)

        ' Only cnpj_tipo values 1, 2 and 3 are mapped (to 2, 1 and 9); any other value leaves
        ' InscricaoTipo as it was in the shared record.
        If xRow_EMP.Item("cnpj_tipo") = "1" Then
            CNAB240H.InscricaoTipo = "2"
        End If
        If xRow_EMP.Item("cnpj_tipo") = "2" Then
            CNAB240H.InscricaoTipo = "1"
        End If
        If xRow_EMP.Item("cnpj_tipo") = "3" Then
            CNAB240H.InscricaoTipo = "9"
        End If

        If F10CliN = 430 Then
            CNAB240H.InscricaoNumero = "11222333000181"
        Else
            CNAB240H.InscricaoNumero = xRow_EMP.Item("cnpj")
        End If

        'NF10
        If Opcao <> "NF" Then
            ' Pads the comment to 20 characters with spaces; a trimmed comment longer than 20
            ' makes Space receive a negative count and raise an ArgumentException.
            CNAB240H.Convenio = RTrim(xRow_REG.Item("comentario")) & Space(20 - Len(RTrim(xRow_REG.Item("comentario"))))
        Else
            ww1(54) = Val(FrmNF1x.txtNF1.Text)
            CNAB240H.Convenio = Space(13) & "1396617"
        End If


        '-------------------------------------------------------------------
        '   BRADESCO PAGAMENTOS - TODOS BANCOS - DATA: 07/02/2013
        '   PARA BRADESCO BBG, GUARDO O CONVENIO COM A VARIAVEL BRADESCO_MULTIPAG = 0,
        '   PARA TODOS OS DEMAIS USO VARIAVEL BRADESCO_MULTIPAG = 1

        If Bradesco_MultiPag = 1 Then
            ' These overrides depend only on the client number and company, not on nBanco; the 694
            ' and 377 cases append one digit and pad with Space(19 - length), keeping the field at
            ' 20 characters.
            If F10CliN = 316 Then _
            CNAB240H.Convenio = "468306" & Space(14)
            If F10CliN = 694 Then _
            CNAB240H.Convenio = RTrim(xRow_REG.Item("comentario")) & "8" & Space(19 - Len(RTrim(xRow_REG.Item("comentario"))))
            If F10CliN = 377 Then _
            CNAB240H.Convenio = RTrim(xRow_REG.Item("comentario")) & "0" & Space(19 - Len(RTrim(xRow_REG.Item("comentario"))))
            If F10CliN = 806 Then _
            CNAB240H.Convenio = "337159" & Space(14)
            If F10CliN = 1020 Then _
            CNAB240H.Convenio = "336214" & Space(14)
            If F10CliN = 1535 And Val(Empresa_Atual) = 1 Then
                CNAB240H.Convenio = "392609" & Space(14)        '   392609 PAGAMENTO
                '   432000 COBRANÇA....   162769 É O OUTRO
            End If
            If F10CliN = 1535 And Val(Empresa_Atual) = 2 Then _
            CNAB240H.Convenio = "415211" & Space(14)
            If F10CliN = 2426 Then _
            CNAB240H.Convenio = "336844" & Space(14)
            If F10CliN = 1490 Then CNAB240H.Convenio = "480236" & Space(14)
            If F10CliN = 1717 And Val(Empresa_Atual) = 2 Then CNAB240H.Convenio = "15615 " & Space(14)
        End If
        '-------------------------------------------------------------------
        '-------------------------------------------------------------------

        If nBanco = 33 Then
            ' Builds a 20-character convenio: "0033", four characters from campotxt16 positions
            ' 5–9, then twelve from the first twelve characters of the comment; a comment that is
            ' exactly 20 characters after trimming replaces all of it.
            ZeroAntes(Val(Mid(xRow_REG.Item("campotxt16"), 5, 5)), 4)
            wwsNew(21) = CampoZero
            w1 = Val(Mid(xRow_REG.Item("comentario"), 1, 12))
            ZeroAntes(w1, 12)
            wwsNew(22) = CampoZero
            CNAB240H.Convenio = "0033" & wwsNew(21) & wwsNew(22)
            If Len(RTrim(xRow_REG.Item("comentario"))) = 20 Then
                CNAB240H.Convenio = RTrim(xRow_REG.Item("comentario"))
            End If
            If F10Cliente = 716 Then
                CNAB240H.Convenio = "00333686008303595139"
            End If
            If F10Cliente = 694 And Val(Empresa_Atual) = 1 Then
                CNAB240H.Convenio = "00333090008303718184"
            End If
            If F10Cliente = 694 And Val(Empresa_Atual) = 7 Then
                CNAB240H.Convenio = "00334017008303887703"
            End If
        End If


        If nBanco = 104 Then
            '   Retirar o sete de 24 character para o numero de convenio ===============
            CNAB240H.Convenio = Mid(xRow_REG.Item("comentario"), 1, 6) & "01P    0000    "
            ' A checked chk410 swaps the P after the first six comment characters for T; the
            ' client and company checks after it override both.
            If Frm400x.chk410.Checked = True Then
                CNAB240H.Convenio = Mid(xRow_REG.Item("comentario"), 1, 6) & "01T    0000    "
            End If
            If F10CliN = 689 And Val(Mid(Empresa_Atual, 1, 4)) = 3 Then
                CNAB240H.Convenio = Mid(xRow_REG.Item("comentario"), 1, 6) & "06P    0000    "
            End If
            If F10CliN = 689 And Val(Mid(Empresa_Atual, 1, 4)) = 13 Then
                CNAB240H.Convenio = Mid(xRow_REG.Item("comentario"), 1, 6) & "03P    0000    "
            End If
            If F10CliN = 1666 And Val(Mid(Empresa_Atual, 1, 4)) = 27 Then
                CNAB240H.Convenio = "38308401P    0000   "
            End If

        End If


        'NF10
        If Opcao <> "NF" Then
            ' Agency comes from campotxt16 positions 5–9 and its check digit from position 11;
            ' account from campotxt24 positions 3–14 with its check digit at position 16.
            ZeroAntes(Val(Mid(xRow_REG.Item("campotxt16"), 5, 5)), 5)
            CNAB240H.Agencia = CampoZero
            CNAB240H.AgenciaDV = Mid(xRow_REG.Item("campotxt16"), 11, 1)
            If nBanco = 33 Then
                CNAB240H.AgenciaDV = " "
            End If

            ZeroAntes(Val(Mid(xRow_REG.Item("campotxt24"), 3, 12)), 12)
            CNAB240H.Conta = CampoZero
            CNAB240H.ContaDV = Mid(xRow_REG.Item("campotxt24"), 16, 1)
            CNAB240H.ContaDAC = " "
        Else
            CNAB240H.Agencia = "01509"
            CNAB240H.AgenciaDV = "1"
            CNAB240H.Conta = "000000014528"
            CNAB240H.ContaDV = "9"
            CNAB240H.ContaDAC = " "
        End If

        If nBanco = 341 Then
            ' For this bank the account check digit moves into ContaDAC and ContaDV is left blank.
            CNAB240H.ContaDAC = Mid(xRow_REG.Item("campotxt24"), 16, 1)
            CNAB240H.ContaDV = " "
        End If

        If nBanco = 104 Then
            wwsNew(1) = ""
            ' The prefix depends on the first character of campotxt24; any character other than 1
            ' or 3 adds no prefix, leaving Conta with only the ZeroAntes result.
            If Mid(xRow_REG.Item("campotxt24"), 1, 1) = "1" Then wwsNew(1) = wwsNew(1) & "0003"
            If Mid(xRow_REG.Item("campotxt24"), 1, 1) = "3" Then wwsNew(1) = wwsNew(1) & "0013"
            ZeroAntes(Mid(xRow_REG.Item("campotxt24"), 3, 12), 8)
            wwsNew(1) = wwsNew(1) & CampoZero
            CNAB240H.Conta = wwsNew(1)
        End If


        If F10CliN = 430 Then
            wwsNew(1) = "123456789012345678901234567890"
            wwsNew(1) = "EMPRESA MODELO LTDA           "
            CNAB240H.RazaoSocial = RTrim(wwsNew(1)) & Space(30 - Len(RTrim(wwsNew(1))))
        Else
            ' Cuts the name to 30 characters before padding, so Space never gets a negative count;
            ' a 4-character name gets 26 spaces, a 45-character one is cut and gets none.
            CNAB240H.RazaoSocial = Mid(xRow_EMP.Item("razaosocial"), 1, 30) & Space(30 - Len(Mid(xRow_EMP.Item("RazaoSocial"), 1, 30)))
        End If

        '   PREENCHE MATRIZ COM TODOS OS BANCOS
        '   -----------------------------------
        Preenche_Matriz_Bancos()
        ' Preenche_Matriz_Bancos must run before this read of mBancos; the name skips the first
        ' three characters of the entry and takes the next 30.
        CNAB240H.NomeBanco = Mid(mBancos(nBanco), 4, 30)

        CNAB240H.Brancos10 = Space(10)
        CNAB240H.CodigoRemessa = "1"    '--------------------------------------31
        CNAB240H.DataGeracao = HOJE
        ' Relies on Now converting to text with the time starting at character 12 in hh:mm:ss
        ' form; a different date format would shift these positions.
        CNAB240H.HoraGeracao = RTrim(Mid(Now(), 12, 2) & Mid(Now(), 15, 2) & Mid(Now(), 18, 2))
        ZeroAntes(Val(RTrim(Frm400x.lbl408b.Text)), 6)
        CNAB240H.RemessaNumero = CampoZero
        ' The version starts blank and each later matching rule overwrites it, so order decides
        ' the result: with nBanco 237 and Bradesco_MultiPag = 1 it ends as 089, and client 1490
        ' gets 089 whatever the bank.
        CNAB240H.VersaoLayout = "   "
        If nBanco = 1 Then
            CNAB240H.VersaoLayout = "040"
        End If
        '   LAYOUT 030 PARA ESTE CLIENTE
        If F10Cliente = 779 And nBanco = 1 Then
            CNAB240H.VersaoLayout = "030"
        End If

        If nBanco = 33 Then _
        CNAB240H.VersaoLayout = "060"
        If nBanco = 47 Then _
        CNAB240H.VersaoLayout = "020"
        If nBanco = 104 Then _
        CNAB240H.VersaoLayout = "080"   'CAIXA......


        If nBanco = 237 Then _
        CNAB240H.VersaoLayout = "040"
        If nBanco = 356 Then _
        CNAB240H.VersaoLayout = "040"
        If nBanco = 341 Then _
        CNAB240H.VersaoLayout = "080"
        If nBanco = 399 Then
            CNAB240H.VersaoLayout = "020"
        End If
        If nBanco = 479 Then
            CNAB240H.VersaoLayout = "030"
        End If
        If F10CliN = 1490 Then
            CNAB240H.VersaoLayout = "089"
        End If
        If nBanco = 237 Then
            If Bradesco_MultiPag = 1 Then
                CNAB240H.VersaoLayout = "089"
            End If
        End If


        CNAB240H.DensidadeGravacao = "01600"
        If nBanco = 33 Then _
        CNAB240H.DensidadeGravacao = "00000"

        If nBanco = 33 Then
            If F10Cliente = 716 Then
                CNAB240H.Convenio = "00333686008303595139"
            End If
        End If
        If nBanco = 77 Then _
        CNAB240H.Convenio = Space(20)

        CNAB240H.Brancos20a = Space(20)
        CNAB240H.Brancos20b = Space(20)
        CNAB240H.Brancos29 = Space(29)
        'NF10
        If Opcao <> "NF" Then
            If nBanco = 104 And F10CliN = 372 Then
                ' Puts 000 at positions 15–17 of the 29-character filler for these clients, only
                ' outside the NF path.
                CNAB240H.Brancos29 = Space(14) & "000" & Space(12)
            End If
            If nBanco = 104 And F10CliN = 689 Then
                CNAB240H.Brancos29 = Space(14) & "000" & Space(12)
            End If
            If nBanco = 104 And F10CliN = 1666 Then
                CNAB240H.Brancos29 = Space(14) & "000" & Space(12)
            End If
        End If

        ' The trailing CR LF ends the fixed-length record as a text line.
        CNAB240H.Final = Chr(13) & Chr(10)
        FilePut(30, CNAB240H)
        ' Keeps the written file path in wwsNew(70) after the write.
        wwsNew(70) = Arquivo
        EvitaDUP_Aviso_em_Processamento(0, "")


        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub


End Module
