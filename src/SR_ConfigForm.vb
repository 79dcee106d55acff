''' <summary>
''' Sets up the shared mParaForm parameters and then configures and shows one of three forms
''' (FrmListx, FrmRegSelx or FrmTextox). Each routine first adds a trace entry to LocalPro. It then
''' reads the key in mParaForm(20) or the mode flags, writes position, size and title defaults back
''' into mParaForm, applies them to the form's controls and shows it. Callers must fill mParaForm
''' before calling. Values written back stay in the shared array for whatever runs next.
''' </summary>
Module SR_ConfigForm

    Public Sub Configura_FrmList()

        ' ELLocal is raised before the write, so each call adds a new LocalPro entry and earlier
        ' ones are kept.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_ConfigForm = Configura_FrmList"

        If mParaForm(20) = "ESOCIAL_100_LAYOUT" Then
            ' "160" is overwritten on the next line, so index 1 ends as "CENTRO" before
            ' LOAD_FrmLIST runs.
            mParaForm(1) = "160"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "40"
            mParaForm(4) = "500"
            mParaForm(11) = "Lannelor - Selecione 1 Layout do eSocial"
            mParaForm(12) = mParaForm(11)
            mParaForm(41) = "LISTSELE"
            ' Here index 80 is forced to "1", while FUNCOES leaves it as the caller set it and
            ' reads it for its title.
            mParaForm(80) = "1" ' *
            mParaForm(82) = "0" ' *
            mParaForm(83) = "0" ' *
            w1s = "999999"
            LOAD_FrmLIST()

        End If
        If mParaForm(20) = "FUNCOES" Then
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"
            ' Any value other than "1" in mParaForm(80), including blank, selects the plural "one
            ' or more" title.
            If mParaForm(80) <> "1" Then
                mParaForm(11) = "Lannelor - Selecionar um ou mais FUNÇÕES"
            Else
                mParaForm(11) = "Lannelor - Selecionar uma FUNÇÃO"
            End If
            mParaForm(12) = "FUNÇÕES"
            mParaForm(41) = "LISTSELE"
            mParaForm(82) = "1" ' *
            mParaForm(83) = "1" ' *
            ' ELop is raised before the write, so the option is added to Opcao1 ahead of loading
            ' the list; the eSocial and MOTIVO_AUMENTO presets add no option.
            ELop = ELop + 1
            Opcao1(ELop) = "FRMFUN5_FUNCAO"
            w1s = "999999"
            LOAD_FrmLIST()

        End If
        If mParaForm(20) = "FAIXASAL" Then
            mParaForm(1) = "160"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"
            mParaForm(11) = "Lannelor - Escolher FAIXAS SALARIAIS"
            mParaForm(12) = "Lista das Faixas Salariais Ativas - Escolha 1"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1" ' *
            mParaForm(82) = "0" ' *
            mParaForm(83) = "0" ' *
            ELop = ELop + 1
            Opcao1(ELop) = "FAIXA_SALARIAL_1a1"
            w1s = "999999"
            LOAD_FrmLIST()

        End If

        If mParaForm(20) = "MOTIVO_AUMENTO" Then
            mParaForm(1) = "160"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"
            mParaForm(11) = "Lannelor - Escolher Motivo do Aumento"
            mParaForm(12) = "Lista dos Motivos - Escolha 1"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1" ' *
            mParaForm(82) = "0" ' *
            mParaForm(83) = "0" ' *
            w1s = "999999"
            LOAD_FrmLIST()

        End If

        ' Runs whether or not mParaForm(20) matched a preset; with no match, LOAD_FrmLIST is not
        ' called before the form is shown.
        FrmListx.Show()
        FrmListx.Focus()

    End Sub



    Public Sub Configura_FrmRegSel()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_ConfigForm = Configura_FRMREGSELX"

        ' For each of indexes 201 to 205, blank after RTrim enables and shows its group box, "1"
        ' only disables it and "2" only hides it. Any other value leaves the box as it already
        ' was, so state from an earlier call can carry over.
        If RTrim(mParaForm(201)) = "" Then
            FrmRegSelx.GB_Selecao.Enabled = True
            FrmRegSelx.GB_Selecao.Visible = True

        End If
        If mParaForm(201) = "1" Then
            FrmRegSelx.GB_Selecao.Enabled = False

        End If
        If mParaForm(201) = "2" Then ' não mostra
            FrmRegSelx.GB_Selecao.Visible = False

        End If

        If RTrim(mParaForm(202)) = "" Then
            FrmRegSelx.GB_Situacao.Enabled = True
            FrmRegSelx.GB_Situacao.Visible = True

        End If
        If mParaForm(202) = "1" Then
            FrmRegSelx.GB_Situacao.Enabled = False

        End If
        If mParaForm(202) = "2" Then ' não mostra
            FrmRegSelx.GB_Situacao.Visible = False

        End If


        If RTrim(mParaForm(203)) = "" Then
            FrmRegSelx.GB_Classifica.Enabled = True
            FrmRegSelx.GB_Classifica.Visible = True

        End If
        If mParaForm(203) = "1" Then
            FrmRegSelx.GB_Classifica.Enabled = False

        End If
        If mParaForm(203) = "2" Then ' não mostra
            FrmRegSelx.GB_Classifica.Visible = False

        End If

        If RTrim(mParaForm(204)) = "" Then
            FrmRegSelx.GB_Filtros1.Enabled = True
            FrmRegSelx.GB_Filtros1.Visible = True

        End If
        If mParaForm(204) = "1" Then
            FrmRegSelx.GB_Filtros1.Enabled = False

        End If
        If mParaForm(204) = "2" Then ' não mostra
            FrmRegSelx.GB_Filtros1.Visible = False

        End If

        If RTrim(mParaForm(205)) = "" Then
            FrmRegSelx.GB_Filtros2.Enabled = True
            FrmRegSelx.GB_Filtros2.Visible = True

        End If
        If mParaForm(205) = "1" Then
            FrmRegSelx.GB_Filtros2.Enabled = False

        End If
        If mParaForm(205) = "2" Then ' não mostra
            FrmRegSelx.GB_Filtros2.Visible = False

        End If

        ' wwsNew(39) is cleared on every call; the vacation checkbox is enabled and shown only
        ' when index 211 is blank, and is left untouched otherwise.
        wwsNew(39) = ""
        If RTrim(mParaForm(211)) = "" Then
            FrmRegSelx.chkSele_Ferias.Enabled = True
            FrmRegSelx.chkSele_Ferias.Visible = True

        End If

    End Sub


    ''' <summary>
    ''' wConfig matters only in the DATA1 preset, where values 101 to 106 pick the title and label;
    ''' other values leave them as the caller set them.
    ''' </summary>
    Public Sub Configura_FrmTexto(ByVal wConfig As Integer)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_ConfigForm = Configura_FrmTexto"

        ' "*" becomes "CENTRO", and centring is applied near the end, once the final width is
        ' known; a numeric value sets Left at once.
        If mParaForm(1) = "*" Then
            mParaForm(1) = "CENTRO"

        Else
            If mParaForm(1) = "CENTRO" Then
            Else
                FrmTextox.Left = Val(mParaForm(1))
            End If
        End If

        If mParaForm(3) = "*" Then
            ' Division binds first, and Val("*") is 0, so the test is 560 < 0, which is false, and
            ' Top becomes 260. Top is set here, before the presets below replace "*" in index 3,
            ' so those defaults do not move the form.
            If (560 - Val(mParaForm(3)) / 2) < 0 Then
                FrmTextox.Top = 0
            Else
                FrmTextox.Top = 260
            End If
        Else
            FrmTextox.Top = Val(mParaForm(3))
        End If

        ' This width is overridden to 600 if the DATA1 or DATA1MMAAAA preset also applies.
        If Opcao = "SENHA999999" Then
            mParaForm(2) = 400
        End If


        If mParaForm(20) = "DATA1" Then
            FrmTextox.Calendar1.Visible = True
            FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Center
            If mParaForm(1) = "*" Then
                mParaForm(1) = "CENTRO"
            End If
            If mParaForm(2) = "*" Then
                mParaForm(2) = 200
            End If
            If mParaForm(3) = "*" Then
                mParaForm(3) = 100
            End If
            If mParaForm(4) = "*" Then
                mParaForm(4) = 180
            End If
            ' Width and height are forced to 600 and 280 here, so the "*" defaults just above
            ' never reach the form.
            mParaForm(103) = 10
            mParaForm(2) = 600
            mParaForm(4) = 280

            If wConfig = 101 Then
                mParaForm(101) = "Data da FALTA"
                mParaForm(11) = "Data da FALTA"
            End If
            If wConfig = 102 Then
                mParaForm(101) = "Data ADVERTENCIA"
                mParaForm(11) = "Data ADVERTENCIA"
            End If
            If wConfig = 103 Then
                ' When the two dates match, the plain title is used. Otherwise BarraData is called
                ' on dataats with "I", and its result is read from wd, so the call must come
                ' before the title is built.
                If xRow_CAD("dataadmissao") = xRow_CAD("dataats") Then
                    mParaForm(11) = "Data Admissão Especial"
                Else
                    BarraData(xRow_CAD("dataats"), "I")
                    mParaForm(11) = "Data Admissão Especial = " & wd
                End If
                mParaForm(101) = "Data Admissão Especial"

            End If
            If wConfig = 104 Then
                mParaForm(11) = "Nova Matricula"
                mParaForm(101) = "Nova Matricula"

            End If
            If wConfig = 105 Then
                mParaForm(11) = "DATA para CAGED DIÁRIO"
                mParaForm(101) = mParaForm(11)
            End If


            If wConfig = 106 Then
                mParaForm(11) = "DATA Efetiva da Convenção"
                mParaForm(101) = mParaForm(11)
            End If


        Else
            ' Non-DATA1 keys hide the calendar; it is shown again in the DATA1 block below.
            FrmTextox.Calendar1.Visible = False

        End If
        If mParaForm(20) = "DATA1MMAAAA" Then
            mParaForm(2) = 600
            mParaForm(4) = 310
            FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Center
            mParaForm(103) = 6
        End If

        ' Only this key is compared case-insensitively through UCase; the others must match
        ' exactly.
        If UCase(mParaForm(20)) = "CAMPO1" Or UCase(mParaForm(20)) = "CAMPO2" Then
            If Opcao = "IMPLANTANDO_05 = CC ESTRUTURA" Then
                FrmTextox.txtTexto.CharacterCasing = CharacterCasing.Upper
            End If
            If mParaForm(1) = "*" Then
                mParaForm(1) = "CENTRO"
            End If
            If mParaForm(2) = "*" Then
                mParaForm(2) = 300
            End If
            If mParaForm(3) = "*" Then
                mParaForm(3) = 100
            End If
            If mParaForm(4) = "*" Then
                mParaForm(4) = 120
            End If

        End If

        If mParaForm(20) = "VALOR" Then

            FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Right

            If mParaForm(1) = "*" Then
                mParaForm(1) = "CENTRO"
            End If
            If mParaForm(2) = "*" Then
                mParaForm(2) = 240
            End If
            If mParaForm(3) = "*" Then
                mParaForm(3) = 168
            End If
            If mParaForm(4) = "*" Then
                mParaForm(4) = 180
            End If
        End If

        ' Val gives 0 for a "*" that no preset replaced, so the caller must supply numbers for
        ' keys without defaults.
        FrmTextox.Width = Val(mParaForm(2))
        FrmTextox.Height = Val(mParaForm(4))

        FrmTextox.lblTexto.Left = 50
        FrmTextox.cmdVoltar.Left = 50
        FrmTextox.txtTexto.Left = 50
        FrmTextox.LinkLabel1.Left = 50

        ' Leaves a 50-pixel margin on each side, so a width of 600 gives 500-wide controls.
        FrmTextox.lblTexto.Width = (Val(mParaForm(2)) - 100)
        FrmTextox.txtTexto.Width = (Val(mParaForm(2)) - 100)
        FrmTextox.cmdVoltar.Width = (Val(mParaForm(2)) - 100)

        FrmTextox.lblEnter.Left = FrmTextox.txtTexto.Left
        FrmTextox.lblEnter.Width = FrmTextox.txtTexto.Width
        ' With a text box narrower than 220, lblEnter moves left by half the shortfall; for
        ' example, a width of 140 gives Left 50 - 40 = 10.
        If FrmTextox.txtTexto.Width < 220 Then
            FrmTextox.lblEnter.Left = FrmTextox.txtTexto.Left - ((220 - FrmTextox.txtTexto.Width) / 2)
        End If


        ' Centres the block vertically around 80 pixels. A height of 280 gives (280-80)/2 = 100,
        ' so the label sits at 100, the text box at 120 and the link at 220. Heights under 80 pin
        ' them to 0, 20 and 120.
        If ((Val(mParaForm(4)) - 80) / 2) < 0 Then
            FrmTextox.lblTexto.Top = 0
            FrmTextox.txtTexto.Top = 20
            FrmTextox.LinkLabel1.Top = 120
        Else
            FrmTextox.lblTexto.Top = ((Val(mParaForm(4)) - 80) / 2)
            FrmTextox.txtTexto.Top = (((Val(mParaForm(4)) - 80) / 2) + 20)
            FrmTextox.LinkLabel1.Top = (((Val(mParaForm(4)) - 80) / 2) + 120)
        End If

        FrmTextox.Text = mParaForm(11)

        FrmTextox.lblTexto.Text = mParaForm(101)
        FrmTextox.lblTexto.Visible = True

        ' For DATA1 the widths shrink to 200, and the calendar sits 30 pixels right of the text
        ' box, at 50 + 200 + 30 = 280.
        If mParaForm(20) = "DATA1" Then
            FrmTextox.lblTexto.Width = 200
            FrmTextox.txtTexto.Width = 200
            FrmTextox.cmdVoltar.Width = 200
            FrmTextox.Calendar1.Visible = True
            FrmTextox.Calendar1.Left = FrmTextox.txtTexto.Left + FrmTextox.txtTexto.Width + 30
            mParaForm(102) = "*"

        End If

        ' Centres against 900, with the same division-first precedence: width 600 gives Left 900 -
        ' 300 = 600.
        If mParaForm(1) = "CENTRO" Then
            FrmTextox.Left = (900 - Val(FrmTextox.Width) / 2)
        End If

        FrmTextox.Show()
        ' The client name is filled after Show, and focus goes to the text box last.
        If Opcao = "NOME_CLIENTE_LANNELOR" Then
            FrmTextox.txtTexto.Text = xRow_CLI("cliente_nome")
        End If

        FrmTextox.txtTexto.Focus()

    End Sub


End Module
