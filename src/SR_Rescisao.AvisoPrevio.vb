' Works out end dates of the notice period for an employment termination, all through shared
' module state. Rescisao_Localiza_DataFinal_AvisoPrevio starts from a dismissal date and fills
' RescDataFinalAP. Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio starts from the stored notice
' record and fills RescData. Both hold the day count in w1, shift a day number in ww1(0) and read
' the resulting date text from wd, and both call Rescisao_AvisoPrevio_Adicional, which puts the
' service-time extra days into ww1(99). Each method pushes its name onto LocalPro at ELLocal on
' entry and pops it on exit.
Partial Module SR_Rescisao


    ''' <summary>
    ''' The notice length is built up in w1: 30 days by default, or 15 for motive 20, then changed
    ''' by the record flags and the union's days. From 20111013 the service-time extra is added. The
    ''' count is then added to the notice start date as a day number and turned back into
    ''' RescDataFinalAP.
    ''' </summary>
    Public Sub Rescisao_Localiza_DataFinal_AvisoPrevio(wdatademissao As String)

        ' Every GoTo below lands on the final label, which pops this entry, so the name stack
        ' stays balanced on all paths.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Localiza_DataFinal_AvisoPrevio"

        w1 = 30

        If xRow_CAD("motivodemissao") = 20 Then w1 = 15

        Leitura_TabREG(xRow_CAD("registro"), "009", "001")

        wwsNew(97) = ""
        If xTabREG.Rows.Count > 0 Then

            xRow_REG = xTabREG.Rows(0)

            ' When a notice record exists, w1 drops to 0 and campotxt16 is kept in wwsNew(97). Its
            ' characters 1, 7 and 9 steer the cases below.
            w1 = 0
            wwsNew(97) = xRow_REG("campotxt16")

            If xRow_CAD("motivodemissao") = 20 And Mid(xRow_REG("campotxt16"), 1, 1) = "T" Then

                w1 = 30

            End If
        End If

        ' Vinculos 102, 12 and 13, and motives 10, 12, 13 and 60 to 64, all end on the dismissal
        ' date itself with no day count.
        If xRow_CAD("vinculo") = 102 Then RescDataFinalAP = wdatademissao : GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final
        If xRow_CAD("vinculo") = 12 Or xRow_CAD("vinculo") = 13 Then RescDataFinalAP = wdatademissao : GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final
        If xRow_CAD("motivodemissao") >= 60 And xRow_CAD("motivodemissao") <= 64 Then RescDataFinalAP = wdatademissao : GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final
        If xRow_CAD("motivodemissao") = 10 Then RescDataFinalAP = wdatademissao : GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final
        If xRow_CAD("motivodemissao") = 12 Then RescDataFinalAP = wdatademissao : GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final
        If xRow_CAD("motivodemissao") = 13 Then RescDataFinalAP = wdatademissao : GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final

        If Mid(wwsNew(97), 7, 1) = "3" Then

            w1 = 0
            RescDataFinalAP = wdatademissao
            GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final

        End If

        Leitura_TABSIND(xRow_CAD("sindicatow"))

        ' These motives take the end date from data1f of the first type 1/167 record, ordered by
        ' acesso descending, unless RescDataFinalAP already holds a date. They skip the day count.
        If xRow_CAD("motivodemissao") = 13 Or xRow_CAD("motivodemissao") = 14 Then

            If RTrim(RescDataFinalAP) = "" Then

                Leitura_TabREG(xRow_CAD("registro"), 1, 167, "", "", "", "", "", "", "", "", "", "acesso DESC")

                If xTabREG.Rows.Count > 0 Then

                    xRow_REG = xTabREG.Rows(0)

                    RescDataFinalAP = xRow_REG("data1f")
                End If
            End If

            GoTo Rescisao_Localiza_DataFinal_AvisoPrevio_Final
        End If

        ' Reset because the record read above may have left w1 at 0.
        w1 = 30

        If xRow_CAD("motivodemissao") = 20 AndAlso Mid(wwsNew(97), 1, 1) <> "T" Then

            w1 = 15
        Else

            If xTabSIND.Rows.Count > 0 Then

                xRow_SIND = xTabSIND.Rows(0)

                ' A union value of 0 counts as unset and keeps the default.
                If xRow_SIND("dias_aviso_previo") <> 0 Then

                    w1 = xRow_SIND("dias_aviso_previo")

                End If
            End If
        End If


        If xRow_CAD("motivodemissao") = 21 Then

            If Mid(wwsNew(97), 9, 1) = "N" Then

                w1 = 0
            End If
        End If


        ' Dates are eight-character yyyymmdd text, so string comparison orders them; for example
        ' "20120105" >= "20111013" is true.
        If wdatademissao >= "20111013" Then

            ww1(99) = 0

            If xRow_CAD("motivodemissao") <> 21 Then

                wd = wdatademissao

                If w1 > 0 Then Data_Xdias_Data(wdatademissao, w1, "I")
                Rescisao_AvisoPrevio_Adicional(xRow_CAD("dataadmissao"), wd)

            End If

            w1 = w1 + ww1(99)

        End If


        ' Picks the start day: the stored notice date in a real run; in a simulation, the notice
        ' date when lbl407b starts with "T", otherwise the dismissal date.
        If Simulacao = 0 Then

            Data_Juliana(xRow_CAD("dataavisoprevio"))
        Else

            If Mid(Frm400x.lbl407b.Text, 1, 1) = "T" Then

                Data_Juliana(wwDataAvisoPrevio)
            Else

                Data_Juliana(wwDataDemissao)
            End If
        End If

        ' ww1(0) holds the day number Data_Juliana just produced, so adding w1 moves it that many
        ' days forward.
        ww1(0) = ww1(0) + w1

        If UCase(mPara1(51)) = "H" Then

            ww1(0) = ww1(0) - 1 '1 dia de intervalo para o horista

        End If

        Data_Juliana_Inversa(ww1(0))

        ' Takes characters 5-8, 3-4 and 1-2 of wd, so "15032021" becomes "20210315".
        RescDataFinalAP = Mid(wd, 5, 4) & Mid(wd, 3, 2) & Mid(wd, 1, 2)

