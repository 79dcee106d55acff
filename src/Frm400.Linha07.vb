' Handles clicks on the row-7 check box of a shared parameter form, and what a click does depends
' on the current Opcao string. Each If block tests Opcao, some by exact match and some by prefix
' with Mid. None of the blocks are chained with ElseIf, so every matching block runs, in order.
' For most options a tick either rewrites lbl407b with a caption or prepares a popup: it fills
' slots of the shared mParaForm array, stores a tag in Opcao1 at the next ELop index, then calls
' Configura_FrmTexto(0) for a text prompt or LOAD_FrmLIST and FrmListx for a pick list. Unticking
' usually restores a default caption or zeroes a selection counter, and some options also enable,
' hide or move other rows; a few open their prompt on every click whatever the box state.
Partial Public Class Frm400
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A CheckBox toggles its state before raising Click, so every block reads the new Checked
    ''' value. Opcao, mParaForm, Opcao1 and ELop are shared state that this handler reads and
    ''' changes.
    ''' </summary>
    Private Sub chk407_Click(sender As Object, e As EventArgs) Handles chk407.Click

        Dim k As Short = 0


        ' Ticking asks for the folder where the credit file is written, passing the path currently
        ' shown in lbl407b in slot 102 and 80 in slot 103. Unticking resets the caption to the
        ' fixed default folder in the else branch.
        If Opcao = "BANCO_CREDITO" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = $"Local onde será Gravado o arquivo de Crédito"
                mParaForm(20) = "CAMPO1"

                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl407b.Text
                mParaForm(103) = 80

                ' The tag is stored at the next ELop index before Configura_FrmTexto runs. The
                ' same store-then-open order recurs in most blocks below.
                ELop += 1 : Opcao1(ELop) = "BANCO_CREDITO_LOCAL_GRAVA"

                Call Configura_FrmTexto(0)

            Else

                lbl407b.Text = "C:\001\"

            End If

        End If

        ' No popup for this option. The caption spells out the choice, and when unticked it tells
        ' the user to tick the box if the submission returns error 8 about missing complementary
        ' information.
        If Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1200_CI" Then

            If chk407.Checked = True Then

                lbl407b.Text = $"SIM - Vamos enviar as Informações Complementares do Contribuinte Individual"

            Else

                lbl407b.Text = $"NÃO - Marque se retornar ERRO 8:  INFO. COMPLEMENTARES DEVEM SER PREENCHIDAS"

            End If

        End If

        ' Ticking asks for an end month and year in MMAAAA form, and slot 103 is 6, the digit
        ' count of that format. Slots 1, 2 and 4 are not assigned here, so they keep whatever
        ' earlier code left in the shared array.
        If Opcao = "CAD_MENSAGENS_INCLUIR" Then

            If chk407.Checked = True Then

                mParaForm(12) = $"Mes e Ano para Final desta Mensagem"
                ELop += 1 : Opcao1(ELop) = "MES_ANO_FINAL_MENSAGENS"

                mParaForm(3) = 100

                mParaForm(101) = "Mes Ano (MMAAAA)"
                mParaForm(103) = 6

                mParaForm(11) = $"Mes Ano Final Mensagem"
                mParaForm(20) = "DATA1MMAAAA"


                Call Configura_FrmTexto(0)

            Else

                Frm400x.lbl407b.Text = ""

            End If

        End If

        ' Prefix match, so any Opcao starting with GRAVA_BEM lands here. Ticking asks for a
        ' two-character reduction percentage (slot 103 = 2), which fits the 25/50/70 choices in
        ' the title. There is no else branch, so unticking leaves lbl407b as it was.
        If Mid(Opcao, 1, 9) = "GRAVA_BEM" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "300"

                mParaForm(11) = $"% Redução: 25/50/70"
                mParaForm(20) = "CAMPO1"
                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl407b.Text
                mParaForm(103) = 2

                ' Many blocks in this handler push this same FRM400=LINHA07 tag for different
                ' options.
                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                Call Configura_FrmTexto(0)

            End If

        End If

        ' Prefix match on CAGED. Ticking uses the same 80-character folder prompt as the
        ' credit-file block, under its own tag, and unticking resets the caption to the same
        ' default folder.
        If Mid(Opcao, 1, 5) = "CAGED" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"

                mParaForm(11) = $"Local onde será Gravado o arquivo para o CAGED"
                mParaForm(20) = "CAMPO1"

                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl407b.Text
                mParaForm(103) = 80

                ELop += 1 : Opcao1(ELop) = "CAGED_LOCAL_GRAVA"

                Call Configura_FrmTexto(0)

            Else

                lbl407b.Text = "C:\001\"

            End If

        End If


        ' For these four options the tick is a SIM/NÃO switch that locks chk406 while ticked. For
        ' the absence listing, ticking also ticks chk406 (show all absence records) before locking
        ' it, and unticking unticks it (show only the last), which keeps the two rows in step.
        If Opcao = "CAD_VERBA_LISTA" Or Opcao = "CALC_ADIANTA_LISTA" Or Opcao = "EVENTOS_AFASTA_LISTAGEM" Or Opcao = "RELATO_GERENCIAL_MOV_INTERNA" Then

            If chk407.Checked = True Then

                lbl407b.Text = "SIM"
                If Opcao = "EVENTOS_AFASTA_LISTAGEM" Then

                    Frm400x.chk406.Checked = True
                    lbl406b.Text = $"SIM  (Mostrar todos os registros de Afastamento)"

                End If

                chk406.Enabled = False

            ElseIf chk407.Checked = False Then

                chk406.Enabled = True
                lbl407b.Text = "NÃO"
                If Opcao = "EVENTOS_AFASTA_LISTAGEM" Then

                    Frm400x.chk406.Checked = False
                    lbl406b.Text = $"NÃO  (Mostrar Apenas o Último)"

                End If

            End If

        End If


        ' Opens a pick list of payroll sheets (slot 20 FOLHAS). Here Configura_FrmList runs before
        ' the tag is pushed. Slot 41 (LISTSELE) and w1s (999999) are then set before LOAD_FrmLIST
        ' fills the list and FrmListx is shown.
        If Opcao = "ESOCIAL_LISTAGEM_REMESSAS" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Selecione a FOLHA da REMESSA"
                mParaForm(101) = mParaForm(11)
                mParaForm(20) = "FOLHAS"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                Call Configura_FrmList()

                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                mParaForm(41) = "LISTSELE"

                w1s = "999999"

                Call LOAD_FrmLIST()
                FrmListx.Show()

            ElseIf chk407.Checked = False Then

                lbl407b.Text = ""

            End If

        End If


        If Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS" Or Opcao = "ESOCIAL_REMESSA_S3000_EXCLUSAO" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Selecione 1 Layout do eSocial"
                mParaForm(101) = mParaForm(11)
                mParaForm(20) = "ESOCIAL_100_LAYOUT"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                Call Configura_FrmList()

                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                mParaForm(41) = "LISTSELE"

                w1s = "999999"

                Call LOAD_FrmLIST()
                FrmListx.Show()

            Else

                Frm400x.lbl407b.Text = "0000 = TODOS"

                Frm400x.chk402.Enabled = False
                Frm400x.lbl402b.Text = ""
                Frm400x.chk403.Enabled = False
                Frm400x.lbl403b.Text = ""


                If Opcao = "ESOCIAL_REMESSA_S3000_EXCLUSAO" Then

                    Frm400x.chk408.Enabled = False
                    Frm400x.chk408.Visible = False
                    Frm400x.lbl408a.Visible = False
                    Frm400x.lbl408b.Visible = False

                    Frm400x.chk409.Enabled = False
                    Frm400x.chk409.Visible = False
                    Frm400x.lbl409a.Visible = False
                    Frm400x.lbl409b.Visible = False


                End If


            End If

        End If


        ' Ticking pushes the tag and opens FrmData2x with focus on its txtData2_DataI box.
        ' Unticking sets the caption to NÃO VERIFICAR.
        If Opcao = "EVENTOS_ESOCIAL_ASO_LISTAGEM_VENCIMENTO" Then

            If chk407.CheckState = CheckState.Checked Then

                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                FrmData2x.Show()
                FrmData2x.txtData2_DataI.Focus()

            Else

                Frm400x.lbl407b.Text = "NÃO VERIFICAR"

            End If

        End If


        ' Only eSocial_Layout1 values 1005 and 2230 reach this block. Ticked means inclusion (I):
        ' EvitaDUP_Frm400_Linha30 is called and row 440 is hidden. Unticked means alteration (A):
        ' row 440 is shown and moved to the vertical position of row 410, and for 2230
        ' EvitaDUP_Localiza_Recibo is also called.
        If Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" And (eSocial_Layout1 = 1005 Or eSocial_Layout1 = 2230) Then

            If chk407.Checked = True Then

                lbl407b.Text = "I = INCLUSÃO"

                Call EvitaDUP_Frm400_Linha30()

                Frm400x.chk440.Visible = False
                Frm400x.chk440.Visible = False
                Frm400x.lbl440a.Visible = False
                Frm400x.lbl440b.Visible = False

            Else

                lbl407b.Text = "A = ALTERAÇÃO"

                Frm400x.chk440.Visible = True
                Frm400x.chk440.Visible = True
                Frm400x.lbl440a.Visible = True
                Frm400x.lbl440b.Visible = True
                Frm400x.chk440.Top = Frm400x.chk410.Top
                Frm400x.lbl440a.Top = Frm400x.lbl410a.Top
                Frm400x.lbl440b.Top = Frm400x.lbl410b.Top

                If eSocial_Layout1 = 2230 Then Call EvitaDUP_Localiza_Recibo()

            End If

        End If


        ' Ticking asks for the import lot number. The title gives the range 33001 to 33099, and
        ' slot 103 is 5, the digit count of those numbers. Slot 20 carries the row-specific kind
        ' LINHA07=MOV_IMP_IMP_LOTE. Unticking falls back to 33001, the low end of the range.
        If Opcao = "MOV_IMP_IMP" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "300"
                mParaForm(11) = "Numero do Lote: (33001 até 33099)"
                mParaForm(20) = "LINHA07=MOV_IMP_IMP_LOTE"

                mParaForm(101) = mParaForm(11)
                mParaForm(102) = Frm400x.lbl407b.Text
                mParaForm(103) = 5

                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                Call Configura_FrmTexto(0)

            Else

                lbl407b.Text = "33001"

            End If

        End If


        ' Ticking asks for a remittance number of up to six characters. The RELATO_CONTRACHEQUE
        ' block further down matches this Opcao by prefix but excludes it explicitly, so this is
        ' the only block that reacts to it.
        If Opcao = "RELATO_CONTRACHEQUE_TERMINAL" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "10"
                mParaForm(4) = "250"

                mParaForm(101) = "Numero da Remessa"
                mParaForm(103) = 6

                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"

                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                Call Configura_FrmTexto(0)

            Else

                lbl407b.Text = ""

            End If

        End If


        ' Uses the same six-character prompt, here for the registration number in the destination
        ' company; unticking clears the caption.
        If Opcao = "EVENTOS_TRANSFERENCIA" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "10"
                mParaForm(4) = "250"

                mParaForm(101) = "Matricula na Empresa Destino"
                mParaForm(103) = 6

                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"

                ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

                Call Configura_FrmTexto(0)

            Else

                lbl407b.Text = ""

            End If

        End If


        ' Here a tick hides data instead of adding it: when ticked, asterisks replace employee
        ' names; when unticked, names are shown.
        If Opcao = "RELATO_PROVISAO_FERIAS" Or Opcao = "RELATO_PROVISAO_13SAL" Then

            If chk407.CheckState = CheckState.Checked Then

                Frm400x.lbl407b.Text = "Mostrar **** no lugar do Nome do Funcionário"

            Else

                Frm400x.lbl407b.Text = "Sim - Mostrar o Nome dos Funcionários"

            End If

        End If


        If Opcao = "LISTAGEM_FUNCIONARIOS" Then

            If chk407.Checked = True Then

                mParaForm(80) = "0"
                mParaForm(20) = "VINCULOS"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(41) = "LISTSELE"
                ELop += 1 : Opcao1(ELop) = "FRM400_VINCULOS"

                Call LOAD_FrmLIST()
                Call LOAD_FrmLIST()
                FrmListx.Show()

            Else

                ELselVINC = 0
                lbl407b.Text = "TODOS"

            End If

        End If


        ' There is no check-state test, so every click, ticking or unticking, opens a DATA1 prompt
        ' for the credit date. Slot 103 is 10 here, as for the salary-increase date below. Slot 90
        ' is set to 0 only in this block.
        If Opcao = "GRAVACAO_SODEXO" Then

            mParaForm(1) = "CENTRO"

            mParaForm(3) = 200

            mParaForm(101) = "SODEXO - Data do Crédito"
            mParaForm(103) = 10

            mParaForm(11) = "SODEXO - Data do Crédito"
            mParaForm(20) = "DATA1"
            mParaForm(90) = "0"

            ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

            Call Configura_FrmTexto(0)

        End If


        ' Caption only: ticked reads Filial / CPF-CI and unticked reads CPF-CI / Filial, reversing
        ' the order of the two keys.
        If Opcao = "CI_MOV_LISTA" Or Opcao = "CI_MOV_OUTRA_LISTA" Then

            If chk407.Checked = True Then

                lbl407b.Text = $"Filial / CPF-CI"

            Else

                lbl407b.Text = $"CPF-CI / Filial"

            End If

        End If

        ' Ticking pushes the VERBA NAO tag, zeroes ELselVerbas and opens the VERBAS list after
        ' emptying and hiding FrmVerba0x. Slot 80 is assigned twice and ends as *. Unticking asks
        ' for confirmation with No as the default button and clears the caption only on Yes, so
        ' declining keeps the current verbas.
        If Opcao = "MOV_DISSIDIO_DIF" Then

            If chk407.CheckState = CheckState.Checked Then

                ELop += 1 : Opcao1(ELop) = "MOV_DISSIDIO_DIF = VERBA NAO"
                ELselVerbas = 0

                mParaForm(80) = "0"
                mParaForm(20) = "VERBAS"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "20"
                mParaForm(4) = "600"
                mParaForm(11) = "Escolha a Verba para a Listagem"
                mParaForm(12) = mParaForm(11)
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "*"

                Call LOAD_FrmLIST()

                FrmVerba0x.TxtVerba.Text = ""
                FrmVerba0x.Hide()
                FrmListx.Show()
                FrmListx.Focus()

            Else

                Resposta = MsgBox("Apagar as Verbas que NÃO incidem para a Diferença de Dissidio?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10368:  Cálculo da Diferença devido ao Dissídio")
                If Resposta = vbYes Then

                    Frm400x.lbl407b.Text = ""

                End If


            End If

        End If


        ' Ticking asks for the 11-character CPF of the person responsible before the tax
        ' authority. Unticking reloads that person through Leitura_TabREG_Responsavel for today's
        ' inverted date and shows the result.
        If Opcao = "ROTINA_ANUAL_DIRF" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"

                mParaForm(101) = "CPF Responsável na Receita"
                mParaForm(103) = 11

                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "CAMPO1"

                ELop += 1 : Opcao1(ELop) = "FRM400_DIRF_LINHA7_RESPONSAVEL_RECEITA"

                Call Configura_FrmTexto(0)

            Else

                ' The lookup result is read from wwsNew(1) and copied to wwsNew(11) first, because
                ' the formatted CPF from Pontua_CNPJ_CEI_CPF_PIS is then read back from wwsNew(1).
                ' Characters 31 to 41 go to the formatter and characters 1 to 30 follow it, so 30
                ' characters plus 11 digits become 'formatted CPF  -  first 30 characters'. A
                ' result starting with ??? is shown as just ???.
                Call Leitura_TabREG_Responsavel("1", HojeInvertido)
                wwsNew(11) = wwsNew(1)

                If Mid(wwsNew(11), 1, 3) = "???" Then

                    wwsNew(11) = "???"

                Else

                    Call Pontua_CNPJ_CEI_CPF_PIS(Mid(wwsNew(11), 31, 11), "CPF")
                    wwsNew(11) = wwsNew(1) + "  -  " + Mid(wwsNew(11), 1, 30)


                End If

                Frm400x.lbl407b.Text = wwsNew(11)

            End If

        End If


        ' Prefix match with no check-state test: any click opens a three-character prompt for a
        ' vertical adjustment.
        If Mid(Opcao, 1, 26) = "RELATO_FORMULARIO_ETIQUETA" Then

            mParaForm(1) = "CENTRO"
            mParaForm(2) = "320"
            mParaForm(3) = "120"
            mParaForm(4) = "250"

            mParaForm(101) = "Ajuste na Vertical"
            mParaForm(103) = 3

            mParaForm(11) = mParaForm(101)
            mParaForm(20) = "CAMPO1"

            ELop += 1 : Opcao1(ELop) = "FRM400=LINHA07"

            Call Configura_FrmTexto(0)

        End If


        ' Ticking loads the PORTE EMPRESA list with two LOAD_FrmLIST calls, and this block does
        ' not show FrmListx itself. Unticking restores the caption '3 - Empresa de Porte Normal'.
        If Opcao = "ROTINA_ANUAL_RAIS" Then

            If chk407.Checked = True Then

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                mParaForm(80) = "1"
                mParaForm(20) = "PORTE EMPRESA"
                Call LOAD_FrmLIST()
                Call LOAD_FrmLIST()

            ElseIf chk407.Checked = False Then

                lbl407b.Text = "3 - Empresa de Porte Normal"

            End If

        End If

        ' Every click, in either state, asks for the salary-increase date, for both the group and
        ' CBO variants. Slots 1, 2 and 4 keep whatever earlier code set.
        If Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO" Then

            mParaForm(3) = 100
            mParaForm(101) = "Data do Aumento"
            mParaForm(103) = 10

            mParaForm(11) = "Data do Aumento do SALÁRIO"
            mParaForm(20) = "DATA1"

            ELop += 1 : Opcao1(ELop) = "FRM400_SALARIOS_GRUPO_DATA_AUMENTO"

            Call Configura_FrmTexto(0)

        End If

        If Opcao = "CALC_ADIANTA_RECIBO" Or Opcao = "GRAVACAO_SAGRES" Then

            If chk407.Checked = True Then

                lbl407b.Text = "SIM"

            Else

                lbl407b.Text = "NÃO"

            End If

        End If

        ' Ticking first asks whether to print the doubled overtime column (No is the default
        ' button). Yes gives 'SIM - Coluna Dupla' and No gives plain SIM. This Opcao never starts
        ' with RELATO_CONTRACHEQUE, so the prefix test below always passes: ticking also clears
        ' and locks chkTodasEmpresas, and unticking re-enables it.
        If Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Then

            If chk407.Checked = True Then

                Resposta = MsgBox("Imprimir Coluna de Hora Extra Dobrada?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10563: Ficha de Apontamento")
                If Resposta = vbYes Then

                    lbl407b.Text = $"SIM - Coluna Dupla"

                Else

                    lbl407b.Text = $"SIM"

                End If

                If Mid(Opcao, 1, 19) <> "RELATO_CONTRACHEQUE" Then

                    chkTodasEmpresas.Checked = False
                    chkTodasEmpresas.Enabled = False

                End If

            Else

                chkTodasEmpresas.Enabled = True
                lbl407b.Text = "NÃO"

            End If

        End If


        ' This SIM/NÃO switch is shared by several reports. RELATO_RESUMO also matches the
        ' cost-centre block further down, so both blocks run for it on one click. The terminal
        ' payslip option is excluded here, leaving the remittance-number prompt above as its only
        ' handler.
        If Opcao = "RELATO_LIQUIDOS" Or Opcao = "RELATO_FOLHA" Or Opcao = "RELATO_nVERBAS" Or Opcao = "RESCISAO_GRRF" Or Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" Or Opcao = "RELATO_RESUMO" Or Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then

            If Opcao <> "RELATO_CONTRACHEQUE_TERMINAL" Then

                If chk407.Checked = True Then

                    lbl407b.Text = "SIM"

                    ' Payslip reports keep chkTodasEmpresas usable when ticked. For the other
                    ' options a tick clears and locks it, and an untick unlocks it again.
                    If Mid(Opcao, 1, 19) <> "RELATO_CONTRACHEQUE" Then

                        chkTodasEmpresas.Checked = False
                        chkTodasEmpresas.Enabled = False

                    End If

                Else

                    chkTodasEmpresas.Enabled = True
                    lbl407b.Text = "NÃO"

                End If

            End If

        End If

        ' There is no check-state test: each click makes FrmListx visible and focused before
        ' LOAD_FrmLIST fills it with the FGTS collection-indicator list under its own tag.
        If Opcao = "FGTS_SEFIP" Then

            FrmListx.Visible = True : FrmListx.Activate() : FrmListx.Show() : FrmListx.Focus()

            mParaForm(1) = "CENTRO"
            mParaForm(2) = "280"
            mParaForm(3) = "120"
            mParaForm(4) = "180"

            mParaForm(11) = "FGTS INDICADOR PG FGTS?"
            mParaForm(20) = "FGTS_INDICADOR_RECOLHIMENTO_FGTS"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"

            ELop += 1 : Opcao1(ELop) = "FGTS_SEFIP_INDICADOR_RECOLHIMENTO_FGTS"

            Call LOAD_FrmLIST()

        End If

        ' Ticking asks for a new fixed-movement value of up to 12 characters, and the tag is
        ' pushed before the slots are filled. Unticking shows ??? in place of a value.
        If Opcao = "MOV_FIXO_VALOR" Then

            If chk407.Checked = True Then

                ELop += 1 : Opcao1(ELop) = "MOV_FIXO_VALOR_NOVO"

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                mParaForm(101) = "Novo Valor do Mov Fixo"
                mParaForm(103) = 12

                mParaForm(11) = "Novo Valor do Mov Fixo"
                mParaForm(20) = "CAMPO1"

                Call Configura_FrmTexto(0)

            Else

                Frm400x.lbl407b.Text = "???"

            End If

        End If

        ' Ticking asks for the start and end positions of the year field, typed as 'XX a YY'. The
        ' limit of seven characters fits '05 a 08' exactly. Slot 102 is set to an empty string
        ' instead of the current caption. Unticking shows 10.
        If Opcao = "MOV_IMP_LAYOUT" Then

            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "300"
                mParaForm(3) = "120"
                mParaForm(4) = "250"

                mParaForm(11) = $"Posição Inicial/Final do Campo Ano"
                mParaForm(20) = "CAMPO1"

                mParaForm(101) = $"Digite assim: XX a YY"
                mParaForm(102) = ""
                mParaForm(103) = 7

                ELop += 1 : Opcao1(ELop) = "MOV_IMP_LAYOUT_ANO"

                Call Configura_FrmTexto(0)

            Else

                Frm400x.lbl407b.Text = "10"

            End If

        End If

        If Opcao = "RELATO_FICHAREGISTRO" Then

            If chk407.Checked = True Then

                lbl407b.Text = "SIM"

            ElseIf chk407.Checked = False Then

                lbl407b.Text = "NÃO"

            End If


        End If


        ' Ticking re-enables chk401 and restores its caption from mCLA, indexed by the numeric
        ' value of mPara1(401). It also shows rows 408, 409, 411, 412 and 442, leaving 411 visible
        ' but disabled. Unticking reverses this: chk401 is disabled and captioned NÃO SE APLICA,
        ' rows 402 and 403 are enabled, and the five rows are hidden.
        If Opcao = "RELATO_FF" Then

            If chk407.Checked = True Then

                lbl407b.Text = "SIM"

                Frm400x.lbl401b.Text = mCLA(Val(mPara1(401)))
                Frm400x.chk401.Enabled = True

                chk408.Visible = True
                lbl408a.Visible = True
                lbl408b.Visible = True

                chk409.Visible = True
                lbl409a.Visible = True
                lbl409b.Visible = True

                chk411.Visible = True
                lbl411a.Visible = True
                lbl411b.Visible = True

                chk412.Visible = True
                lbl412a.Visible = True
                lbl412b.Visible = True

                chk442.Visible = True
                lbl442a.Visible = True
                lbl442b.Visible = True

                chk411.Enabled = False

            ElseIf chk407.Checked = False Then

                lbl407b.Text = "NÃO"

                chk401.Enabled = False
                Frm400x.lbl401b.Text = "NÃO SE APLICA"
                chk402.Enabled = True
                chk403.Enabled = True

                chk408.Visible = False
                lbl408a.Visible = False
                lbl408b.Visible = False

                chk409.Visible = False
                lbl409a.Visible = False
                lbl409b.Visible = False

                chk411.Visible = False
                lbl411a.Visible = False
                lbl411b.Visible = False

                chk412.Visible = False
                lbl412a.Visible = False
                lbl412b.Visible = False

                chk442.Visible = False
                lbl442a.Visible = False
                lbl442b.Visible = False

            End If

        End If

        ' Every click opens the support text window with an empty text box. FrmTextoGx is focused
        ' before it is made visible.
        If Opcao = "SUPORTE" Then

            FrmTextoGx.Text = "Lannelor - Texto do Problema ou Dúvida para mandar para o SUPORTE - Lannelor"
            FrmTextoGx.TxtTexto1.Text = ""
            FrmTextoGx.Focus()
            FrmTextoGx.Visible = True

        End If


        ' SIM/NÃO caption switch shared by these five options.
        If Opcao = "LISTAGEM_INS_PER_RISCO" Or Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS" Or Opcao = "RELATO_RECIBO_PENSAO" Or Opcao = "FUNCIONARIOS_PLANOSAUDE_LISTAGEM" Or Opcao = "RESCISAO_SIMULACAO" Then

            If chk407.Checked = True Then

                lbl407b.Text = "SIM"

            ElseIf chk407.Checked = False Then

                lbl407b.Text = "NÃO"

            End If


        End If


        ' Ticking loads the MENU list with two LOAD_FrmLIST calls and does not show FrmListx.
        ' Unticking zeroes ElselMENU and sets the caption to TODAS.
        If Opcao = "RELATO_LOG" Then

            If chk407.Checked = True Then

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                mParaForm(20) = "MENU"
                Call LOAD_FrmLIST()
                Call LOAD_FrmLIST()

            Else

                ElselMENU = 0
                lbl407b.Text = "TODAS"

            End If

        End If


        ' Ticking captions rows 405 and 406 as not applicable at the end of a contract and
        ' disables them. When ELselREG is above zero, row 408 takes a date from the newest
        ' Leitura_TabREG row for mselREG(1), ordered by recording date and time descending.
        If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then

            If chk407.Checked = True Then

                lbl407b.Text = "SIM"

                lbl405b.Text = "NÃO SE APLICA POR SER FINAL DE CONTRATO"

                lbl406b.Text = "NÃO SE APLICA POR SER FINAL DE CONTRATO"

                If ELselREG > 0 Then

                    Call Leitura_TabREG(CStr(mselREG(1)), "1", "167", "0", "0", "0", "0", "0", "0", "0", "0", "", "datagravacao DESC, horagravacao DESC")
                    If xTabREG.Rows.Count > 0 Then

                        xRow_REG = xTabREG.Rows(0)

                        ' When ref2 is above zero, data2f is used. Otherwise data1f is used, and
                        ' if it is zero or empty the date comes from Data_Xdias_Data applied to
                        ' xRow_CAD's dataadmissao and the record's ref1, read back from wd. So
                        ' xRow_CAD must already hold a row with dataadmissao.
                        If xRow_REG.Item("ref2") > 0 Then

                            wwsNew(100) = xRow_REG.Item("data2f")
                            Call BarraData(wwsNew(100), "I")

                        Else

                            wwsNew(100) = xRow_REG.Item("data1f")

                            If Val(wwsNew(100)) = 0 Then

                                Call Data_Xdias_Data(xRow_CAD.Item("dataadmissao"), xRow_REG.Item("ref1"), "I")
                                wwsNew(100) = wd

                            End If

                            Call BarraData(wwsNew(100), "I")

                        End If

                        lbl408b.Text = wd

                    End If

                End If

                chk405.Enabled = False
                chk406.Enabled = False

            Else

                ' Unticking re-enables rows 405, 406 and 408 and rebuilds the 405 and 406 captions
                ' from their current ticks (Trabalhado/Indenizado, SIM/NÃO). It also resets row
                ' 408 to today's date.
                lbl407b.Text = "NÃO"

                chk405.Enabled = True
                chk406.Enabled = True
                chk408.Enabled = True

                If chk405.Checked = True Then

                    Frm400x.lbl405b.Text = "Trabalhado"

                Else

                    Frm400x.lbl405b.Text = "Indenizado"

                End If

                If chk406.Checked = True Then

                    lbl406b.Text = "SIM"

                ElseIf chk406.Checked = False Then

                    lbl406b.Text = "NÃO"

                End If

                lbl408b.Text = Hoje_com_Barras

            End If


        End If


        ' Ticking left-aligns FrmTextox's text and label and asks for up to 60 characters of the
        ' first civil-certificate line. The text box is seeded with 'Certidão de Nascimento' plus
        ' trailing spaces before Configura_FrmTexto(0) runs. Unticking restores centred alignment
        ' and clears the caption.
        If Opcao = "RELATO_FORMULARIO_NIS" Then

            If chk407.Checked = True Then

                FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Left : FrmTextox.lblTexto.TextAlign = ContentAlignment.MiddleLeft

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "500"
                mParaForm(3) = "120"
                mParaForm(4) = "250"

                mParaForm(11) = "Linha 1 da Certidão Civil com Tipo e Data"
                mParaForm(103) = 60

                mParaForm(101) = "Tipo da Certidão                                 Data da Emissão"

                mParaForm(20) = "CAMPO1"

                FrmTextox.txtTexto.Text = "Certidão de Nascimento     "

                ELop += 1 : Opcao1(ELop) = "FRM400_RELATO_FORMULARIO_NIS - LINHA 1"

                Call Configura_FrmTexto(0)

            Else

                FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Center : FrmTextox.lblTexto.TextAlign = ContentAlignment.MiddleCenter
                Frm400x.lbl407b.Text = ""

            End If

        End If


        ' ELselCC is zeroed on every click, so each tick starts a fresh cost-centre choice and
        ' each untick drops the previous one. Ticking opens the CC list (slots 82 and 83 set to
        ' 2), zeroes ELselCC again after LOAD_FrmLIST, then shows FrmListx.
        If Opcao = "RELATO_RESUMO" Or Opcao = "RELATO_RESUMO_ANUAL" Then

            ELselCC = 0
            If chk407.Checked = True Then

                mParaForm(1) = "CENTRO"
                mParaForm(2) = "280"
                mParaForm(3) = "050"
                mParaForm(4) = "600"
                mParaForm(11) = "Centro de Custo para Resumo"
                mParaForm(20) = "CC"

                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "*"
                mParaForm(82) = "2"
                mParaForm(83) = "2"

                ELop += 1 : Opcao1(ELop) = "RESUMO_CC"

                Call LOAD_FrmLIST()

                ELselCC = 0
                FrmListx.Visible = True
                FrmListx.Focus()

            Else

                lbl407b.Text = "NÃO"

            End If

        End If


        ' Prefix match. Ticking asks whether a salary was received in each of the last six months.
        ' Resposta is compared with 6, the value of vbYes, so Yes gives SIM and anything else
        ' gives NÃO. Unticking leaves the answer to the calculation (Deixar Calcular).
        If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" Then

            If chk407.Checked = True Then

                Resposta = MsgBox("Recebeu Salário em cada dos Últimos 6 Meses", vbQuestion + vbYesNo, "Mensagem 10244:  Confirme para o Seguro Desemprego")
                If Resposta = "6" Then

                    lbl407b.Text = "SIM"

                Else

                    lbl407b.Text = "NÃO"

                End If

            Else

                lbl407b.Text = "Deixar Calcular"

            End If

        End If


        ' Ticking asks for a percentage to apply to the value, up to seven characters. Since the
        ' title asks for four decimals, an entry such as 12,3456 fills all seven. Unticking means
        ' no percentage and the normal value.
        If Opcao = "VT_PEDIDO_RECIFE" Then

            If chk407.Checked = True Then

                ELop += 1 : Opcao1(ELop) = "VT_PERCENTUAL"

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                mParaForm(101) = "Percentual para Aplicar ao Valor"
                mParaForm(103) = 7

                mParaForm(11) = "% para Aplicar ao Valor com 4 Decimais"
                mParaForm(20) = "CAMPO1"

                Call Configura_FrmTexto(0)

            Else

                Frm400x.lbl407b.Text = "NENHUM - VALOR NORMAL"

            End If

        End If

        ' Ticking asks for the credit date under its own LINHA=07 tag. Slot 103 is not set here,
        ' so it keeps the value from the last prompt that set it. Unticking clears the caption.
        If Opcao = "VR" Then

            If chk407.Checked = True Then

                ELop += 1 : Opcao1(ELop) = "LINHA=07"

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                mParaForm(101) = "Data do Crédito"
                mParaForm(11) = mParaForm(101)
                mParaForm(20) = "DATA1"

                Call Configura_FrmTexto(0)

            Else

                Frm400x.lbl407b.Text = ""

            End If

        End If

    End Sub

End Class
