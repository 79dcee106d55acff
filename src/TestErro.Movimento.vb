Partial Module TestErro

    ''' <summary>
    ''' 3-D Dissídio - Diferença: the verba that gets the difference (line 5) and the base payroll
    ''' (line 6) are required. TesteNumero 999 runs both checks, another number only that one.
    ''' </summary>
    Public Sub Teste_Erro_Frm400_MOV_DISSIDIO_DIF(ByVal TesteNumero As Short)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_Frm400_MOV_DISSIDIO_DIF"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 2, wI, wF)

        For I = wI To wF
            If I = 1 And Val(Mid(Frm400x.lbl405b.Text, 1, 4)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("1010", "Verba do Dissídio (Linha 5)") : Exit For
            If I = 2 And Val(Mid(Frm400x.lbl406b.Text, 1, 4)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("1010", "Folha Inicial do Dissídio (Linha 6)") : Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

End Module