Rescisao_Localiza_DataFinal_AvisoPrevio_Final:

        BarraData(RescDataFinalAP, "I")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

        Exit Sub

    End Sub


    ''' <summary>
    ''' Gives 3 days per full year between admission and wd, capped at 60, and leaves the result in
    ''' both ww1(99) and QtdDiasAvisoPrevioAdicional. wd starts as wDataDEM. It is passed to
    ''' Data_Xdias_Data with 15 days (when campotxt16 character 4 is "A") or 30 days, either in a
    ''' simulation with chk407 unchecked or in a real run with a "T" notice.
    ''' </summary>
    Public Sub Rescisao_AvisoPrevio_Adicional(wDataADM As String, wDataDEM As String)
        Dim wAno As Short
        Dim wMes As Short
        Dim wDia As Short

        Dim wAnoADM As Short
        Dim wMesADM As Short
        Dim wDiaADM As Short


        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_AvisoPrevio_Adicional"

        wd = wDataDEM

        If Simulacao = 1 Then

            If Frm400x.chk407.Checked = False Then

                If Mid(xRow_REG("campotxt16"), 4, 1) = "A" Then

                    Data_Xdias_Data(wDataDEM, 15)
                Else

                    Data_Xdias_Data(wDataDEM, 30)

                End If
            End If
        Else

            ' Without a notice record (xRow_REG Nothing) the notice is not a worked one.
            If xRow_REG IsNot Nothing AndAlso Mid(xRow_REG("campotxt16"), 1, 1) = "T" Then

                If Mid(xRow_REG("campotxt16"), 4, 1) = "A" Then

                    Data_Xdias_Data(wDataDEM, 15)
                Else

                    Data_Xdias_Data(wDataDEM, 30)

                End If

            End If
        End If


        ' Both dates are read as yyyymmdd.
        wAno = Val(Mid(wd, 1, 4)) : wMes = Val(Mid(wd, 5, 2)) : wDia = Val(Mid(wd, 7, 2))
        wAnoADM = Val(Mid(wDataADM, 1, 4)) : wMesADM = Val(Mid(wDataADM, 5, 2)) : wDiaADM = Val(Mid(wDataADM, 7, 2))

        If wAno = wAnoADM Then

            ww1(99) = 0
            GoTo Rescisao_AvisoPrevio_Adicional_ss

        End If

        ' One calendar year apart counts 3 only once the admission anniversary is reached.
        If wAno = wAnoADM + 1 Then

            ww1(99) = 0
            If wMes > wMesADM Then ww1(99) = ww1(99) + 3

            If wMes = wMesADM Then

                If wDia >= wDiaADM Then ww1(99) = ww1(99) + 3

            End If
            GoTo Rescisao_AvisoPrevio_Adicional_ss

        End If

        ' Example: admitted 20150610 with wd 20200601. Five years give 15; June 1 falls before
        ' June 10, so the unfinished year is dropped and 12 remains.
        ww1(99) = (wAno - wAnoADM) * 3

        If ww1(99) < 3 Then GoTo Rescisao_AvisoPrevio_Adicional_ss

        If wMes < wMesADM Then ww1(99) = ww1(99) - 3
        If wMes = wMesADM Then If wDia < wDiaADM Then ww1(99) = ww1(99) - 3

