Partial Module SR_EvitaDUP

    ''' <summary>
    ''' True when the employee wRegistro is among those chosen in Frm400's lines 2 and 3 (or none
    ''' was chosen).
    ''' </summary>
    Public Function EvitaDUP_Registro_Escolhido(ByVal wRegistro As Object) As Boolean
        If ELselREG = 0 Then Return True
        For z As Integer = 1 To ELselREG
            If mselREG(z) = Val(wRegistro & "") Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' 4-3-1: the fixed movements running in this payroll, of the employees of lines 2 and 3 and
    ''' the verba of line 5, go to FrmList; the ones marked stop from this payroll on when the
    ''' list returns (FrmList's MOV_FIXO_INTERROMPER).
    ''' </summary>
    Public Sub EvitaDUP_MovFixo_Interromper()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_MovFixo_Interromper"

        Dim wVerba As Integer = Val(Mid(Frm400x.lbl405b.Text, 1, 4))
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call ACCESS_DATASET("SELECT * FROM tabfix WHERE situacao = 'A' AND folhaparada = 0 AND folhai <= ? AND folhaf >= ? AND (verba = ? OR ? = 0) ORDER BY registro, verba", "tabfix", "FOLHAnnn", FolhaUSU, FolhaUSU, wVerba, wVerba)
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - Escolher Movimento(s) Fixo(s) para INTERROMPER nesta Folha"
        mParaForm(12) = "MOVIMENTOS FIXOS ATIVOS"
        mParaForm(20) = ""
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        Call LOAD_FrmLIST()
        For z1 = 0 To xTabFIX.Rows.Count - 1
            xRow_FIX = xTabFIX.Rows(z1)
            If Not EvitaDUP_Registro_Escolhido(xRow_FIX("registro")) Then Continue For
            Call ZeroAntes(xRow_FIX("registro"), 8)
            w1s = CampoZero
            If Val(xRow_FIX("registro")) > 0 Then w1s = w1s & " - " & Mid(Frm200.Menus_Nome(xRow_FIX("registro")), 1, 30)
            Call ZeroAntes(xRow_FIX("verba"), 4)
            w1s = Mid(w1s & Space(45), 1, 45) & "Verba " & CampoZero & " - " & Mid(mVerbas(xRow_FIX("verba")), 45, 20)
            Call PONTUA(xRow_FIX("valor"), 2)
            w1s = w1s & "  Valor " & wwsNew(1)
            Call ZeroAntes(xRow_FIX("acesso"), 8)
            FrmListx.ListSele.Items.Add(w1s & Space(200 - Len(w1s)) & CampoZero)
        Next
        If FrmListx.ListSele.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "MOVIMENTOS FIXOS ATIVOS")
        Else
            Frm400x.Hide()
            FrmListx.Show()
            FrmListx.Focus()
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 5-3 without an employee in line 2: the calculation of the employees of line 3 (or of all
    ''' calculated in the payroll of line 5) in FrmCalcV, the first shown, Próximo and Anterior
    ''' going through the others (mselREG, ended by a zero, at FrmCalcV's ELposREG). ELselREG stays
    ''' the count of line 3, so each OK (also after "Nova Seleção") walks what the lines name then.
    ''' </summary>
    Public Sub EvitaDUP_Calculo_Visualiza()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Calculo_Visualiza"

        Dim wTotal As Short = ELselREG
        If wTotal = 0 Then
            Call Localiza_FolhaCALC(RTrim(Frm400x.lbl405b.Text))
            Call ACCESS_DATASET("SELECT DISTINCT registro FROM tabtotal WHERE folha = ? AND folhatipo = ? AND folhaseq = ? ORDER BY registro", "tabtotal", "FOLHAnnn", FolhaCALC, FolhaCALC_Tipo, FolhaCALC_SEQ)
            For z1 = 0 To xTabTOTAL.Rows.Count - 1
                wTotal += 1
                mselREG(wTotal) = xTabTOTAL.Rows(z1)("registro")
            Next
        End If
        If wTotal = 0 Then
            Call MSGBOX_ROTINA("0500", "FUNCIONÁRIO CALCULADO NESTA FOLHA")
        Else
            mselREG(wTotal + 1) = 0
            FrmCalcVx.ELposREG = 1
            Acesso_TabCAD = mselREG(1)
            Call Leitura_TABCAD_1REG(Acesso_TabCAD)
            FrmCalcVx.cmdAnterior.Visible = True
            FrmCalcVx.cmdProximo.Visible = True
            FrmCalcVx.Visible = True
            Call Preenche_FrmCalcV()
            FrmCalcVx.Focus()
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
