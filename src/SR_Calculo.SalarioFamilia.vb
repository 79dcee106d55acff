' Computes the family allowance into ww1(1) from the uncapped INSS base, using a one-band rule for
' payrolls from 11/2019 onward and a two-band rule for earlier ones. Calculo_Salario_Familia is
' the entry point and hands newer payrolls to Calculo_Salario_Familia_2019_11. Both push their
' name onto LocalPro through ELLocal on entry and pop it on each exit. When Memo is positive, they
' also append explanation lines to mLinhas through Nova_Linha, formatting amounts with PONTUA.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Module SR_Calculo


    Public Sub Calculo_Salario_Familia_2019_11()
        'SF 11/2019
        'Valor_Base_INSS_semLimite
        'TABELA
        'Menor do que "Tabela_SF1_Limite"
        '      "Tabela_SF1"

        ELLocal += 1
        ' The name stays on LocalPro until one of the two exits below pops it, so every return
        ' path must decrement ELLocal.
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Salario_Familia_2019_11"
        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
            MemoID = 100137
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Cálculo do Salário Família" & " - Folha a partir de 11/2019" & " - 1 Faixa de Salário Mínimo"

            ' PONTUA leaves its formatted text in wwsNew(1), so the text is copied to slot 11
            ' before a later PONTUA call overwrites it.
            PONTUA(Valor_Base_INSS_semLimite, 2)
            wwsNew(11) = wwsNew(1)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Base para Verificar se Recebe Salário Família = Base do para INSS: R$ " & wwsNew(11)
            If Valor_Base_INSS_semLimite = 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Base do INSS = ZERO.  Por este motivo o Salário Familia ficou ZERO tambem"
            End If
        End If

        ' A zero base gives a zero allowance. The early exit still pops the name, and the floor at
        ' zero keeps ELLocal from going negative.
        If Valor_Base_INSS_semLimite = 0 Then
            ww1(1) = 0
            ELLocal -= 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ww1(1) = 0
        ' The comparison is inclusive: a base exactly equal to Tabela_SF1_Limite still receives
        ' Tabela_SF1. Any higher base keeps the 0 set on the line above.
        If Valor_Base_INSS_semLimite <= Tabela_SF1_Limite Then
            ww1(1) = Tabela_SF1
            If Memo > 0 Then
                PONTUA(Tabela_SF1_Limite, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(Tabela_SF1, 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Verifiquei que a Base SalFamilia é Menor do que R$ " & wwsNew(12) & " assim o Salário Familia será R$ " & wwsNew(13)
            End If
        Else
            If Memo > 0 Then
                PONTUA(Tabela_SF1_Limite, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Verifiquei que a Base SalFamilia é Maior do que R$ " & wwsNew(12) & " assim o NÃO haverá Salário Familia"
            End If
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Calculo_Salario_Familia()

        ' For this one client and company pair nothing runs: ww1(1) keeps whatever value it had,
        ' and nothing is pushed onto LocalPro.
        If F10CliN = 801 And Empresa_Numero = 1001 Then Exit Sub

        ' FolhaUSU is compared as a year-month number. For example, 201911 takes the one-band
        ' routine, while 201910 continues to the two-band rule below.
        If FolhaUSU >= 201911 Then
            Calculo_Salario_Familia_2019_11()
            Exit Sub
        End If

        ELLocal += 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Salario_Familia"
        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
            MemoID = 100137
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Cálculo do Salário Família"
            PONTUA(Valor_Base_INSS_semLimite, 2)
            wwsNew(11) = wwsNew(1)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Base para Verificar se Recebe Salário Família = Base do para INSS: R$ " & wwsNew(11)
            If Valor_Base_INSS_semLimite = 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Base do INSS = ZERO.  Por este motivo o Salário Familia ficou ZERO tambem"
            End If
        End If

        If Valor_Base_INSS_semLimite = 0 Then
            ww1(1) = 0
            ELLocal -= 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ww1(1) = 0
        ' The bands are tested in order and the first match wins. A base above Tabela_SF1_Limite
        ' but not above Tabela_SF2_Limite receives Tabela_SF2.
        If Valor_Base_INSS_semLimite <= Tabela_SF1_Limite Then
            ww1(1) = Tabela_SF1
            If Memo > 0 Then
                PONTUA(Tabela_SF1_Limite, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(Tabela_SF1, 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Verifiquei que a Base SalFamilia é Menor do que R$ " & wwsNew(12) & " assim o Salário Familia será R$ " & wwsNew(13)
            End If

        ElseIf Valor_Base_INSS_semLimite <= Tabela_SF2_Limite Then
            ww1(1) = Tabela_SF2
            If Memo > 0 Then
                PONTUA(Tabela_SF2_Limite, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(Tabela_SF2, 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Verifiquei que a Base SalFamilia é Menor do que R$ " & wwsNew(12) & " assim o Salário Familia será R$ " & wwsNew(13)
            End If
        Else
            ' Above Tabela_SF2_Limite there is no allowance; ww1(1) keeps the 0 assigned before
            ' the band tests.
            If Memo > 0 Then
                PONTUA(Tabela_SF2_Limite, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Verifiquei que a Base SalFamilia é Maior do que R$ " & wwsNew(12) & " assim o NÃO haverá Salário Familia"
            End If
        End If

        ' This pops the name pushed on entry, mirroring the early-exit path for a zero base.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub


End Module
