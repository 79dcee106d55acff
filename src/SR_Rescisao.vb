' Computes the statutory deductions and totals of a termination payment (Rescisão) and shows them
' on Frmrescisaox, working on shared module state: the per-verba value and quantity arrays
' MMOVV/MMOVq, the bases, and the memo lines in mLinhas. Rescisao_Calculo_INSS_IRRF_FGTS fills the
' INSS, IRRF and FGTS verbas and lists the bases. Rescisao_Calculo_Totais then walks every verba
' to fill the proventos and descontos lists and the net amount, so it must run after the
' deductions are stored. Rescisao_FLAG_Gravada switches the form between its unsaved and saved
' states.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports System
Partial Module SR_Rescisao


    '      Module Name: SR_Rescisao
    '      COMENTÁRIO:  Verbas de Rescisão

    Public Sub Rescisao_Calculo_INSS_IRRF_FGTS()
        '      Module Name: SR_Rescisao
        '      Last Update:        02/07/2018
        '
        '      COMENTÁRIO: "Rescisão_Calculo_INSS_IRRF_FGTS"
        ELLocal = ELLocal + 1
        ' Each routine pushes its name onto LocalPro at entry and pops it at exit, clamping
        ' ELLocal at 0 so a stray exit never leaves a negative index.
        LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Calculo_INSS_IRRF_FGTS"

        ' A simulation never writes memo lines, so Memo is forced to 0 before any memo block is
        ' checked.
        If Simulacao = 1 Then Memo = 0
        If Memo > 0 Then
            Memoid = 31300 '             Parametros do INSS - Sem interferencia (Sem verba)
            ZeroAntes(Memoid, 6)

            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Calculo das Bases e do INSS/FGTS/IRRF"
            Nova_Linha()
            mLinhas(ELmLinhas) = ""
        End If

        ERRO = ""

        ' p1 is 1313 while the first INSS base is built and is reset to 0 before the later calls
        ' to Calculo_Base_INSS and the IRRF steps.
        p1 = 1313

        ' Tabela de Parametros do IRRF - Para calculo do IRRF NAO vai o salario familia

        If xRow_CAD("vinculo") = 102 Then
            ' DESCONTO de INSS de ESTAGIO
            ' é IGUAL ao do FGTS, só que não tem FGTS.
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "VINCULO = ESTAGIÁRIO:  INSS = ZERO"

                ' Calculo do INSS de empregado comum
                Calculo_Base_INSS()
                ' For vinculo 102 no INSS verba is stored; the base is only computed when the memo
                ' is on, and a positive base raises a message box.
                If Valor_Base_INSS_semLimite > 0 Then
                    MsgBox("smvsmv0703")
                End If
            End If

        Else
            ' Pegando o Calculo das Bases
            Calculo_Base_INSS()

            ' Categories 99721 and 99722 skip the whole INSS block, so verbas 104 and 101 stay as
            ' they were.
            If xRow_CAD("esocial_tab01_categoria") = 99721 Or xRow_CAD("esocial_tab01_categoria") = 99722 Then
                ' Estagiário e aprendiz

            Else
                ' The 13th-salary base is capped at ValorTetoInss for the limited figure while the
                ' unlimited figure keeps the full base.
                Valor_Base_INSS_semLimite_13R = Valor_Base_INSS_semLimite
                If Valor_Base_INSS_semLimite > ValorTetoInss Then
                    Valor_Base_INSS_Limite_13R = ValorTetoInss
                Else
                    Valor_Base_INSS_Limite_13R = Valor_Base_INSS_semLimite_13R
                End If

                ' Calculo do INSS de empregado comum
                Calculo_INSS(Valor_Base_INSS_semLimite_13R, "N")

                ' Calculo_INSS returns its result in ww1, with ww1(1) the amount and ww1(2) the
                ' quantity; both are copied at once because the next call overwrites them.
                MMOVV(104, 0) = ww1(1)
                MMOVq(104, 0) = ww1(2)

                ' ajeitando para Outras Fontes (evitando DUPLICIDADE.
                p1 = 0
                ' The base is rebuilt with p1 = 0 before adding income from other sources, and
                ' INSS_Outras_Fontes is zeroed so a previous employee's value cannot leak in.
                Calculo_Base_INSS()
                INSS_Outras_Fontes = 0
                ' Other-source data is read only through xTabREG rows; with no rows
                ' Total_Outras_Fontes is whatever the other-sources routine last left.
                Leitura_TabREG(xRow_CAD("registro"), 26, 1, "", "", "", "", "", "", "", "", "", "")
                If xTabREG.Rows.Count > 0 Then
                    Calculo_INSS_OutrasFontes()
                End If

                ' Recolocando o INSS de EMPREGADO COMUM
                Calculo_INSS(Valor_Base_INSS_semLimite + Total_Outras_Fontes, "N")
                MMOVV(101, 0) = ww1(1)
                MMOVq(101, 0) = ww1(2)

                Calculo_INSS_Reduzindo_INSS_das_Ferias()

                If INSS_Outras_Fontes > 0 Then
                    EvitaDUP_Calculo_INSS_OutrasFontes()
                    If MMOVV(101, 0) < 0 Then
                        ' A negative INSS cannot be sent, so it is set to 0, with a warning and a
                        ' memo line when the memo is on.
                        If MMOVV(101, 0) < 0 Then MMOVV(101, 0) = 0
                        If Memo > 0 Then
                            MsgBox("INSS NEGATIVO - HAVERÁ PROBLEMAS NO SEFIP", 16, "Mensagem 10389:  Registro = " + Str(xRow_CAD("registro")))
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(36) + "INSS ficou NEGATIVO - Como não pode vamos ZERAR"
                        End If
                    End If
                End If
            End If
            ' For categories 721 and 722 the amount moves from verba 101 to 102 and is then
            ' replaced by a flat 11 percent: with a base of 300000 it becomes Int(33000.0) =
            ' 33000, and any base over the cap is charged on ValorTetoInss instead. MMOVq 1100
            ' records the rate scaled by 100.
            If xRow_CAD("esocial_tab01_categoria") = 721 Or xRow_CAD("esocial_tab01_categoria") = 722 Then
                ' Estagiário e Aprendiz Tipo 102 no sefip

                MMOVV(102, 0) = MMOVV(101, 0)
                MMOVq(102, 0) = MMOVq(101, 0)

                MMOVV(101, 0) = 0
                MMOVq(101, 0) = 0


                ' não pode exceder o teto
                If Valor_Base_INSS_semLimite + Total_Outras_Fontes > ValorTetoInss Then
                    MMOVV(102, 0) = Int(ValorTetoInss * 0.11)
                    MMOVq(102, 0) = 1100
                Else
                    MMOVV(102, 0) = Int(Valor_Base_INSS_semLimite * 0.11)
                    MMOVq(102, 0) = 1100
                End If
            End If
        End If
        p1 = 0

        ' alterado em 22/10/2016

        wwsNew(13) = ""
        ' wwsNew(13) empty asks Calculo_Base_IRRF for the normal base; the dependant count comes
        ' back in wwsNew(2) from Verifica_Dependentes.
        Calculo_Base_IRRF()

        Call Verifica_Dependentes(xRow_CAD("registro"))

        QtdDepIRRF = Val(wwsNew(2))

        Calculo_IRRF(Valor_Base_IRRF, QtdDepIRRF)

        MMOVV(120, 0) = ww1(1)
        MMOVq(120, 0) = ww1(2)

        ' The threshold 1000 matches the R$ 10,00 in the memo text, so amounts are held in
        ' hundredths; an IRRF of 999 is kept only when parameter 204 is "S", otherwise value and
        ' quantity are zeroed.
        If MMOVV(120, 0) < 1000 And MMOVV(120, 0) > 0 Then
            ' Ver parametro 204  ---> Considerar o IRRF < 10,00 ????? 
            '   Esse parametro é utilizado para desconto em FOLHA.. Varia de prefeitura para prefeitura.

            ' Pode Ser para não aplicar nada se o irrf for menor que 10 reais
            If mPara1(204) = "S" Then
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Valor do IRRF ficou < R$ 10,00 mas o parametro 204 confirma o desconto."
                End If
            Else
                MMOVV(120, 0) = 0
                MMOVq(120, 0) = 0

                If Memo > 0 Then
                    ' Calculo da rescisão do Irrf
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Valor do IRRF ficou < R$ 10,00.   Valor será ZERADO conforme o parametro 204 determina."
                End If
            End If
        End If

        ' For vinculo 102 the 13th-salary IRRF verba 122 and its base are zeroed.
        If xRow_CAD("vinculo") = 102 Then
            ' Estagiario

            MMOVV(122, 0) = 0
            MMOVq(122, 0) = 0
            Valor_Base_IRRF_13R = 0

            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "VINCULO = ESTAGIÁRIO:  IRRF 13.SALARIO RESCISÃO = ZERO"
            End If
        Else
            ' Calculo_Base_IRRF with wwsNew(13) = "13" overwrites Valor_Base_IRRF, so the normal
            ' base is parked in ww1(0) and restored after the 13th-salary base is taken.
            ww1(0) = Valor_Base_IRRF
            wwsNew(13) = "13"
            Calculo_Base_IRRF()
            Valor_Base_IRRF_13R = Valor_Base_IRRF
            Valor_Base_IRRF = ww1(0)
            Calculo_IRRF(Valor_Base_IRRF_13R, QtdDepIRRF)

            MMOVV(122, 0) = ww1(1)
            MMOVq(122, 0) = ww1(2)

            ' Ver parametro 204  ---> Considerar o IRRF < 10,00 ????? 
            '   Esse parametro é utilizado para desconto em FOLHA.. Varia de prefeitura para prefeitura.

            If MMOVV(122, 0) < 1000 And MMOVV(122, 0) > 0 Then
                ' Pode Ser para não aplicar nada se o irrf for menor que 10 reais
                If mPara1(204) = "S" Then
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Valor do IRRF ficou < R$ 10,00 mas o parametro 204 confirma o desconto."
                    End If
                Else
                    MMOVV(122, 0) = 0
                    MMOVq(122, 0) = 0

                    If Memo > 0 Then
                        ' Calculo da rescisão do Irrf
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Valor do IRRF ficou < R$ 10,00.   Valor será ZERADO conforme o parametro 204 determina."
                    End If
                End If
            End If
        End If

        ' Calculo de FGTS


        If xRow_CAD("vinculo") = 102 Then
            ' Estagiario
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "VINCULO = ESTAGIÁRIO:  FGTS RESCISÃO = ZERO"
            End If
        Else
            ' Empregado normal
            Calculo_Base_FGTS()
            ' Vinculo 12 and 13 pay FGTS at 2 percent and all others at 8 percent, truncated by
            ' Int: a base of 250099 at 2 percent gives 5001.98, stored as 5001.
            If xRow_CAD("vinculo") = 12 Or xRow_CAD("vinculo") = 13 Then
                RescValorFGTS = Int(Valor_Base_FGTS * 0.02)
                RescValorFGTS13 = Int(Valor_Base_FGTS_13R * 0.02)
            Else
                ' Empregado normal
                RescValorFGTS = Int(Valor_Base_FGTS * 0.08)
                RescValorFGTS13 = Int(Valor_Base_FGTS_13R * 0.08)
            End If
        End If

        ' PONTUA leaves its formatted text in wwsNew(1), and Space(15 - Len) right-aligns each
        ' figure in 15 columns after a 23-character label.
        PONTUA(Valor_Base_INSS_semLimite, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base INSS Empresa" + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_INSS_Limite, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base INSS Funcion" + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_IRRF, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base IRRF ......." + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_FGTS, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base FGTS ......." + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(RescValorFGTS, 2)
        Frmrescisaox.ListBases.Items.Add("Valor FGTS ............" + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_INSS_semLimite_13R, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base INSS Emp 13S" + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_INSS_Limite_13R, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base INSS Fun 13S" + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_IRRF_13R, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base IRRF (13S)  " + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        PONTUA(Valor_Base_FGTS_13R, 2)
        Frmrescisaox.ListBases.Items.Add("Valor Base FGTS (13S)  " + Space(15 - Len(wwsNew(1))) + wwsNew(1))

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rescisao_Calculo_Totais()
        '      Module Name: SR_Rescisao
        '      Last Update: 13/04/2017
        '
        '      COMENTÁRIO: "Rescisão_Calculo_Totais"
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Rescisao: Rescisão_Calculo_Totais"

        ' The totals are zeroed first because they are module-level and would otherwise add onto a
        ' previous calculation.
        RescTotalPROV = 0
        RescTotalDESC = 0
        RescLIQUIDO = 0

        Frm200_Mensagem1("Cálculo da Rescisão:  CALCULANDO OS TOTAIS")

        If Simulacao = 1 Then Memo = 0

        If Memo > 0 Then
            Memoid = 31315 '             Parametros do provisionamento

            ZeroAntes(Memoid, 6)

            Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Calculo dos Totais Provento/Desconto e do Liquido"
        End If

        ' With MaiorVerba at 0 the loop scans all 9999 verba codes, and the progress bar is sized
        ' to the same count.
        If MaiorVerba = 0 Then MaiorVerba = 9999
        Pbar2_Prepara(MaiorVerba)
        For z1 = 1 To MaiorVerba
            Pbar2_Rotina()
            ' Only verbas with a positive amount are listed or added to the totals.
            If MMOVV(z1, 0) > 0 Then
                PONTUA(MMOVV(z1, 0), 2)
                wwsNew(22) = wwsNew(1)

                wwsNew(21) = ""
                k = 5
                k = 8
                If MMOVq(z1, 0) > 0 Then
                    ' A quantity of 999999 is shown blank; column 65 of mVerbas set to "H" prints
                    ' the quantity as a time, and any quantity text over 8 characters is dropped.
                    If MMOVq(z1, 0) = 999999 Then
                        wwsNew(21) = ""
                    Else
                        If Mid(mVerbas(z1), 65, 1) = "H" Then
                            Pontua_Hora(MMOVq(z1, 0)) ' devido ao formato MM:ss
                            wwsNew(21) = " " + wwsNew(1)
                            k = 8
                        Else
                            wwsNew(21) = Str(MMOVq(z1, 0))
                            k = 5
                            k = 8
                        End If
                    End If
                    If Len(RTrim(wwsNew(21))) > 8 Then wwsNew(21) = ""
                End If

                ' With k = 8, a quantity text longer than 8 characters is replaced by ">><<", and
                ' a value text longer than 12 by question marks, so the columns stay aligned.
                If k - Len(wwsNew(21)) < 0 Then wwsNew(21) = ">><<"

                If Len(wwsNew(22)) > 12 Then wwsNew(22) = "????????"

                ZeroAntes(z1, 4)
                wwsNew(20) = RTrim(Mid(mVerbas(z1), 45, 20))
                ' Each line is the 4-digit code from ZeroAntes, the name from columns 45 to 64
                ' padded to 20, the quantity right-aligned in k columns and the value
                ' right-aligned in 12; an "M" origin in MMOVo adds "=M".
                wwsNew(1) = CampoZero + "-" + RTrim(wwsNew(20)) + Space(20 - Len(RTrim(wwsNew(20)))) + Space(k - Len(wwsNew(21))) + wwsNew(21) + Space(12 + (8 - k) - Len(wwsNew(22))) + wwsNew(22)
                If MMOVo(z1, 0) = "M" Then wwsNew(1) = wwsNew(1) + "=M"

                Dim KK As Int16
                ' Column 66 of mVerbas decides the list: "+" adds to proventos, "-" to descontos;
                ' a verba with any other sign is in neither list nor in either total. KK shifts
                ' descontos 20 columns right in the memo.
                If Mid(mVerbas(z1), 66, 1) = "+" Then
                    Frmrescisaox.ListProventos.Items.Add(wwsNew(1))
                    RescTotalPROV = RescTotalPROV + MMOVV(z1, 0)
                    KK = 0
                End If
                If Mid(mVerbas(z1), 66, 1) = "-" Then
                    Frmrescisaox.ListDescontos.Items.Add(wwsNew(1))
                    RescTotalDESC = RescTotalDESC + MMOVV(z1, 0)
                    KK = 20 ' somente para alinhar no writeline da memoria
                End If
                ' memo 
                If Memo > 0 Then
                    ZeroAntes(z1, 4)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + CampoZero + "-" + RTrim(Mid(mVerbas(z1), 45, 20)) + Space(20 - Len(RTrim(Mid(mVerbas(z1), 45, 20)))) + Space(k + KK - Len(RTrim(wwsNew(21)))) + RTrim(wwsNew(21)) + Space(14 - Len(RTrim(wwsNew(22)))) + RTrim(wwsNew(22))
                End If
                ' memo
            End If
            ' The net is recomputed on every pass, so after the loop it equals proventos minus
            ' descontos.
            RescLIQUIDO = RescTotalPROV - RescTotalDESC
        Next z1

        ' com sinal - indicando redução.
        PONTUA(RescLIQUIDO, 2)
        Frmrescisaox.lblLiquido2.Text = wwsNew(1)
        wwsNew(21) = wwsNew(1)

        ' A negative net is flagged in the caption and shown with a leading "-".
        If RescLIQUIDO >= 0 Then
            Frmrescisaox.lblLiquido1.Text = "Liquido Rescisão"
            PONTUA(RescLIQUIDO, 2)
            Frmrescisaox.lblLiquido2.Text = wwsNew(1)
        Else
            Frmrescisaox.lblLiquido1.Text = "LIQUIDO NEGATIVO"
            Frmrescisaox.lblLiquido2.Text = "-" + wwsNew(1)

        End If
        ' Totais de proventos e  descontos
        Frmrescisaox.lblLiquido2.Refresh()

        PONTUA(RescTotalPROV, 2)
        Frmrescisaox.lblTotalProv2.Text = wwsNew(1)
        wwsNew(22) = wwsNew(1)

        PONTUA(RescTotalDESC, 2)
        Frmrescisaox.lblTotalDesc2.Text = wwsNew(1)
        wwsNew(23) = wwsNew(1)

        ' In a simulation only the net is handed back, in ww1(200), and no memo lines are written.
        If Simulacao = 1 Then
            ww1(200) = RescLIQUIDO
        Else
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(50) + "  ----------" + Space(13) + "----------"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(50) + Space(15 - Len(wwsNew(22))) + wwsNew(22) + Space(20 - Len(wwsNew(23))) + wwsNew(23) + "     Liquido: " + wwsNew(21)
                ' memo
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' wFlag 0 means not yet saved: Gravar shows and Imprimir hides. Any other value marks the
    ''' termination as saved, sets RescFlagGravada to 1 so it is not recalculated, hides Gravar and
    ''' shows Imprimir.
    ''' </summary>
    Public Sub Rescisao_FLAG_Gravada(ByVal wFlag As Int16)
        '      Module Name: SR_Rescisao
        '      Last Update: 21/07/2008
        '
        '      Comentário: "Rescisão_FLAG_Gravada"

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Rescisao: Rescisao_FLAG_Gravada"

        Frmrescisaox.lblGravada.Visible = True

        ' Ainda nao foi gravada.
        If wFlag = 0 Then
            RescFlagGravada = 0
            Frmrescisaox.cmdImprimir.Visible = False
            Frmrescisaox.cmdSaida.Visible = True
            Frmrescisaox.cmdGravar.Visible = True
            Frmrescisaox.lblGravada.Text = "Rescisão ainda NÃO gravada"
            Frmrescisaox.lblGravada.BackColor = Drawing.Color.Red
            Frmrescisaox.lblGravada.ForeColor = Drawing.Color.White
        Else
            ' ja esta gravada. Nao pode recalcular.
            RescFlagGravada = 1  ' indica que foi gravado e que nao pode recalcular

            Frmrescisaox.cmdImprimir.Visible = True
            Frmrescisaox.cmdSaida.Visible = True
            Frmrescisaox.cmdGravar.Visible = False
            Frmrescisaox.lblGravada.Text = "Rescisão está GRAVADA"
            Frmrescisaox.lblGravada.BackColor = Drawing.Color.White
            Frmrescisaox.lblGravada.ForeColor = Drawing.Color.Red
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
