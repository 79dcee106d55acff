' Computes the value of a payroll item whose quantity is given in days or in hours. The result
' goes into the shared MMOVV table, and when Memo is positive a step-by-step calculation memory is
' appended to mLinhas through SR_Print.Nova_Linha. All state lives in Declara: the current item
' Acesso_TabVerba, its fixed-width record in mVerbas, the quantities in MMOVq and the employee row
' xRow_CAD. The day routine uses either a fixed daily rate or the sum of the listed incidences
' spread over the month's days; the hour routine uses incidences per worked hour plus the hourly
' salary, scaled by an item percentage. Each routine pushes its name onto LocalPro on entry and
' pops it on every exit path.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Module SR_Calculo

    ''' <summary>
    ''' wComp selects the MMOVq/MMOVV column that is read and written, so the quantity and the
    ''' result share the same column.
    ''' </summary>
    Public Sub Calculo_Verba_em_Dias(ByVal wComp As Short)
        ' Pushes this routine's name onto the LocalPro trace stack; the matching pop at the end
        ' must run on every exit or the stack depth drifts.
        Declara.ELLocal += 1 : Declara.LocalPro(Declara.ELLocal) = "SR_Calculo = Calculo_Verba_em_Dias"

        Dim wrefe As Integer
        Dim wbase As Long
        Dim wtone As Integer, w3ons As Short, wQtdDiasBaseMes As Short

        ' FolhaUSU_DataI is read as yyyymm… (year in characters 1-4, month in 5-6). February uses
        ' 28 days, or 29 in leap years. Other months use QtdDiasBaseMes.
        wQtdDiasBaseMes = Declara.QtdDiasBaseMes
        If VB.Mid(Declara.FolhaUSU_DataI, 5, 2) = "02" Then
            wQtdDiasBaseMes = 28
            ' Gregorian leap test on the year digits: 2024 gives 29, 1900 gives 28 (divisible by
            ' 100 but not 400), and 2000 gives 29.
            If (Val(VB.Mid(Declara.FolhaUSU_DataI, 1, 4)) Mod 4 = 0 And Val(VB.Mid(Declara.FolhaUSU_DataI, 1, 4)) Mod 100 <> 0) Or Val(VB.Mid(Declara.FolhaUSU_DataI, 1, 4)) Mod 400 = 0 Then wQtdDiasBaseMes = 29
        End If

        If Declara.Memo > 0 Then
            ' ZeroAntes leaves its zero-padded text in CampoZero, which is copied at once because
            ' the MemoID call on the next lines overwrites it.
            SubRot.ZeroAntes(Declara.Acesso_TabVerba, 4) : Declara.wwsNew(11) = Declara.CampoZero
            Declara.wwsNew(12) = Str(Declara.MMOVq(Declara.Acesso_TabVerba, wComp))
            Declara.MemoID = 102119 : SubRot.ZeroAntes(Declara.MemoID, 6)
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Declara.Linha_Tracos_Antes18Brancos
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(18) & "Memória: " & Declara.CampoZero & " = Calculo do Valor da Verba: " & Declara.wwsNew(11) & " - " & RTrim(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 5, 40)) & "  Quantidade =" & Declara.wwsNew(12) & " dia(s)"
        End If

        ' The day count is kept as an Integer, so any fractional quantity in MMOVq is rounded when
        ' it is assigned here.
        wrefe = Declara.MMOVq(Declara.Acesso_TabVerba, wComp)

        ' Characters 151-156 of the item record hold a fixed value per day; when it is positive,
        ' the incidence search below is skipped entirely.
        If Val(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 151, 6)) > 0 Then

            ' Example: a fixed daily value of 150 with 3 days gives 450, with no use of the
            ' month's day count.
            Declara.MMOVV(Declara.Acesso_TabVerba, wComp) = Val(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 151, 6)) * wrefe
            If Declara.Memo > 0 Then
                ' PONTUA returns its formatted text in wwsNew(1), so each result is copied to
                ' another slot before the next PONTUA call overwrites it.
                SubRot.PONTUA(Declara.MMOVV(Declara.Acesso_TabVerba, wComp), 2) : Declara.wwsNew(41) = Declara.wwsNew(1)
                SubRot.PONTUA(Val(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 151, 6)), 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Verba de Diária com Valor Especial = R$ " & Declara.wwsNew(31)
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & Space(22 - Len(Declara.wwsNew(41))) & Declara.wwsNew(41) & "   = " & Space(22 - Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & "  X      " & Str(wrefe)
            End If
        Else
            If Declara.Memo > 0 Then
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Localizando Valores do Movimento para incidencia na Base de Calculo"
            End If
            ' Characters 401-520 hold up to 30 item codes of 4 digits each; trimming trailing
            ' blanks makes the loop stop after the last filled code.
            Declara.ww2s = RTrim(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 401, 120))
            wtone = Len(Declara.ww2s)
            ' Example: a list "00010035" has length 8, so z1 takes 1 and 5 and the codes read are
            ' 1 and 35; a blank slot inside the list reads as code 0.
            For Declara.z1 = 1 To wtone Step 4
                w3ons = Val(VB.Mid(Declara.ww2s, Declara.z1, 4))
                Declara.k = 0 : Declara.z2 = 0
                ' Scans columns 0 through 10 of MMOVV for the listed code and adds every positive
                ' value it finds.
                Do While Declara.z2 <= 10
                    ' For code 1 the employee's registered salary (salariow) replaces column 0,
                    ' and k stops it being added twice; columns 1-10 of code 1 still go through
                    ' the Else branch.
                    If w3ons = 1 And Declara.k = 0 Then
                        ' The running total before the addition is formatted here so the memory
                        ' line can show old total + added value = new total.
                        If Declara.Memo > 0 Then : SubRot.PONTUA(wbase, 2) : Declara.wwsNew(32) = Declara.wwsNew(1) : End If
                        wbase += Declara.xRow_CAD("salariow") : Declara.k = 1
                        If Declara.Memo > 0 Then
                            SubRot.PONTUA(wbase, 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                            SubRot.PONTUA(Declara.xRow_CAD("salariow"), 2) : Declara.wwsNew(33) = Declara.wwsNew(1)
                            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & VB.Mid(Declara.ww2s, Declara.z1, 4) & "-" & VB.Mid(Declara.mVerbas(w3ons), 45, 20)
                            ' Pads the line so the new total ends at a fixed column, then shows
                            ' the previous total and the amount added in 10-character fields.
                            Declara.mLinhas(Declara.ELmLinhas) = Declara.mLinhas(Declara.ELmLinhas) & Space((72 - Len(Declara.mLinhas(Declara.ELmLinhas))) + Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & " = " & Space(10 - Len(Declara.wwsNew(32))) & Declara.wwsNew(32) & "  +" & Space(10 - Len(Declara.wwsNew(33))) & Declara.wwsNew(33)
                        End If
                    Else
                        If Declara.MMOVV(w3ons, Declara.z2) > 0 Then
                            If Declara.Memo > 0 Then : SubRot.PONTUA(wbase, 2) : Declara.wwsNew(32) = Declara.wwsNew(1) : End If
                            wbase += Declara.MMOVV(w3ons, Declara.z2)
                            If Declara.Memo > 0 Then
                                SubRot.PONTUA(wbase, 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                                SubRot.PONTUA(Declara.MMOVV(w3ons, Declara.z2), 2) : Declara.wwsNew(33) = Declara.wwsNew(1)
                                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & VB.Mid(Declara.ww2s, Declara.z1, 4) & "-" & VB.Mid(Declara.mVerbas(w3ons), 45, 20)
                                Declara.mLinhas(Declara.ELmLinhas) = Declara.mLinhas(Declara.ELmLinhas) & Space((72 - Len(Declara.mLinhas(Declara.ELmLinhas))) + Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & " = " & Space(10 - Len(Declara.wwsNew(32))) & Declara.wwsNew(32) & "  +" & Space(10 - Len(Declara.wwsNew(33))) & Declara.wwsNew(33)
                            End If
                        End If
                    End If
                    Declara.z2 += 1
                Loop
            Next
            If Declara.Memo > 0 And wbase > 0 Then
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Valor Total das Incidencias: "
                ' wwsNew(31) still holds the running total formatted after the last addition, so
                ' no new PONTUA call is needed here.
                Declara.mLinhas(Declara.ELmLinhas) = Declara.mLinhas(Declara.ELmLinhas) & Space((72 - Len(Declara.mLinhas(Declara.ELmLinhas))) + Len(Declara.wwsNew(31))) & Declara.wwsNew(31)
            End If
            If wbase > 0 Then
                If Declara.Memo > 0 Then
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Encontrando o Valor dia das Incidencias"
                End If
                ' The whole-month total is formatted before the division so the memory line can
                ' show both sides.
                SubRot.PONTUA(wbase, 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                ' wbase is a Long, so the quotient is rounded to a whole number: 3000 over a
                ' 28-day February gives 107.14, stored as 107.
                wbase = wbase / wQtdDiasBaseMes
                If Declara.Memo > 0 Then
                    SubRot.PONTUA(wbase, 2) : Declara.wwsNew(41) = Declara.wwsNew(1)
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Valor Incidencias p/DIA  = Valor Incidencia Total  /  Qtd dias Trab Mes"
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & Space(22 - Len(Declara.wwsNew(41))) & Declara.wwsNew(41) & "   = " & Space(22 - Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & "  /      " & Str(wQtdDiasBaseMes)
                End If
            End If
            ' Value = (daily salary + daily incidences) × days; with no incidences wbase stays 0
            ' and only Valor_Salario_Dia is used.
            Declara.MMOVV(Declara.Acesso_TabVerba, wComp) = (Declara.Valor_Salario_Dia + wbase) * wrefe
        End If

        ' Str adds a leading sign space, so a text form longer than 14 characters shows the
        ' message and End closes the whole application rather than storing the value.
        If Len(RTrim(Str(Declara.MMOVV(Declara.Acesso_TabVerba, wComp)))) > 14 Then
            MsgBox("Funcionario: " & Str(Declara.Acesso_TabCAD) & " Verba = " & Str(Declara.Acesso_TabVerba) & " Valor MAIOR do que 999.999.999,99",
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Mensagem 10195 - Lannelor será FECHADO")
            End
        End If

        If Declara.Memo > 0 Then
            SubRot.PONTUA(Declara.MMOVV(Declara.Acesso_TabVerba, wComp), 2) : Declara.wwsNew(31) = "R$ " & Declara.wwsNew(1) : Declara.wwsNew(31) = Space(14 - Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & "  "
            ' The base is scaled by 100 and formatted with four places, so it shows the same
            ' magnitude as the result formatted with two places on the line above.
            SubRot.PONTUA(((Declara.Valor_Salario_Dia + wbase) * 100), 4) : Declara.wwsNew(32) = " R$ " & Declara.wwsNew(1) : Declara.wwsNew(32) = Space(14 - Len(Declara.wwsNew(32))) & Declara.wwsNew(32) & Space(3)
            Declara.wwsNew(33) = Str(wrefe) : Declara.wwsNew(33) = Space(8 - Len(Declara.wwsNew(33))) & Declara.wwsNew(33) & Space(1)
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "(Valor da Verba) = ( Valor Base )     X (Qtd  Dias))"
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & Declara.wwsNew(31) & " = " & Declara.wwsNew(32) & "X" & Declara.wwsNew(33)
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Declara.Linha_Tracos_Antes18Brancos
        End If

        ' Pops the trace stack; the floor at zero keeps an unbalanced pop from leaving a negative
        ' depth.
        Declara.ELLocal -= 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' TipoHora states how the hour quantity is written: 60 means hours with minutes in the last
    ''' two digits, 100 means decimal hours; any other value stops the program below.
    ''' </summary>
    Public Sub Calculo_Verba_em_Horas(ByVal TipoHora As Integer)

        Declara.ELLocal += 1 : Declara.LocalPro(Declara.ELLocal) = "SR_Calculo = Calculo_Verba_em_Horas"
        Dim wth As String
        Dim wHoras As Integer
        Dim w2ons As Integer
        Dim wbase As Double

        wbase = 0
        ' Special rule for F10CliN 801 on item 1025: it uses column 0 instead of ww1(99), adds
        ' MMOVV(352,0)/200, truncates with Int and returns early, so it must pop the trace stack
        ' itself and writes no memory.
        If Declara.F10CliN = 801 And Declara.Acesso_TabVerba = 1025 Then
            Declara.MMOVV(1025, 0) = Int(Declara.Valor_Salario_Hora * Declara.MMOVq(1025, 0) + (Declara.MMOVV(352, 0) / 200))
            Declara.ELLocal -= 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Exit Sub
        End If

        If Declara.Memo > 0 Then
            SubRot.ZeroAntes(Declara.Acesso_TabVerba, 4) : Declara.wwsNew(11) = Declara.CampoZero
            ' ww1(99) is the column used for this item's quantity and result throughout the
            ' routine, in the role that wComp plays in the day routine.
            SubRot.Pontua_Hora(Declara.MMOVq(Declara.Acesso_TabVerba, Declara.ww1(99))) : Declara.wwsNew(12) = Declara.wwsNew(1)
            Declara.MemoID = 102115 : SubRot.ZeroAntes(Declara.MemoID, 6)
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(18) & "Memória: " & Declara.CampoZero & " = Calculo do Valor da Verba: " & Declara.wwsNew(11) & " - " & RTrim(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 5, 40)) & "  Quantidade = " & Declara.wwsNew(12)
        End If

        ' Val reads the whole code list as one number, so only a blank or all-zero list counts as
        ' having no incidences; the base is then only the hourly salary, already per hour.
        If Val(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 401, 120)) = 0 Then
            If Declara.Memo > 0 Then
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "A base de cálculo desta verba será apenas o salário base.  Não encontramos outras incidencias."
            End If
            wbase = Declara.Valor_Salario_Hora
        Else
            ' The incidence total is read from ww1(0) right after this call, so the call must come
            ' first.
            SR_EvitaDUP.EvitaDUP_Calculo_ValorBaseOutros()
            wbase = Declara.ww1(0)
            ' For F10CliN 1555 on a payroll of type "N" with item 31 present, the item 31 amount
            ' in the total is replaced by ww1(131); the memory note is written only when the two
            ' differ.
            If Declara.F10CliN = 1555 And Declara.FolhaUSU_Tipo = "N" And Declara.MMOVV(31, 0) > 0 Then
                wbase = wbase - Declara.MMOVV(31, 0) + Declara.ww1(131)
                If Not Declara.MMOVV(31, 0) = Declara.ww1(131) Then
                    If Declara.Memo > 0 Then
                        SubRot.PONTUA(Declara.MMOVV(31, 0), 2) : Declara.wwsNew(11) = Declara.wwsNew(1)
                        SubRot.PONTUA(Declara.ww1(131), 2) : Declara.wwsNew(12) = Declara.wwsNew(1)
                        SubRot.PONTUA(wbase, 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                        SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Especial XYZ:  Periculosidade Proporcional R$ " & Declara.wwsNew(11) & " substituida pela integral R$ " & Declara.wwsNew(12)
                    End If
                End If
            End If

            If wbase > 0 Then
                If Declara.Memo > 0 Then
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Encontrando o Valor Hora das Incidencias"
                    SubRot.PONTUA(wbase, 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                End If
                ' Converts the monthly incidence total to a value per hour with the employee's
                ' monthly hours: for example, 4400 over 220 hours gives 20.
                wbase = wbase / Declara.xRow_CAD("horastrabw")
                If Declara.Memo > 0 Then
                    SubRot.PONTUA(wbase, 2) : Declara.wwsNew(41) = Declara.wwsNew(1)
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Valor Incidencias p/Hora = Valor Incidencia Total  /  Qtd Horas Trab Mes"
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & Space(22 - Len(Declara.wwsNew(41))) & Declara.wwsNew(41) & "   = " & Space(22 - Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & "  /      " & Str(Declara.xRow_CAD("horastrabw"))
                End If
            End If
            If Declara.Memo > 0 Then
                If wbase > 0 Then
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Somando as Incidencias no Salário Hora para encontrar a base de cálculo"
                End If
                ' Both parts are formatted before they are added together so the memory line can
                ' show the sum with its two operands.
                SubRot.PONTUA((wbase * 100), 4) : Declara.wwsNew(32) = Declara.wwsNew(1)
                SubRot.PONTUA(Int(Declara.Valor_Salario_Hora * 100), 4) : Declara.wwsNew(33) = Declara.wwsNew(1)
            End If

            wbase = wbase + Declara.Valor_Salario_Hora
            ' For F10CliN 2039 the base is rounded here as well as on the rounding line below; the
            ' second rounding then leaves it unchanged.
            If Declara.F10CliN = 2039 Then
                ' Hora decimal
                wbase = Int(wbase + 0.5)
            End If
            If Declara.Memo > 0 And wbase > 0 Then
                SubRot.PONTUA((wbase * 100), 4) : Declara.wwsNew(31) = Declara.wwsNew(1)
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Valor Base Calculo = Valor Incidencias(Horas)  +   Valor Salário Hora"
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(34) & Space(18 - Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & "   = " & Space(20 - Len(Declara.wwsNew(32))) & Declara.wwsNew(32) & "      +     " & Declara.wwsNew(33)
            End If
            ' Int(x + 0.5) rounds half up to a whole unit, for example 2534.5 becomes 2535; this
            ' runs only when the item has incidences.
            wbase = Int(wbase + 0.5)

            If Declara.Memo > 0 And wbase > 0 Then
                SubRot.PONTUA((wbase), 2) : Declara.wwsNew(31) = Declara.wwsNew(1)
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Valor Base Cálculo = " & Declara.wwsNew(31) & "   Arredondamento para 2 decimais Solicitado por Marta"
            End If
        End If

        ' The check comes after the base is computed but before the quantity is read, so a bad
        ' TipoHora ends the program with no result stored.
        If TipoHora <> 60 And TipoHora <> 100 Then
            MsgBox("ERRO DE PROGRAMAÇÃO NÚMERO 1914", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Avise:  suporte@payroll.example")
            End
        End If

        ' Takes the last two characters of the quantity's text; anything other than "00" means a
        ' fraction of an hour is present.
        wth = VB.Mid(Str(Declara.MMOVq(Declara.Acesso_TabVerba, Declara.ww1(99))), Len(Str(Declara.MMOVq(Declara.Acesso_TabVerba, Declara.ww1(99)))) - 1, 2)
        If Not wth = "00" Then
            If TipoHora = 60 Then
                If Declara.Memo > 0 Then
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "Hora informada com Minutos.  Preciso converter para decimal"
                End If
                ' The conversion result comes back in ww1(1); for TipoHora 100 the quantity is
                ' already decimal and is used as is.
                SubRot.Hora_Hora_para_Decimal(Str(Declara.MMOVq(Declara.Acesso_TabVerba, Declara.ww1(99))))
                wHoras = Declara.ww1(1)
            Else
                wHoras = Declara.MMOVq(Declara.Acesso_TabVerba, Declara.ww1(99))
            End If
        Else
            wHoras = Declara.MMOVq(Declara.Acesso_TabVerba, Declara.ww1(99))
        End If

        ' Cleared here so the note about the union percentage is printed only when the union
        ' lookup below sets it for this item.
        Declara.wwsNew(70) = ""

        ' Character 211 "S" marks a night-premium item: only the premium percentage is paid, not
        ' the hours themselves; character 65 "V" skips the calculation and leaves MMOVV as it was.
        If VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 211, 1) = "S" Then
            If VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 65, 1) <> "V" Then

                If Declara.Memo > 0 Then
                    SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(72) & "Verba de Adicional Noturno"
                End If

                ' Characters 67-69 hold the percentage; a zero there falls back to 20.
                w2ons = Val(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 67, 3))
                If w2ons = 0 Then
                    w2ons = 20
                    Declara.mLinhas(Declara.ELmLinhas) = Declara.mLinhas(Declara.ELmLinhas) & ": Percentual na verba = zero.  Vamos assumir 20%"
                End If

                SR_Leitura.Leitura_TABSIND(Declara.xRow_CAD("sindicatow"), "")
                If Declara.xTabSIND.Rows.Count > 0 Then
                    Declara.xRow_SIND = Declara.xTabSIND.Rows(0)
                    If Declara.xRow_SIND.IsNull("peradicnot") Then
                    Else
                        ' The union percentage replaces the item percentage only when the item is
                        ' still at 20 and the union value is non-zero and different.
                        If w2ons <> Declara.xRow_SIND("peradicnot") And Declara.xRow_SIND("peradicnot") <> 0 And w2ons = 20 Then
                            w2ons = Declara.xRow_SIND("peradicnot") / 100
                            Declara.wwsNew(70) = "Observação:  % do Adicional Noturno Calculado pelo o do Sindicato"
                        End If
                    End If
                End If

                ' Example: base 2000, 1000 in wHoras (10.00 hours) and 20% give 2000 × 10 × 0.2 =
                ' 4000; Int drops any fraction.
                Declara.MMOVV(Declara.Acesso_TabVerba, Declara.ww1(99)) = Int((wbase * (wHoras / 100)) * (w2ons / 100))
            End If
        Else
            w2ons = Val(VB.Mid(Declara.mVerbas(Declara.Acesso_TabVerba), 67, 3))
            ' Ordinary hour items pay the hours plus the percentage: base 2000, 1000 in wHoras and
            ' 50% give 2000 × 10 × 1.5 = 30000.
            Declara.MMOVV(Declara.Acesso_TabVerba, Declara.ww1(99)) = Int((wbase * (wHoras / 100)) * (1 + (w2ons / 100)))
        End If


        ' For employees in category 111, item 1 is zeroed, both value and quantity, when item 1 is
        ' positive, item 2 is zero and item 3 is positive.
        If Declara.xRow_CAD("esocial_tab01_categoriaw") = 111 Then
            If Declara.MMOVV(1, 0) > 0 And Declara.MMOVV(2, 0) = 0 And Declara.MMOVV(3, 0) > 0 Then
                Declara.MMOVV(1, 0) = 0 : Declara.MMOVq(1, 0) = 0
            End If
        End If

        If Declara.Memo > 0 Then
            SubRot.PONTUA(Declara.MMOVV(Declara.Acesso_TabVerba, Declara.ww1(99)), 2) : Declara.wwsNew(31) = "R$ " & Declara.wwsNew(1) : Declara.wwsNew(31) = Space(14 - Len(Declara.wwsNew(31))) & Declara.wwsNew(31) & "  "
            SubRot.PONTUA(((wbase) * 100), 4) : Declara.wwsNew(32) = " R$ " & Declara.wwsNew(1) : Declara.wwsNew(32) = Space(14 - Len(Declara.wwsNew(32))) & Declara.wwsNew(32) & Space(2)
            SubRot.PONTUA(wHoras, 2) : Declara.wwsNew(33) = Declara.wwsNew(1) : Declara.wwsNew(33) = Space(8 - Len(Declara.wwsNew(33))) & Declara.wwsNew(33) & Space(1)
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & "(Valor da Verba) = (Base em Horas) X (Qtd Horas) X %Adicional)"
            ' Shows w2ons as the item or union percentage, or as 20 when the item record held
            ' zero.
            Declara.wwsNew(34) = Str(w2ons)
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & Declara.wwsNew(31) & " = " & Declara.wwsNew(32) & "X" & Space(3) & Declara.wwsNew(33) & " X    " & Declara.wwsNew(34) & "%"
            If Not Declara.wwsNew(70) = "" Then
                SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Space(36) & Declara.wwsNew(70)
            End If
            SR_Print.Nova_Linha() : Declara.mLinhas(Declara.ELmLinhas) = Declara.Linha_Tracos_Antes18Brancos
        End If

        Declara.ELLocal -= 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0

    End Sub

    ''' <summary>
    ''' Leaves every movement value as it is; it only pushes and pops its name on the trace stack
    ''' like the other routines.
    ''' </summary>
    Public Sub Calculo_NAO_Calcular()
        Declara.ELLocal += 1 : Declara.LocalPro(Declara.ELLocal) = "SR_Calculo = Calculo_NAO_Calcular"

        Declara.ELLocal -= 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

End Module
