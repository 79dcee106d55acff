' When cmdOutra is clicked, opens a picker chosen by the current Opcao value. Most branches do the
' same steps: they fill numbered slots of the shared mParaForm array, push a tag onto Opcao1 by
' advancing ELop, set w1s, call LOAD_FrmLIST, and then show and focus FrmListx. Some branches
' first call SR_ConfigForm.Configura_FrmList and then write title slots over its result, so the
' order of those writes matters. The absence-date branch opens a text form through
' Configura_FrmTexto instead of a list. The dismissal branch opens nothing when the reason shown
' in lblNova2 starts with 6 or 20.
Partial Public Class FrmFun5
    Inherits Form

    ''' <summary>
    ''' The blocks are separate Ifs rather than ElseIf, so one click runs a single branch only
    ''' because the Opcao values compared are distinct; the plan branch matches by prefix, so it
    ''' also takes any other Opcao that starts the same way.
    ''' </summary>
    Private Sub cmdOutra_Click(sender As Object, e As EventArgs) Handles cmdOutra.Click

        If Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Then

            mParaForm(20) = "AGENTENOCIVO"
            mParaForm(80) = "1"

            ' Configura_FrmList runs before slots 11, 12 and 41 are written, so these assignments
            ' replace whatever that call leaves there, and LOAD_FrmLIST reads them.
            Call SR_ConfigForm.Configura_FrmList()

            mParaForm(11) = "Lannelor - Selecionar um AGENTE NOCIVO"
            mParaForm(12) = "AGENTE NOCIVO"
            mParaForm(41) = "LISTSELE"

            ' ELop is incremented before the write, so the tag takes the next Opcao1 slot: with
            ' ELop at 2, the tag goes into Opcao1(3); branches that push a tag all do it this way.
            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_AGENTENOCIVO"

            ' Every branch that calls LOAD_FrmLIST sets w1s to this same value first, except the
            ' dismissal branch, which leaves w1s unchanged.
            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_CATEGORIA" Then

            ' Slot 20 holds a key=value string here rather than a bare name, and slot 80 is
            ' cleared to an empty string, as in the CC branch.
            mParaForm(20) = "ESOCIAL=01"

            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "280"
            mParaForm(41) = "LISTSELE"

            mParaForm(80) = ""
            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_CATEGORIA"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

            ' These three slots are written after LOAD_FrmLIST has run and the list is shown, so
            ' that load does not see them; only code that reads mParaForm afterwards does.
            mParaForm(11) = "Data da Mudança da Categoria"
            mParaForm(105) = "120"
            mParaForm(106) = "120"

        End If

        If Opcao = "CAD_FUN_ALT_CC" Then

            mParaForm(20) = "CC"
            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            mParaForm(11) = "Lannelor - Selecionar um CENTRO DE CUSTO"
            mParaForm(12) = "CENTROS DE CUSTO"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = ""
            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_CC"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_FAIXASAL" Then

            ' This branch only configures and shows FrmListx: it pushes no Opcao1 tag, leaves ELop
            ' and w1s untouched and does not call LOAD_FrmLIST.
            mParaForm(20) = "FAIXASAL"
            mParaForm(80) = "1"

            Call SR_ConfigForm.Configura_FrmList()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_FILIAL" Then

            ' All four layout slots are "*" here, while the CC, union and plan branches put
            ' numbers such as 160, 120 and 300 in them.
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"

            mParaForm(20) = "FILIAL"

            mParaForm(80) = "1"
            mParaForm(41) = "LISTSELE"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_FILIAL"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_FUNCAO" Then

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"

            mParaForm(20) = "FUNCOES"
            mParaForm(80) = "1"

            Call SR_ConfigForm.Configura_FrmList()

            mParaForm(11) = "Lannelor - Selecionar uma FUNÇÃO"
            mParaForm(12) = "FUNÇÕES para Mudar no Funcionário"
            mParaForm(41) = "LISTSELE"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_FUNCAO"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_HORARIO" Then

            mParaForm(20) = "HORARIO"

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "280"
            mParaForm(4) = "*"

            mParaForm(11) = "Lannelor - Selecionar um HORÁRIO"
            mParaForm(12) = "Escolha o NOVO HORÁRIO"
            mParaForm(41) = "LISTSELE"

            mParaForm(80) = "1"

            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_HORARIO"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_HORASTRABMES" Then

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "280"
            mParaForm(4) = "*"

            mParaForm(11) = "Lannelor - Selecionar um HORAS TRABALHADAS MES"
            mParaForm(12) = "Escolha QTD HORAS TRABALHADAS MES"
            mParaForm(20) = "HORASTRAB"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"

            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_HORASTRABMES"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()
            ' FrmRegSelx is hidden after the list is shown; only this branch, the union branch and
            ' the plan branch do this.
            FrmRegSelx.Hide()

        End If

        If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "280"
            mParaForm(4) = "*"

            mParaForm(11) = "Lannelor - Selecionar um HORAS TRABALHADAS SEMANA"
            mParaForm(12) = "Escolha QTD HORAS TRABALHADAS SEMANA"
            mParaForm(20) = "HORASTRAB_SEMANAL"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"

            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_HORASTRABSEMANA"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "CAD_FUN_ALT_LT" Then

            mParaForm(20) = "LT"

            mParaForm(80) = "1"

            Call SR_ConfigForm.Configura_FrmList()

            ' Only slot 12 is written after Configura_FrmList, so slot 11 keeps whatever value
            ' that call or an earlier click left.
            mParaForm(12) = "LOCAIS DE TRABALHO para Mudar no Funcionário"

            mParaForm(41) = "LISTSELE"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_LT"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()
        End If

        If Opcao = "CAD_FUN_ALT_SINDICATO" Then

            mParaForm(20) = "SINDICATOS"

            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            mParaForm(11) = "Lannelor - Selecionar um SINDICATO"
            mParaForm(12) = "Escolha o NOVO SINDICATO"

            mParaForm(41) = "LISTSELE"

            mParaForm(80) = "1"
            mParaForm(82) = "1"
            mParaForm(83) = "1"


            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_SIND"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()
            FrmRegSelx.Hide()

        End If

        ' Only the first 17 characters are compared, so any Opcao that begins with
        ' CAD_FUN_ALT_PLANO opens the same health-plan list and pushes the same tag.
        If Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then

            mParaForm(20) = "PLANO_SAUDE"

            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"

            mParaForm(11) = "Lannelor - Selecionar um PLANO DE SAÚDE"
            mParaForm(12) = "Escolha um PLANO DE SAÚDE"

            mParaForm(41) = "LISTSELE"

            mParaForm(80) = "1"
            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_PLANO_SAUDE"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()
            FrmRegSelx.Hide()

        End If

        If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then

            mParaForm(20) = "TIPOSALARIO"

            mParaForm(80) = "1"

            Call SR_ConfigForm.Configura_FrmList()

            ' As in the work-location branch, slot 11 is not set here, so the title in that slot
            ' comes from Configura_FrmList or an earlier click.
            mParaForm(12) = "TIPOS DE SALÁRIOS para ALTERAR no(s) Funcionário(s)"

            mParaForm(41) = "LISTSELE"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_TIPOSALARIO"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()
        End If

        If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "280"
            mParaForm(4) = "*"

            mParaForm(20) = "ESTABILIDADE"
            ' This branch calls neither Configura_FrmList nor anything else before loading, so the
            ' list depends only on the slots set here and on values left from earlier clicks.
            mParaForm(12) = "MOTIVO DA ESTABILIDADE"

            mParaForm(41) = "LISTSELE"

            mParaForm(80) = "1"

            mParaForm(82) = "1"
            mParaForm(83) = "1"

            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_ESTABILIDADE"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "EVENTOS_FALTAS_INFORMAR" Then

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"

            mParaForm(20) = "DATA1"

            ELop = ELop + 1
            ' The tag is pushed before Configura_FrmTexto(101) is called, so that form can already
            ' find it in Opcao1(ELop); no list is loaded and w1s is not set.
            Opcao1(ELop) = "DATA_FALTA" 'Alimentação na FrmLIST_x

            Call SR_ConfigForm.Configura_FrmTexto(101)

        End If

        ' Two Opcao values share this one list and push the same tag.
        If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Then

            mParaForm(1) = "*" 'MOTIVO AUMENTO
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"

            mParaForm(20) = "MOTIVO_AUMENTO"
            mParaForm(80) = "1"

            ELop = ELop + 1
            ' Here the tag is pushed before Configura_FrmList runs, while in the other configured
            ' branches the push follows that call.
            Opcao1(ELop) = "FRMFUN5_MOTIVO_AUMENTO"

            Call SR_ConfigForm.Configura_FrmList()

            mParaForm(12) = "Motivos do Aumento de Salário"

            mParaForm(41) = "LISTSELE"

            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        End If

        If Opcao = "RESCISAO_INFORMAR" Then

            ' The reason is checked by its leading characters in lblNova2: text starting with 6
            ' (for example 60) gets the first message, and text starting with 20 gets the second;
            ' both end the click with no tag pushed and no list opened.
            If Mid(lblNova2.Text, 1, 1) = "6" Then

                MsgBox("Motivo = FALECIMENTO só pode ser alterado refazendo o Aviso Prévio", vbInformation, "Mensagem 10259: Motivo Falecimento NÃO PODE SER ALTERADO AQUI")

            ElseIf Mid(lblNova2.Text, 1, 2) = "20" Then

                MsgBox("Motivo = ACORDO só pode ser alterado refazendo o Aviso Prévio", vbInformation, "Mensagem 10259: Motivo ACORDO MÚTUO NÃO PODE SER ALTERADO AQUI")

            Else

                mParaForm(1) = "*" 'MOTIVO DEMISSAO
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                mParaForm(20) = "MOTIVO_DEMISSAO"
                ' Slot 12 is written after slot 80, with no Configura_FrmList call in between, so
                ' both values reach LOAD_FrmLIST as set.
                mParaForm(80) = "*"

                mParaForm(12) = "Motivos Demissão"

                mParaForm(41) = "LISTSELE"

                ELop = ELop + 1
                ' The pushed tag is the Opcao value itself, not a FRMFUN5_ name as in the other
                ' branches.
                Opcao1(ELop) = "RESCISAO_INFORMAR"

                ' Slot 80 is "*" where the others use "1".
                LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()

            End If

        End If

    End Sub

End Class
