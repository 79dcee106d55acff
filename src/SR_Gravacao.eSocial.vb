Partial Module SR_Gravacao

    ''' <summary>
    ''' Registra em tabesocial uma remessa a fazer: id do evento (Preenche_eSocial_ID_Inicial),
    ''' id de origem, leiaute, código do registro (matrícula, verba ...), código2 (filial, lotação,
    ''' O.S. ...), situação ("I=aaaammdd", "A=...") e flag1 ("C" contribuinte, "1" afastamento,
    ''' "2" retorno ...), na folha atual, com a data e a hora de hoje.
    ''' </summary>
    Public Sub Gravacao_TabeSocial(ByVal wID As String, ByVal wIdOrigem As String, ByVal wLayout As Object, ByVal wCodigo1 As Object, ByVal wCodigo2 As Object, ByVal wResultado As String, ByVal wFlag1 As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Gravacao: Gravacao_TabeSocial"

        Dim wHora As String = Format(Now, "HHmm")
        SQLTEXTO = "INSERT INTO tabesocial (id, id_origem, layout, codigo1, codigo2, resultado, flag1, folha, folhatipo, datacad, horacad, lote) VALUES (?,?,?,?,?,?,?,?,?,?,?,0)"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", Trim(wID), Trim(wIdOrigem), Trim(CStr(wLayout)), Val(CStr(wCodigo1)), Trim(CStr(wCodigo2)),
                                 Trim(wResultado), Trim(wFlag1), FolhaUSU, FolhaUSU_Tipo & "", HojeInvertido, wHora)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
