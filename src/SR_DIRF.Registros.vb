Partial Module SR_DIRF

    '----------------------------------------------------------------------------------------------
    ' Registros da DIRF (leiaute com campos separados por "|", uma linha por registro) no arquivo
    ' aberto pelo Grava_DIRF_DIRF no canal 30.  Ordem: Dirf, RESPO, DECPJ, IDREC, BPFDEC + valores
    ' de cada beneficiário, FIMDirf.  Valores em centavos sem separadores; zero fica vazio.
    '----------------------------------------------------------------------------------------------

    Private Function DIRF_Texto(ByVal wTexto As Object) As String
        Dim wT As String = ""
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then wT = CStr(wTexto)
        Troca_Cedilha_Acento(wT)
        Return UCase(Trim(Replace(wwsNew(1) & "", "|", " ")))
    End Function

    Private Function DIRF_Digitos(ByVal wTexto As Object) As String
        Dim wT As String = ""
        Dim i As Integer
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then
            For i = 1 To Len(CStr(wTexto))
                If Mid(CStr(wTexto), i, 1) >= "0" And Mid(CStr(wTexto), i, 1) <= "9" Then wT = wT & Mid(CStr(wTexto), i, 1)
            Next
        End If
        Return wT
    End Function

    '----------------------------------------------------------------------------------------------
    ' DECPJ: declarante pessoa jurídica (xRow_EMP).  CPF do responsável perante o CNPJ: o último
    ' responsável da empresa (tabreg op1 24, comentario 31-41) ou o CPF do RESPO (Frm400 409).
    ' Indicador de plano de saúde = S quando a lista de planos do Frm400 tem itens (só no
    ' arquivo dos funcionários).
    '----------------------------------------------------------------------------------------------
    Public Sub Grava_DIRF_DECPJ()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_DECPJ"

        Dim wCPF As String = ""
        Dim wPlano As String = "N"
        Dim wGuarda As Short = nTabREG

        nTabREG = 6
        Leitura_TabREG(0, "24", "1", "", "", "", "", "", "", "", "", "0", "data1i DESC")
        nTabREG = wGuarda
        If Not xTabREG6 Is Nothing Then
            If xTabREG6.Rows.Count > 0 Then wCPF = DIRF_Digitos(Mid(xTabREG6.Rows(0)("comentario") & "", 31, 11))
        End If
        If Val(wCPF) = 0 Then wCPF = DIRF_Digitos(Frm400x.lbl409b.Text)
        If Flag_Compras = "0" And FrmListx.ListList.Items.Count > 0 Then wPlano = "S"

        PrintLine(30, "DECPJ|" & DIRF_Digitos(xRow_EMP("cnpj")).PadLeft(14, "0"c) & "|" & DIRF_Texto(xRow_EMP("razaosocial")) & "|0|" & wCPF.PadLeft(11, "0"c) & "|N|N|N|N|" & wPlano & "|N|N|N||")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' IDREC: código da receita em wwsNew(100) (vazio = 0561 rendimentos do trabalho assalariado).
    '----------------------------------------------------------------------------------------------
    Public Sub Grava_DIRF_IDREC()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_IDREC"

        Dim wCodigo As String = Trim(wwsNew(100) & "")
        If wCodigo = "" Then wCodigo = "0561"
        PrintLine(30, "IDREC|" & wCodigo & "|")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' BPFDEC: beneficiário pessoa física.  Contribuinte Individual (Flag_Compras = 1): CPF e nome
    ' em wwsNew(2)/(3); funcionário: xRow_CAD.
    '----------------------------------------------------------------------------------------------
    Public Sub Grava_DIRF_BPFDEC()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_BPFDEC"

        Dim wCPF As String
        Dim wNome As String
        If Flag_Compras = "1" Then
            wCPF = DIRF_Digitos(wwsNew(2))
            wNome = DIRF_Texto(wwsNew(3))
        Else
            wCPF = DIRF_Digitos(xRow_CAD("cpf"))
            wNome = DIRF_Texto(xRow_CAD("nome"))
        End If
        PrintLine(30, "BPFDEC|" & wCPF.PadLeft(11, "0"c) & "|" & wNome & "||N|N|")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Valores mensais: registro wwsNew(1) (RTRT, RTPO, RTDP, RTIRF ...) com janeiro a dezembro e
    ' 13o em ww1(1) a ww1(13), em centavos.
    '----------------------------------------------------------------------------------------------
    Public Sub Grava_DIRF_VALORES()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_VALORES"

        Dim wLinha As String = RTrim(wwsNew(1)) & "|"
        Dim X As Integer
        For X = 1 To 13
            If Val(ww1(X)) > 0 Then wLinha = wLinha & CStr(CLng(ww1(X)))
            wLinha = wLinha & "|"
        Next
        PrintLine(30, wLinha)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' FIMDirf: último registro do arquivo
    '----------------------------------------------------------------------------------------------
    Public Sub Grava_DIRF_FIM()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_FIM"

        PrintLine(30, "FIMDirf|")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
