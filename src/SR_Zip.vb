Module SR_Zip

    Public Sub Zipar()

        Dim Caminho_Winrar As String

        ' Dir() stood here: with no Dir(path) search before it, it only raised an error.
        Caminho_Winrar = "C:\Lannelor\Programa\Lannelor\bin\winrar c:\lannelor\arquivos\copia1\Arquivo " & Base_Local & "\*.accdb"

        ' Shell starts the compressor without waiting, so archiving continues after return.
        Shell(Caminho_Winrar, vbMinimizedFocus)

    End Sub


End Module
