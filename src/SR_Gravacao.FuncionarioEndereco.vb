' Saves an employee's address edit: the fields of the address form are packed into one fixed-width
' text, written through Gravacao_TabREG with option codes 1/61 and logged. When Opcao is
' CAD_FUN_ALT_ENDERECO, it also queues an eSocial record and returns to the employee lookup form.
Option Strict Off
Option Explicit On

Partial Module SR_Gravacao
	
    Public Sub Gravacao_Funcionario_Endereco()
        '    ******************************************************************
        '    * INICIO ROTINA Gravacao_Funcionario_Endereco
        '    ******************************************************************

        ELLocal += 1
        ' Pushes this routine's name onto the LocalPro stack; it is popped at the end.
        LocalPro(ELLocal) = "Gravacao_Funcionario_Endereco"

        'Inicializa Variaveis Padroes de Gravação
        wTabReg_OP1 = 1
        wTabReg_OP2 = 61
        wTabReg_Ref1 = 0
        wTabReg_Registro = Acesso_TabCAD
        ' Takes characters 12–13 and 15–16 of Now's text as the hour-minute stamp.
        wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
        wTabReg_data1i = FolhaUSU_DataI
        wTabReg_data1f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_Motivo = 0
        wTabReg_Ref1 = 0
        wTabReg_campotxt16 = RTrim(Mid(mTipoLogradouro(ELTipoLogradouro), 1, 16))
        wTabReg_campotxt24 = "0"

        wTabReg_OP1 = 1
        wTabReg_OP2 = 61
        ' Each field is right-padded to a fixed width (street 40, number 6, complement 20), so
        ' "Rua A" becomes 40 characters.
        w1s = RTrim(FrmEnderecox.txtEndereco.Text) + Space(40 - Len(RTrim(FrmEnderecox.txtEndereco.Text)))
        w1s += RTrim(FrmEnderecox.txtNumero.Text) + Space(6 - Len(RTrim(FrmEnderecox.txtNumero.Text)))
        w1s += RTrim(FrmEnderecox.txtComplemento.Text) + Space(20 - Len(RTrim(FrmEnderecox.txtComplemento.Text)))
        ' Only the first 6 characters of the district and city labels are kept.
        w1s += RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)) + Space(6 - Len(RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6))))
        w1s += RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6)) + Space(6 - Len(RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))))
        ' The digits of the postal code come back in CampoNumero and are padded to 8.
        Texto_Numero(FrmEnderecox.txtCEP.Text)
        w1s += RTrim(CampoNumero) + Space(8 - Len(RTrim(CampoNumero)))

        w1s += RTrim(FrmEnderecox.txtUF.Text) + Space(2 - Len(RTrim(FrmEnderecox.txtUF.Text)))
        w1s += RTrim(FrmEnderecox.txtDDD.Text) + Space(2 - Len(RTrim(FrmEnderecox.txtDDD.Text)))
        w1s += RTrim(FrmEnderecox.txtFoneFixo.Text) + Space(8 - Len(RTrim(FrmEnderecox.txtFoneFixo.Text)))
        w1s += RTrim(FrmEnderecox.txtFoneCEL.Text) + Space(9 - Len(RTrim(FrmEnderecox.txtFoneCEL.Text)))
        ' The e-mail is left unpadded and last, so the text's length varies with it.
        w1s += RTrim(FrmEnderecox.txteMail.Text)

        wTabReg_Comentario = w1s
        Gravacao_TabREG()
        ww1s = "Alteração de Endereço do Funcionario: " & RTrim(FrmFun1x.TxtRegistro.Text)
        w1 = Acesso_TabCAD
        Gravacao_LOG(wwTimer3x, CLng(w1), ww1s)
        FrmEnderecox.Hide()

        If Opcao = "CAD_FUN_ALT_ENDERECO" Then
            eSocial_Flag1 = "2205"
            ' Categories above 700 use event 2306 instead of 2205.
            If xRow_CAD("esocial_tab01_categoria") > 700 Then eSocial_Flag1 = 2306
            If eSocial_Flag1 > 0 Then
                ZeroAntes(Acesso_TabCAD, 6)
                wwsNew(12) = CampoZero
                Preenche_eSocial_ID_Inicial(eSocial_Flag1, wwsNew(12))
                Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, Acesso_TabCAD, "0", "I=" & HojeInvertido, "0")
                ' Clears the flag after the write so later code does not reuse it.
                eSocial_Flag1 = ""
            End If
            FrmFun1x.TxtRegistro.Text = ""
            FrmFun1x.Show()
            FrmFun1x.TxtRegistro.Focus()
        End If

        ELLocal -= 1
        ' Keeps the stack index from going negative.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
