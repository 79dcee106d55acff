Partial Module Declara

    ''' <summary>
    ''' Preenche os campos fixos dos registros do arquivo de notas fiscais de serviço (RPS): o tipo
    ''' de cada registro (10 cabeçalho, 20 detalhe, 90 rodapé), a versão do leiaute, o tipo e a
    ''' série do documento, a situação normal e o fim de linha. Os campos de cada nota e os totais
    ''' são preenchidos na gravação do arquivo.
    ''' </summary>
    Public Sub Preenche_Campos_Fixos()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Declara = Preenche_Campos_Fixos"

        nfeH10.TipoRegistro = "10"
        nfeH10.VersaoArquivo = "001"
        nfeH10.Tipo_CNPJ = "2"
        nfeH10.Final = vbCrLf

        nfeD20.TipoRegistro = "20"
        nfeD20.TipoDOC = "RP"
        nfeD20.SerieDOC = Space(5)
        nfeD20.Status = "N"
        nfeD20.Final = vbCrLf

        nfeT90.TipoRegistro = "90"
        nfeT90.Final = vbCrLf

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
