' For client 690 in the 2023 DIRF, this writes one pipe-delimited OPSE line for the holder to
' Frm400x.List400w. It then takes the holder's annual dental plan amount and splits it across the
' holder's dependents, writing one DTPSE line per dependent. The routines share module state:
' wwsNew holds the fields, wGRAVA holds the joined line, and xRow_CAD and xTabDEP hold the holder
' and dependent rows.
Partial Module SR_DIRF

    Public Sub www_Grava_DIRF_PlanoSaude_Ate_2022()
    End Sub

    Public Sub DIRF_ESPECIAL_000690_2023_ODONTOPREV()

        Dim YY_0270F As Int16 = 0

        If F10CliN = 690 And AnoDirf = "2023" Then

            If YY_0270F = 0 Then
                '1-Titular=Valor
                '2-Dependente 1=Ficha0f
                '3-Dependente 2=Vem na tabela
                wGRAVA = ""
                ' The key is a fixed prefix, the holder's cpf and the suffix 2.
                wwsNew(1) = "58119199" + xRow_CAD("cpf") + "2"
                wwsNew(2) = "OPSE"
                wwsNew(3) = "58119199000151"
                wwsNew(4) = "ODONTOPREV DEP"
                wwsNew(5) = "301949"

                wGRAVA = ""
                For z = 1 To 5
                    wGRAVA = wGRAVA & wwsNew(z) & "|"
                Next z
                Frm400x.List400w.Items.Add(wGRAVA)
                YY_0270F = 1
            End If

            ' The value read from w1 right after this call is taken as the annual plan amount, and
            ' CInt rounds it to a whole number.
            Especial_000690_Coral_DIRF2023_PlanoSaude()

            ValorAnual_Plano = CInt(w1)
            Qtd_DEPS = 0

            If ValorAnual_Plano > 0 Then
                ' This loads the holder's dependents into xTabDEP by registro. Both passes skip
                ' rows with situacao "D", so the count matches the lines written.
                Leitura_TabDEP(0, xRow_CAD("registro"), "cpf")
                For z3 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z3)
                    If xRow_DEP("situacao") <> "D" Then
                        Qtd_DEPS = Qtd_DEPS + 1
                    End If
                Next
                ' With no active dependents, only a message is shown, and no DTPSE line is
                ' written.
                If Qtd_DEPS = 0 Then
                    MsgBox("Dependentes = zero na Matricula " & Str(xRow_CAD("registro")), MsgBoxStyle.Information, "Mensagem 15482:  ERRO Plano Saude Dependente")
                End If
                If Qtd_DEPS > 0 Then
                    Dim Resto_DEPS As Double = ValorAnual_Plano - Int(ValorAnual_Plano / Qtd_DEPS) * Qtd_DEPS
                    For z3 = 0 To xTabDEP.Rows.Count - 1
                        xRow_DEP = xTabDEP.Rows(z3)
                        If xRow_DEP("situacao") <> "D" Then
                            ' Slots 1 to 5 still hold the OPSE values, so every slot up to 7 is
                            ' overwritten before the line is joined.
                            wwsNew(3) = xRow_DEP("cpf")
                            'Cpf=vem do Dependente, obrigatorio
                            wwsNew(4) = ""
                            'Nome falso, sem usar agora.
                            wwsNew(5) = xRow_DEP("nome")
                            'Usar sempre a Data 10-DT Dependente, qdo do titular nunca pega
                            wwsNew(6) = "10"
                            'Valor Dividido
                            ZeroAntes(Int(ValorAnual_Plano / Qtd_DEPS) + Resto_DEPS, 9)
                            Resto_DEPS = 0
                            ' Int truncates the split, so 1000 over 3 dependents writes 333 each
                            ' and the remaining 1 goes to the first dependent written.
                            wwsNew(7) = CampoZero
                            wwsNew(2) = "DTPSE"
                            ' Every dependent line carries the holder's cpf with the suffix 3, not
                            ' the dependent's.
                            wwsNew(1) = Acesso_PLANO + xRow_CAD("cpf") + "3"
                            'OBS: Data de Inicio validado no W_738_PLANODES

                            wGRAVA = ""
                            For z = 1 To 7
                                wGRAVA = wGRAVA & wwsNew(z) & "|"
                            Next z
                            Frm400x.List400w.Items.Add(wGRAVA)
                        End If
                    Next
                End If
                ValorAnual_Plano = 0
            End If

        End If

    End Sub

End Module
