' Imports a fixed-length ESCALA - MP record file of cost-center changes into the tabreg table for
' the current payroll. The same random-access file on channel 38 is read twice. The first pass
' checks each record against the employee matrix mRegCAD and the payroll dates, and builds a
' listing in mLinhas with its warnings and errors. Then the error count, checkbox chk406 and the
' user's answers decide between only showing the listing and a second pass that inserts tabreg
' rows. State is shared through module globals such as EscalaMP, FolhaUSU_DataI/F, mRegCAD, ERRO,
' Resposta and the wTabReg_* fields.
Option Strict Off
Option Explicit On

Partial Module SR_Gravacao
    ''' <summary>
    ''' Every exit except the End after a failed insert reaches Final1, which pops the ELLocal entry
    ''' pushed here.
    ''' </summary>
    Public Sub Gravacao_TabMOV_Importado_Escala_MP()
        ' variaveis locais
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Importado_Escala_MP"

        Dim vFileInfo As System.IO.FileInfo
        Dim FileNamex As String = ""
        Dim ELAVISOS As Short = 0
        Dim ELERROS As Short = 0
        Dim ELREGS As Short
        Dim vCC_Anterior As String = ""
        Dim vCC_Novo As String = ""
        Dim vDataIni As String = ""
        Dim vDataFim As String = ""
        Dim vCampoA As String = ""
        Dim vEvento As String = ""
        Dim vMes As String = ""
        Dim vAno As String = ""
        Dim vRegistro As String = ""
        Dim vANT As String = ""
        Dim vLimite As String = ""
        Dim vString As String = ""
        Dim ELCONT2 As Short = 0
        Dim ELCONT1 As Short = 0
        Dim ELWAR As Short = 0
        Dim ELERR As Short = 0
        Dim VwAV(9) As String
        Dim VwER(9) As String
        Dim iv As Integer = 0
        Dim ix As Integer = 0

        ' The file path comes from the label on frm400x, so the form must be filled in before this
        ' runs.
        FileNamex = frm400x.lbl405b.Text

        If System.IO.File.Exists(FileNamex) Then
            ' Channel 38 is closed first so the FileOpen below never finds it still open from an
            ' earlier run.
            FileClose(38)
            vFileInfo = My.Computer.FileSystem.GetFileInfo(FileNamex)
        Else
            ' A missing file only raises the message here; the jump that skips the import comes
            ' after the matrices are loaded.
            Call MSGBOX_ROTINA("0033", FileNamex)
        End If

        ' Cabec1 to Cabec3 are the listing headers used when the listing is printed through
        ' FrmPrint.
        Cabec0 = 0
        Cabec1 = "Listagem da IMPORTAÇÃO para Arquivo Gerado pelo ESCALA - MP"
        Cabec2 = "Empresa   Mes/Ano   Registro-NOME                 "
        Cabec3 = "*"

        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()

        ' reinicia Tabela Mov
        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "acesso")

        ' busca servidor
        ELCAD = 0
        ' Loads the employee rows into mRegCAD and sets ELCAD, which bounds the registration
        ' search in the first pass.
        Call Preenche_Matriz_TabCAD_Selecionando("102154158")

        If ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()

        ' Without the file there is nothing to import; jump straight to hiding the form.
        If Not System.IO.File.Exists(FileNamex) Then
            GoTo Pula_Carga
        End If

        ' The record length is the size of the EscalaMP structure, so each FileGet fills exactly
        ' one fixed-length record.
        ELREGS = Len(EscalaMP)

        ' abre arquivo
        FileOpen(38, FileNamex, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, ELREGS)
        ' The loop limit is FileLen / ELREGS - 1, kept as text; for example, a 1000-byte file with
        ' 100-byte records gives "9", so records 1 to 9 are read.
        vLimite = CStr(FileLen(FileNamex) / ELREGS - 1)

        Call Pbar1_Prepara(CLng(vLimite))

        For ELCONT1 = 1 To CShort(vLimite)

            Call Pbar1_Rotina()

            ELWAR = 0
            ELERR = 0

            FileGet(38, EscalaMP, ELCONT1)

            ' Empresa com N + 002
            vCampoA = "0" & EscalaMP.Empresa

            vMes = Mid(FolhaUSU_DataI, 5, 2)
            vAno = Mid(FolhaUSU_DataI, 1, 4)

            vRegistro = EscalaMP.Registro

            vEvento = EscalaMP.Evento

            vCC_Anterior = EscalaMP.CC_Anterior
            vCC_Novo = EscalaMP.CC_Novo

            vDataIni = EscalaMP.Data_Inicial
            vDataFim = EscalaMP.Data_Final

            ' Arredonda Zeros para ++ esquerda
            Call ZeroAntes(ELCONT1, 4)
            ' The 4-digit line number from ZeroAntes is kept in wwsNew(12) and prefixes every
            ' warning and error for this record.
            wwsNew(12) = CampoZero

            If Val(vMes) <> Val(Mid(FolhaUSU_DataI, 5, 2)) Then
                ELERR = ELERR + 1
                VwER(ELERR) = "Linha = " & wwsNew(12) & ": " & "MES DO MOV IMPORTADO DIFERENTE DESTA FOLHA"
            End If

            If Val(vAno) <> Val(Mid(FolhaUSU_DataI, 1, 4)) Then
                ELERR = ELERR + 1
                VwER(ELERR) = "Linha = " & wwsNew(12) & ": " & "ANO DO MOV IMPORTADO DIFERENTE DESTA FOLHA"
            End If

            ELCONT2 = 0
            For iv = 1 To ELCAD
                ' The first 6 characters of each mRegCAD row are compared numerically, so leading
                ' zeros on either side do not matter; on a match iv stays on that row.
                If Val(vRegistro) = Val(Mid(mRegCAD(iv), 1, 6)) Then
                    ELCONT2 = 1
                    Exit For
                End If
            Next iv
            If ELCONT2 = 0 Then
                ELERR = ELERR + 1
                VwER(ELERR) = "Linha = " & wwsNew(12) & ": " & "MATRICULA DO FUNCIONÁRIO NÃO EXISTE"
            End If

            ' verifica se está demitido no final deste MP
            If ELCONT2 = 1 Then
                ' Characters 55-62 hold the dismissal date as yyyymmdd, so a plain string
                ' comparison against FolhaUSU_DataF orders dates correctly.
                If Val(Mid(mRegCAD(iv), 55, 8)) > 0 Then
                    If Mid(mRegCAD(iv), 55, 8) <= FolhaUSU_DataF Then
                        ELWAR = ELWAR + 1
                        Call BarraData(Mid(mRegCAD(iv), 55, 8), "I")
                        VwAV(ELWAR) = "Linha = " & wwsNew(12) & ": " & "FUNCIONÁRIO DEMITIDO EM " & wd
                    End If
                End If
            End If
            ' verifica se já está admitido em FolhaUSU_DataI
            If ELCONT2 = 1 Then
                If Val(Mid(mRegCAD(iv), 47, 8)) > 0 Then
                    ' Characters 47-54 hold the admission date; an admission after the payroll end
                    ' date is an error, not just a warning.
                    If Mid(mRegCAD(iv), 47, 8) > FolhaUSU_DataF Then
                        ELERR = ELERR + 1
                        Call BarraData(Mid(mRegCAD(iv), 47, 8), "I")
                        VwER(ELERR) = "Linha = " & wwsNew(12) & ": " & "FUNCIONÁRIO ADMITIDO EM " & wd & " - Após esta Folha"
                    End If
                End If

            End If

            ' Validação de eventos, não são muitos!
            If ELCONT2 = 1 Then
                ELCONT2 = 0
                ' Only event 001001 (cost-center change) is accepted; any other code counts as an
                ' error.
                If vEvento <> "001001" Then
                    ELERR = ELERR + 1
                    VwER(ELERR) = "Linha = " & wwsNew(12) & ": " & "EVENTO " & vEvento & " NÃO CADASTRADO - Entre em contato com o Suporte"
                End If
            End If

            ' Verifica se está admitido depois do final da folha atual
            If ELCONT2 = 1 Then
                If vEvento = "001001" Then
                    If Val(Mid(mRegCAD(iv), 47, 8)) > 0 Then
                        If Mid(mRegCAD(iv), 47, 8) > FolhaUSU_DataF Then
                            ELERR = ELERR + 1
                            Call BarraData(Mid(mRegCAD(iv), 47, 8), "I")
                            VwER(ELERR) = "Linha = " & wwsNew(12) & ": " & "FUNCIONÁRIO ADMITIDO EM " & wd & " - Após esta Folha"
                        End If
                    End If
                End If
            End If

            ' This file has no verba nor quantity: their columns of the listing stay blank.
            wwsNew(1) = "" : wwsNew(13) = ""
            ' Verba and quantity are blank, so the tail of the line is only padding to keep the
            ' columns aligned.
            Nova_Linha()

            mLinhas(ELmLinhas) = vCampoA & "      " & vMes & "/" & vAno & "   " & vRegistro & "-" & RTrim(Mid(mRegCAD(iv), 7, 20)) &
                Space(23 - Len(RTrim(Mid(mRegCAD(iv), 7, 20)))) & vString & "-" & RTrim(wwsNew(13)) & Space(23 - Len(RTrim(wwsNew(13)))) &
                Space(10 - Len(wwsNew(1))) & wwsNew(1)

            ' Troca de CC
            If vEvento = "001001" Then
                ' For a cost-center change the line is cut to 54 characters and padded to 56
                ' before the old and new CC are appended.
                mLinhas(ELmLinhas) = RTrim(Mid(mLinhas(ELmLinhas), 1, 54)) & Space(56 - Len(RTrim(Mid(mLinhas(ELmLinhas), 1, 54)))) &
                    " Troca de CC:  de " & RTrim(vCC_Anterior) & " para " & RTrim(vCC_Novo)
            End If


            ' ELAVISOS and ELERROS count records with problems, not message lines; each message
            ' gets its own indented listing line.
            If ELWAR > 0 Then
                ELAVISOS = ELAVISOS + 1
                For ix = 1 To ELWAR
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) & "AVISOS: " & VwAV(ix)
                Next ix
            End If

            If ELERR > 0 Then
                ELERROS = ELERROS + 1
                For ix = 1 To ELERR
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) & "ERRO: " & VwER(ix)
                Next ix
            End If

        Next ELCONT1

        ' Warnings alone never block the import; they only trigger this notice.
        If ELAVISOS > 0 Then
            MsgBox("Localizamos " & Str(ELAVISOS) & " AVISO(S) neste Arquivo.  Verifique a Listagem", vbInformation + vbOKOnly, "Mensagem 10334:  IMPORTANDO ESCALA - MP")
        End If

        OK = 1

        If ELERROS > 0 Then
            OK = 0
            ' With errors, loading continues only if Resposta already holds vbYes from before this
            ' routine. Otherwise only the listing is shown.
            If Resposta = vbYes Then
            Else
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                GoTo Pula_Carga
            End If
            OK = 1
        End If

        If OK = 1 Then
            ' Loading happens only when chk406 is checked and the user confirms having checked the
            ' listing; an unchecked box just shows the listing.
            If frm400x.chk406.Checked = True Then
                Resposta = MsgBox("Arquivo de Importação ESCALA - MP  RELATÓRIO SEM ERROS" & Chr(10) & Chr(10) &
                "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?", vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 10332: ARQUIVO DE IMPORTAÇÃO SEM ERROS")

                If Resposta = vbYes Then
                Else
                    Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                    GoTo Pula_Carga
                End If
            Else
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação ESCALA - MP"
                GoTo Pula_Carga
            End If
        End If

        ' carrega TABMOV
        Call Pbar1_Prepara(CLng(vLimite))

        ' The second pass re-reads the same records and repeats the field extraction, because
        ' nothing from the first pass is kept per record.
        For ELCONT1 = 1 To CShort(vLimite)

            Call Pbar1_Rotina()


            FileGet(38, EscalaMP, ELCONT1)

            ' temporario
            OK = 1

            ' Empresa com N + 002
            vCampoA = "0" & EscalaMP.Empresa

            vMes = Mid(FolhaUSU_DataI, 5, 2)
            vAno = Mid(FolhaUSU_DataI, 1, 4)

            vRegistro = EscalaMP.Registro

            vEvento = EscalaMP.Evento

            vCC_Anterior = EscalaMP.CC_Anterior
            vCC_Novo = EscalaMP.CC_Novo

            vDataIni = EscalaMP.Data_Inicial
            vDataFim = EscalaMP.Data_Final

            Call Leitura_TABCAD_1REG(Val(vRegistro))

            ' Records whose employee cannot be read, or is dismissed, are skipped before vANT is
            ' updated, so they do not count as the previous registration.
            If ERRO = "E" Then
                GoTo Nada
            End If

            ' Demitidos
            If xRow_CAD.Item("situacao") = "D" Then
                GoTo Nada
            End If

            ' An insert happens only when the registration differs from the previous one and a
            ' previous one exists. For registrations A, A, B, the first A sets vANT and inserts
            ' nothing, the second A matches vANT, and only B is inserted.
            If vRegistro <> vANT And RTrim(vANT) <> "" Then

                wTabReg_Ref1 = 0
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                ' Takes characters 12-13 and 15-16 of the current date-time text, which in a
                ' dd/mm/yyyy hh:mm:ss layout give the time as hhmm.
                wTabReg_Hora = RTrim(Mid(CStr(Now), 12, 2) & Mid(CStr(Now), 15, 2))
                wTabReg_Registro = Str(vRegistro)
                ' Data_Inicial arrives as ddmmyyyy and is rearranged to yyyymmdd, so DDMMYYYY
                ' becomes YYYYMMDD.
                wTabReg_data1i = Mid(vDataIni, 5, 4) & Mid(vDataIni, 3, 2) & Mid(vDataIni, 1, 2)
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                wTabReg_campotxt16 = RTrim(vCC_Anterior)
                wTabReg_campotxt24 = RTrim(vCC_Novo)

                wTabReg_Motivo = 0
                wTabReg_OS = nOS
                wTabReg_Comentario = ""

                wTabReg_esocial_lote = "0"
                wTabReg_esocial_recibo = "0"

                ' OP1 and OP2 are set only for event 001001; for any other event they keep
                ' whatever global values they already had.
                If vEvento = "001001" Then
                    wTabReg_OP1 = "1"
                    wTabReg_OP2 = "11"
                End If

                SQLTEXTO = "INSERT INTO tabreg " &
                    "(datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, Motivo, OS, empresa, esocial_lote, esocial_recibo) " &
                    "VALUES "
                ' Text fields go through Replace so a single quote is doubled inside the SQL
                ' literal; folha is the yyyymm prefix of FolhaUSU_DataI.
                SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & Replace(wTabReg_data1i, "'", "''") & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & Replace(wTabReg_campotxt16, "'", "''") & "','" & Replace(wTabReg_campotxt24, "'", "''") & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"


                ' A failed insert shows a message and End stops the whole application, so ELLocal
                ' is never popped on this path.
                Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                If ERRO = "E" Then
                    MsgBox("MENSAGEM PROVISORIA - ERRO NA GRAVACAO DO TABREG")
                    End
                End If

            End If
            ' vANT is updated only for records that reach this point, which is why skipped records
            ' never trigger or block an insert.
            vANT = vRegistro


Nada:
        Next ELCONT1

        ' The logged count is vLimite, the number of records looped over, including ones skipped
        ' or not inserted.
        ww1s = "Importação de ESCALA - MP:  " &
        "Registros " &
        "Incluidos: " & Str(vLimite)

        Call Gravacao_LOG(wwTimer3x, 0, ww1s)

        Call MSGBOX_ROTINA("0090", "Importação do ESCALA - MP")
        Call Load_Frm200()

Pula_Carga:
        ' Every outcome, whether loaded, listing only or missing file, ends by hiding FrmFilex.
        FrmFilex.Hide()

        ' final de rotina
Final1:
        ' Pops this routine's entry from the ELLocal counter and keeps it from going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub


End Module
