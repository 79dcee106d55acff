' Groups public procedures named by version number in one module, so any part of the program can
' call them without qualifying the name. The module has no fields, so these procedures share no
' state, and calling them in any order or more than once gives the same result. Option Strict Off
' allows implicit narrowing conversions and late binding throughout.
Option Strict Off
Option Explicit On

Module SR_VersaoDB
    Public Sub Versao_DB_Numero()
    End Sub

    Public Sub Versao_xxxxxx()

        Dim i As Short
        Dim TabelasDim(,) As String
        Dim tTabelasDim As Short

        ' The bounds are inclusive, so this allocates 100 rows (0 to 99) by 10 columns (0 to 9),
        ' which is 1000 string slots that all start as Nothing.
        ReDim TabelasDim(99, 9)

    End Sub

    Public Sub Versao_00002()

    End Sub

    Public Sub Versao_Atualiza_TABTAB_TABREG_TABTABX(wVersao As Short)

    End Sub

    Public Sub Versao_00003()

    End Sub

    Public Sub Versao_00004()

    End Sub
    Public Sub Versao_00005()

    End Sub
    Public Sub Versao_00006()

    End Sub
    Public Sub Versao_00007()

    End Sub
    Public Sub Versao_00008()

    End Sub
    Public Sub Versao_00009()

    End Sub
    Public Sub Versao_00010()

    End Sub
    Public Sub Versao_00011()

    End Sub
    Public Sub Versao_00012()

    End Sub
    Public Sub Versao_00013()

    End Sub
    Public Sub Versao_00014()

    End Sub
    ''' <summary>
    ''' Declaration order inside a module does not affect callers, so numbers 20 down to 15
    ''' appearing out of sequence changes nothing.
    ''' </summary>
    Public Sub Versao_00020()

    End Sub
    Public Sub Versao_00019()

    End Sub
    Public Sub Versao_00018()

    End Sub
    Public Sub Versao_00017()

    End Sub
    Public Sub Versao_00016()

    End Sub
    Public Sub Versao_00015()

    End Sub
    Public Sub Versao_00022()

    End Sub
    Public Sub Versao_00021()

    End Sub
    Public Sub Versao_00023()

    End Sub
    Public Sub Versao_00024()

    End Sub
    Public Sub Versao_00025()

    End Sub
    Public Sub Versao_00026()

    End Sub
    Public Sub Versao_00027()

    End Sub
    Public Sub Versao_00028()

    End Sub
    Public Sub Versao_00029()

    End Sub
    Public Sub Versao_00030()

    End Sub
    Public Sub Versao_00031()

    End Sub
    Public Sub Versao_00032()

    End Sub
End Module
