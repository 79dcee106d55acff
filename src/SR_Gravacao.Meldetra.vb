' Appends one fixed-width employee movement record to a shared random-access text file, and only
' when the current company row has code 4. A single routine picks a two-digit movement type from
' the global Opcao. It fills the global MeldetraC record from the open employee, vacation, leave
' or termination forms, or from the xRow_CAD row, and pads the fields that do not apply with
' spaces. It then writes the record into the slot just past the file's end. Helpers pass results
' back through CampoZero, CampoNumero and xTabCC rather than return values.
Partial Module SR_Gravacao

    Public Sub Gravacao_MELDETRA_MEGA()

        If xRow_EMP("codigo") <> 4 Then Exit Sub

        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_MELDETRA_MEGA"

        Dim FileTXT As String = ""

        Dim FileName2 As Short = 0
        Dim LinhaNumero As Short = 0
        Dim Existe2 As Short = 0
        Dim nCampo As Integer = 0
        Dim FileLength2 As Integer = 0
        Dim FileRowLength2 As Double = 1

        Frm200_Mensagem1("Aguarde:  Preparando para Gravação do VEM - Recife")

        FileTXT = "c:\001\" & "JOAO" & ".TXT"

        '--------------------------------------------------------------- {Shared - Abrre o arquivo para todos..}
        FileClose(30)
        ' Random mode with the length of MeldetraC gives fixed-width records. Shared access lets other
        ' users open the file at the same time.
        FileOpen(30, FileTXT, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(MeldetraC))

        ' LOF divided by the record length gives the number of whole records, and record numbers
        ' start at 1. A file holding three records therefore yields 3, and the new record goes to
        ' slot 4.
        FileLength2 = LOF(30) / Len(MeldetraC)
        FileLength2 = FileLength2 + 1

        ' Any other Opcao leaves TipoMOV as the previous call left it in the global record.
        ' RESCISAO_CANCELAR sets its code further down.
        If Opcao = "CAD_FUNCIONARIO_INC" Then MeldetraC.TipoMOV = "01"
        If Opcao = "CAD_FUNCIONARIO_ALT" Then MeldetraC.TipoMOV = "02"
        If Mid(Opcao, 1, 14) = "EVENTOS_AFASTA" Then MeldetraC.TipoMOV = "03"
        If Opcao = "FERIAS_INFO" Then MeldetraC.TipoMOV = "04"
        If Opcao = "RESCISAO_INFORMAR" Then MeldetraC.TipoMOV = "05"

        If Mid(Opcao, 1, 14) = "EVENTOS_AFASTA" Then
            ' Leave events take the employee from xRow_CAD, while every other option reads the
            ' employee form fields. Either way the result is read back from CampoZero.
            ZeroAntes(xRow_CAD("registro"), 5)
            MeldetraC.Registro = CampoZero
            MeldetraC.Nome = xRow_CAD("nome")
        Else
            ZeroAntes(Val(FrmFun2x.txtREG.Text), 5)
            MeldetraC.Registro = CampoZero
            MeldetraC.Nome = FrmFunDadosFixosx.txtNome.Text
        End If

        If Opcao = "CAD_FUNCIONARIO_INC" Or Opcao = "CAD_FUNCIONARIO_ALT" Then
            Texto_NumeroTotal(FrmFunDadosFixosx.txtDataAdmissao.Text)
            ' Reorders the eight digits left in CampoNumero by position (5-8, 3-4, 1-2). For
            ' example, 25031999 becomes 19990325.
            MeldetraC.DataAdmissao = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            ZeroAntes(Val(FrmFunDOCx.txtdoc_CTPSNum.Text), 6)
            MeldetraC.CP_Num = CampoZero
            ZeroAntes(Val(FrmFunDOCx.txtdoc_CTPSSerie.Text), 5)
            MeldetraC.CP_Serie = CampoZero
            MeldetraC.CP_Estado = FrmFunDOCx.txtdoc_CTPSEstado.Text
            ' Selects item 2 of the list and reads characters 13 to 27 as the salary. The salary
            ' is also stored in wTabReg_Ref2, and wTabReg_Motivo is reset.
            FrmFun2x.ListVariavel2.SelectedIndex = 2
            Texto_Numero(Mid(FrmFun2x.ListVariavel2.Text, 13, 15))
            wTabReg_Motivo = 0 : wTabReg_Ref2 = Val(CampoNumero)
            ZeroAntes(Val(CampoNumero), 13)
            MeldetraC.Salario = CampoZero
            FrmFun2x.ListVariavel1.SelectedIndex = 1
            w1s = Mid(FrmFun2x.ListVariavel1.Text, 1, 16)
            Leitura_TabCC("", w1s, "")
            ' If no cost centre matches, a message is raised and xRow_CC keeps whatever row it
            ' held before. w1s is reused by the final Else branch.
            If xTabCC.Rows.Count = 0 Then MSGBOX_ROTINA("9999", "75792") Else xRow_CC = xTabCC.Rows(0)
            MeldetraC.Lotacao = xRow_CC("codigo")
            MeldetraC.NomeLotacao = xRow_CC("nome")

        Else

            MeldetraC.DataAdmissao = Space(8)
            MeldetraC.CP_Num = Space(6)
            MeldetraC.CP_Serie = Space(5)
            MeldetraC.CP_Estado = Space(2)
            MeldetraC.Salario = Space(13)
            ' Alteration-free options here rely on xRow_CC having been loaded before this routine
            ' runs.
            If Mid(Opcao, 1, 14) <> "EVENTOS_AFASTA" Then MeldetraC.Lotacao = xRow_CC("codigo") : MeldetraC.NomeLotacao = xRow_CC("nome")

        End If


        If Opcao = "FERIAS_INFO" Then

            ZeroAntes(xRow_CAD("registro"), 5)
            MeldetraC.Registro = CampoZero
            MeldetraC.Nome = RTrim(xRow_CAD("nome"))

            Texto_NumeroTotal(FrmFerias1x.txtFerias_DataI_Gozo.Text)
            MeldetraC.DataInicial = CampoNumero
            Texto_NumeroTotal(FrmFerias1x.lblFerias_DataF_Gozo2.Text)
            MeldetraC.DataFinal = CampoNumero

            MeldetraC.MotivoAfasta = Space(2)

        ElseIf Mid(Opcao, 1, 14) = "EVENTOS_AFASTA" Then

            MeldetraC.TipoMOV = "03"
            ZeroAntes(xRow_CAD("registro"), 5)
            MeldetraC.Registro = CampoZero

            Texto_NumeroTotal(FrmAfastax.txtDataAfasta.Text)
            MeldetraC.DataInicial = CampoNumero

            If RTrim(FrmAfastax.txtDataRetorno.Text) = "" Then
                MeldetraC.DataFinal = Space(8)
            Else
                Texto_NumeroTotal(FrmAfastax.txtDataRetorno.Text)
                MeldetraC.DataFinal = CampoNumero
            End If

            ' Maps the first characters of the reason label to a two-digit code. For example, "P4"
            ' gives "33". Any label that matches no rule stays two spaces.
            ww1s = Mid(FrmAfastax.lblMotivo2.Text, 1, 2)
            ww2s = Space(2)
            If ww1s = "O1" Or ww1s = "O2" Then ww2s = "73"
            If Mid(ww1s, 1, 1) = "P" Then ww2s = "33"
            If Mid(ww1s, 1, 1) = "Q" Then ww2s = "99"
            If Mid(ww1s, 1, 1) = "R" Then ww2s = "50"
            If Mid(ww1s, 1, 1) = "X" Then ww2s = "90"
            If Mid(ww1s, 1, 1) = "Y" Then ww2s = "90"
            If Mid(ww1s, 1, 1) = "U" Then ww2s = "90"

            MeldetraC.MotivoAfasta = ww2s

            MeldetraC.Lotacao = xRow_CAD("centrocusto")
            Leitura_TabCC("", RTrim(xRow_CAD("centrocusto")), "")
            ' When no cost centre is found, the lotation name is written empty.
            If xTabCC.Rows.Count > 0 Then xRow_CC = xTabCC.Rows(0) : MeldetraC.NomeLotacao = RTrim(xRow_CC("nome")) Else MeldetraC.NomeLotacao = ""


        ElseIf Opcao = "RESCISAO_INFORMAR" Then

            ZeroAntes(xRow_CAD("registro"), 5)
            MeldetraC.Registro = CampoZero

            Texto_NumeroTotal(FrmFun5x.lblData2.Text)
            MeldetraC.DataInicial = CampoNumero
            MeldetraC.DataFinal = Space(8)

            MeldetraC.MotivoAfasta = Space(2)

        ElseIf Opcao = "RESCISAO_CANCELAR" Then

            ZeroAntes(xRow_CAD("registro"), 5)
            MeldetraC.Registro = CampoZero
            MeldetraC.TipoMOV = "05"
            ' A cancellation reuses movement type 05 but carries an all-zero start date.
            MeldetraC.DataInicial = "00000000"
            MeldetraC.DataFinal = Space(8)
            MeldetraC.MotivoAfasta = Space(2)

        Else

            Leitura_TabCC("", w1s, "")
            ' Only the registration options keep their lotation; every other option gets blank
            ' fields of the record widths.
            If Opcao <> "CAD_FUNCIONARIO_INC" And Opcao <> "CAD_FUNCIONARIO_ALT" Then MeldetraC.Lotacao = Space(16) : MeldetraC.NomeLotacao = Space(30)
            MeldetraC.DataInicial = Space(8)
            MeldetraC.DataFinal = Space(8)
            MeldetraC.MotivoAfasta = Space(2)

        End If

        MeldetraC.Brancos12 = Space(12)
        ' The blank filler and the trailing vbNewLine make each fixed-width record read as one
        ' text line.
        MeldetraC.Final = vbNewLine

        ' The record is written to the slot computed at the start, and the file is closed
        ' immediately.
        FilePut(30, MeldetraC, FileLength2)
        FileClose(30)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub
End Module