Rescisao_AvisoPrevio_Adicional_ss:

        ' The cap of 60 is reached at 20 full years.
        If ww1(99) > 60 Then ww1(99) = 60

        QtdDiasAvisoPrevioAdicional = ww1(99)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0


    End Sub


    ''' <summary>
    ''' Builds RescData from the stored notice record. It starts at data1f when ref2 &gt; 0,
    ''' otherwise at data1i, then adds w1 days. For dates from 20111013 it adds the extra days in
    ''' full for code "E" and halved for "A".
    ''' </summary>
    Public Sub Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio(wDataAP As String)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio"

        w1 = 30

        ' Reuses xRow_REG only when it already is this employee's op1 = 9 record; otherwise it
        ' reloads.
        If xRow_REG("registro") <> xRow_CAD("registro") Or xRow_REG("op1") <> 9 Then

            Leitura_TabREG(xRow_CAD("registro"), "9")

            If xTabREG.Rows.Count = 0 Then

                ZeroAntes(xRow_CAD("registro"), 6)
                ' The answer is not read; the method skips the calculation either way.
                MsgBox("Registro do Aviso Prévio NÃO Encontrado" + vbLf + vbLf + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Aviso 14321 - Lannelor - eSocial")
                GoTo Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio_Final
            Else

                xRow_REG = xTabREG.Rows(0)
            End If
        End If

        ' Code "A" gives 15 days unless the notice is "T". A union count replaces this value and
        ' is halved for "A", with Int truncating so that 45 becomes 22.
        If Mid(xRow_REG("campotxt16"), 4, 1) = "A" And
           Mid(xRow_REG("campotxt16"), 1, 1) <> "T" Then w1 = 15

        Leitura_TABSIND(xRow_CAD("sindicatow"))

        If xTabSIND.Rows.Count > 0 Then

            xRow_SIND = xTabSIND.Rows(0)

            If xRow_SIND("dias_aviso_previo") <> 0 Then

                w1 = xRow_SIND("dias_aviso_previo")

                If Mid(xRow_REG("campotxt16"), 4, 1) = "A" Then

                    w1 = Int(w1 / 2)
                End If
            End If
        End If


        If xRow_REG("ref2") > 0 Then
            Data_Juliana(xRow_REG("data1f"))
        Else
            Data_Juliana(xRow_REG("data1i"))
        End If

        ww1(0) = ww1(0) + w1

        ' Client 316 with code "E" gets no extra days.
        If F10CliN = 316 And Mid(xRow_REG("campotxt16"), 4, 1) = "E" Then


        Else

            If wDataAP >= "20111013" And Mid(xRow_REG("campotxt16"), 4, 1) = "E" Then

                Rescisao_AvisoPrevio_Adicional(xRow_CAD("dataadmissao"), wDataAP)
                If ww1(99) > 90 Then ww1(99) = 90
                ww1(0) = ww1(0) + ww1(99)

            End If

            If wDataAP >= "20111013" And Mid(xRow_REG("campotxt16"), 4, 1) = "A" Then

                Rescisao_AvisoPrevio_Adicional(xRow_CAD("dataadmissao"), wDataAP)
                ' Code "A" adds half of the extra days.
                ww1(99) = ww1(99) / 2
                If ww1(99) > 46 Then ww1(99) = 45
                ww1(0) = ww1(0) + ww1(99)

            End If
        End If


        If UCase(mPara1(51)) = "H" Then

            ww1(0) = ww1(0) - 1 '1 dia de intervalo para o horista

        End If

        Data_Juliana_Inversa(ww1(0))

        RescData = Mid(wd, 5, 4) & Mid(wd, 3, 2) & Mid(wd, 1, 2)

' Without a notice record RescData keeps the dismissal date the caller put in it.
Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio_Final:

        BarraData(RescData)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
