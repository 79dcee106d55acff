Partial Module SR_Gravacao

    ''' <summary>
    ''' 2-2-7: the leave P3 (sickness up to 15 days) of the employee Acesso_TabCAD with OS wOS
    ''' becomes P1 (more than 15 days), with the motive's text of table 503.
    ''' </summary>
    Public Sub Gravacao_Afastamento_P3_P1(ByVal wOS As Long)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Afastamento_P3_P1"

        Call Preenche_Matriz_Afasta_Motivos()
        w1s = "P1"
        For z1 = 1 To ELww
            If Mid(mWW(z1), 1, 2) = "P1" Then w1s = RTrim(mWW(z1))
        Next
        SQLTEXTO = "UPDATE tabreg SET campotxt16 = 'P1', comentario = ? WHERE op1 = 6 AND op2 < 100 AND registro = ? AND os = ? AND campotxt16 = 'P3'"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", w1s, Acesso_TabCAD, wOS)
        Call Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Afastamento P3 trocado para " & w1s)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
