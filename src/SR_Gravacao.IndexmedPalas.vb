' Two export routines read every tabcad row ordered by registro and write one semicolon-separated
' record per employee: an INDEXMED .csv and a PALAS .TXT, each in its own folder on C:. When
' ELselREG is above zero, only registrations listed in mselREG(1..ELselREG) are exported. Each
' field is built in a wwsNew slot from 101 upward, padded to a fixed width, then joined. Both
' routines share the same order of steps: push LocalPro, set db_Flag, open file number 30, loop,
' close the file, close the database, clear the notice, reload Frm200, pop ELLocal. A missing
' function, or in PALAS a missing cost center, shows a message and ends the application.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.CompilerServices
Imports VB = Microsoft.VisualBasic

Partial Module SR_Gravacao


    '=================================================

    Public Sub Gravacao_INDEXMED()
        '***********************************************
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: INDEXMED - Cadastro"

        Dim Contador As Short
        Dim k As Integer
        Dim Linha As String
        Dim Contador_Gravados As Short

        ContaREG = 0
        ERRO = ""
        Linha = ""
        Contador_Gravados = 0
        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento("1", "Gravando Arquivo Cadastro INDEXMED")

        '------------------------------------------------------
        Call ZeroAntes(F10CliN, 6)
        wwsNew(100) = "C:\INDEXMED_LANNELOR\"
        If System.IO.Directory.Exists((VB.RTrim(wwsNew(100)))) = False Then VB.MkDir((wwsNew(100)))
        ' The name is HOJE plus hhmmss taken from positions 1-2, 4-5 and 7-8 of the time text, so
        ' "14:05:09" gives "_as_140509". This assumes the time converts to text starting in
        ' hh:mm:ss form.
        Arquivo = "c:\INDEXMED_LANNELOR\INDEXMED_F10_" & HOJE & "_as_" & VB.Mid$(TimeOfDay, 1, 2) & VB.Mid$(TimeOfDay, 4, 2) & VB.Mid$(TimeOfDay, 7, 2) & ".csv"
        ' Closing file number 30 first frees it if an earlier run left it open, so the FileOpen in
        ' Output mode can reuse the number.
        FileClose(30)
        FileOpen(30, Arquivo, OpenMode.Output)

        '----------------------------------------------------------------------
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
        Leitura_TABCAD()
        '---------------------------------------------
        Pbar1_Prepara(xTabCAD.Rows.Count - 1)
        p1 = 0
        ' With an empty table the upper bound is -1 and the loop never runs, but the file has
        ' already been created. Contador is a Short, so the row count must stay within its range.
        For Contador = 0 To CShort(xTabCAD.Rows.Count - 1)
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows.Item(Contador)
            OK = 1
            ' Selection filter. With ELselREG = 2, mselREG(1) = 15 and mselREG(2) = 40, row 40
            ' matches on the second pass and is exported, while row 16 ends with OK = 0 and is
            ' skipped.
            If ELselREG > 0 Then
                OK = 0
                For z2 = 1 To ELselREG
                    If xRow_CAD("registro") = mselREG(z2) Then
                        OK = 1
                        Exit For
                    End If
                Next
            End If
            If OK = 1 Then
                Leitura_TabCC("", Trim(xRow_CAD("centrocustow")), "")
                wwsNew(101) = ""
                ' Both statements after Then are conditional. A missing cost center leaves the
                ' field as 40 spaces rather than stopping the export.
                If xTabCC.Rows.Count > 0 Then xRow_CC = xTabCC.Rows.Item(0) : wwsNew(101) = Trim(xRow_CC("nome"))
                ' Padding uses Space(width - length). A trimmed value longer than the width gives
                ' Space a negative count, which raises an error, so values must fit their field.
                wwsNew(101) = Trim(wwsNew(101)) & Space(40 - Len(Trim(wwsNew(101))))

                Leitura_TabFuncao(xRow_CAD("funcaow"))
                If xtabFuncao.Rows.Count = 0 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    ' The registration is shown as the zero-padded value read back from CampoZero.
                    ' End then stops the whole application with file 30 still open.
                    MsgBox("Função NÃO ENCONTRADA - Matricula " & CampoZero, MsgBoxStyle.Critical, "Mensagem 12333 - Gravação PALAS CANCELADA")
                    End
                Else
                    xRow_Funcao = xtabFuncao.Rows(0)
                    wwsNew(102) = xRow_Funcao("cbo")
                    wwsNew(102) = Trim(wwsNew(102)) & Space(10 - Len(Trim(wwsNew(102))))

                    wwsNew(103) = xRow_Funcao("nome")
                    wwsNew(103) = Trim(wwsNew(103)) & Space(40 - Len(Trim(wwsNew(103))))

                End If

                Call BarraData(xRow_CAD("datanascimento"), "I")
                ' BarraData leaves its result in wd, which is read right after each call.
                wwsNew(104) = wd
                wwsNew(104) = Trim(wwsNew(104)) & Space(10 - Len(Trim(wwsNew(104))))

                Call BarraData(xRow_CAD("dataadmissao"), "I")
                wwsNew(105) = wd
                wwsNew(105) = Trim(wwsNew(105)) & Space(10 - Len(Trim(wwsNew(105))))


                ' Because of the "acesso DESC" ordering, row 0 is the entry with the highest
                ' acesso.
                Call Leitura_TabREG(xRow_CAD("registro"), 106, 1, "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows.Item(0)
                    Call BarraData(xRow_REG("data1i"), 6)
                    wwsNew(106) = wd
                    wwsNew(106) = Trim(wwsNew(106)) & Space(10 - Len(Trim(wwsNew(106))))
                Else
                    wwsNew(106) = Space(10)

                End If

                wwsNew(107) = xRow_CAD("sexo")
                ' Width 1: an empty sexo becomes one space.
                wwsNew(107) = Trim(wwsNew(107)) & Space(1 - Len(Trim(wwsNew(107))))


                Call ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(108) = CampoZero
                wwsNew(108) = Trim(wwsNew(108)) & Space(6 - Len(Trim(wwsNew(108))))

                Call ZeroAntes(xRow_CAD("cpf"), 11)
                wwsNew(109) = CampoZero
                wwsNew(109) = Trim(wwsNew(109)) & Space(11 - Len(Trim(wwsNew(109))))

                wwsNew(110) = xRow_CAD("situacao")
                ' situacao is trimmed but not padded, so this field has no fixed width.
                wwsNew(110) = Trim(wwsNew(110))


                Call Leitura_TabREG(xRow_CAD("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows.Item(0)
                    ' The e-mail: up to 100 characters from position 108 of comentario. A shorter
                    ' comentario yields empty text, which is then padded to 100 spaces.
                    wwsNew(111) = VB.Mid(xRow_REG("comentario"), 108, 100)
                    wwsNew(111) = Trim(wwsNew(111)) & Space(100 - Len(Trim(wwsNew(111))))
                Else
                    wwsNew(111) = Space(100)
                End If

                wwsNew(112) = "S"


                '---------------------------------------------------------------

                Linha = ""
                ' Slots 101 to 110 each get a trailing ";". Slot 111 follows without one, so each
                ' record has eleven fields.
                For z1 = 101 To 110
                    Linha = Linha & wwsNew(z1) & ";"
                Next
                ' Print adds no line ending, so the vbNewLine appended here ends each record.
                ' RTrim strips only spaces, so the break survives and the file ends with a line
                ' break.
                Linha = Linha & RTrim(wwsNew(111)) & vbNewLine
                Print(30, VB.RTrim(Linha))

            End If
            '-------------------------
        Next
        FileClose(30)

        db_Flag = 0
        ' Closing the database here runs only after every row has been processed and the export
        ' file is already closed.
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")


        Call EvitaDUP_Aviso_em_Processamento(0, "")

        MsgBox("Arquivo Gravado na pasta C:\INDEXMED_F10", MsgBoxStyle.Information, "Gravação Concluida")
        Call Load_Frm200()
        ELLocal = ELLocal - 1
        ' Clamped so a mismatched push and pop cannot leave a negative index into LocalPro.
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Gravacao_PALAS_Cadastro()
        '***********************************************
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_PALAS_Cadastro"

        Dim Contador As Short
        Dim k As Integer
        Dim Linha As String
        Dim Contador_Gravados As Short

        ContaREG = 0
        ERRO = ""
        Linha = ""
        Contador_Gravados = 0
        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento("1", "Gravando Arquivo Cadastro Palas")

        '------------------------------------------------------
        Call ZeroAntes(F10CliN, 6)
        wwsNew(100) = "C:\PALAS_LANNELOR\"
        If System.IO.Directory.Exists((VB.RTrim(wwsNew(100)))) = False Then VB.MkDir((wwsNew(100)))
        Arquivo = "c:\PALAS_LANNELOR\Q_F10_" & HOJE & "_as_" & VB.Mid$(TimeOfDay, 1, 2) & VB.Mid$(TimeOfDay, 4, 2) & VB.Mid$(TimeOfDay, 7, 2) & ".TXT"
        FileClose(30)
        FileOpen(30, Arquivo, OpenMode.Output)

        '----------------------------------------------------------------------
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
        Leitura_TABCAD()
        '---------------------------------------------
        Pbar1_Prepara(xTabCAD.Rows.Count - 1)
        p1 = 0
        For Contador = 0 To CShort(xTabCAD.Rows.Count - 1)
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows.Item(Contador)
            OK = 1
            If ELselREG > 0 Then
                OK = 0
                For z2 = 1 To ELselREG
                    If xRow_CAD("registro") = mselREG(z2) Then
                        OK = 1
                        Exit For
                    End If
                Next
            End If
            If OK = 1 Then
                wwsNew(101) = xRow_CAD("nome")
                ' Unlike INDEXMED, the employee name comes first and function and cost center come
                ' later.
                wwsNew(101) = Trim(wwsNew(101)) & Space(40 - Len(Trim(wwsNew(101))))

                Call BarraData(xRow_CAD("dataadmissao"), "I")
                wwsNew(102) = wd
                wwsNew(102) = Trim(wwsNew(102)) & Space(10 - Len(Trim(wwsNew(102))))


                Call ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(103) = CampoZero
                wwsNew(103) = Trim(wwsNew(103)) & Space(6 - Len(Trim(wwsNew(103))))

                ' Reuses the CampoZero just set from registro, so fields 103 and 104 both hold the
                ' six-digit registration.
                wwsNew(104) = CampoZero
                wwsNew(104) = Trim(wwsNew(104)) & Space(6 - Len(Trim(wwsNew(104))))

                ' Joins id_num and id_orgao with two spaces, then pads to 25. For example, "123"
                ' and "SSP" give "123  SSP" followed by 17 spaces.
                wwsNew(105) = xRow_CAD("id_num") + "  " + xRow_CAD("id_orgao")
                wwsNew(105) = Trim(wwsNew(105)) & Space(25 - Len(Trim(wwsNew(105))))

                wwsNew(106) = xRow_CAD("pis")
                wwsNew(106) = Trim(wwsNew(106)) & Space(12 - Len(Trim(wwsNew(106))))


                Call Leitura_TabFuncao(xRow_CAD("funcaow"))
                If xtabFuncao.Rows.Count = 0 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Função NÃO ENCONTRADA - Matricula " & CampoZero, MsgBoxStyle.Critical, "Mensagem 12333 - Gravação PALAS CANCELADA")
                    End
                Else
                    xRow_Funcao = xtabFuncao.Rows(0)
                    wwsNew(107) = xRow_Funcao("nome")
                    wwsNew(107) = Trim(wwsNew(107)) & Space(40 - Len(Trim(wwsNew(107))))
                End If

                ' Here a missing cost center is fatal, whereas INDEXMED writes blanks for it.
                Call Leitura_TabCC("", xRow_CAD("centrocustow"), "")
                If xTabCC.Rows.Count = 0 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Centro de Custo NÃO ENCONTRADO - Matricula " & CampoZero, MsgBoxStyle.Critical, "Mensagem 12333 - Gravação PALAS CANCELADA")
                    End
                Else
                    xRow_CC = xTabCC.Rows.Item(0)
                    wwsNew(108) = xRow_CC("nome")
                    wwsNew(108) = Trim(wwsNew(108)) & Space(40 - Len(Trim(wwsNew(108))))
                End If


                ' The registration is taken a third time for field 109.
                Call ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(109) = CampoZero
                wwsNew(109) = Trim(wwsNew(109)) & Space(6 - Len(Trim(wwsNew(109))))

                ' Field 110 is empty, so every record ends with ";;001".
                wwsNew(110) = ""


                wwsNew(111) = "001"


                '---------------------------------------------------------------
                If Contador_Gravados <> 0 Then
                    Linha = Chr(13) + Chr(10)
                Else
                    Contador_Gravados = 1
                    Linha = ""

                End If

                For z1 = 101 To 110
                    Linha = Linha & wwsNew(z1) & ";"
                Next
                Linha = Linha & RTrim(wwsNew(111))

                Print(30, VB.RTrim(Linha))

            End If
            '-------------------------
        Next
        FileClose(30)

        db_Flag = 0
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")


        Call EvitaDUP_Aviso_em_Processamento(0, "")

        ' No completion message is shown here; only the Frm200 reload marks the end.
        Call Load_Frm200()
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
