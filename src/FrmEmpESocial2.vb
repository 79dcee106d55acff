''' <summary>
''' Edits a chain of five text boxes on a form whose Back button returns to FrmEmpESocialx, and
''' offers a label that opens the shared list form FrmListx. Focus handlers turn a field white, set
''' the shared Timer1x to 1 and put a description of the field in wwTimer1x; LostFocus turns it back
''' to Gainsboro. Enter moves forward through Portaria, DataEmissao, DataVencimento, DataPublicacao
''' and PaginaDOU, and Esc moves back one field. All coordination with other forms goes through
''' shared variables and arrays such as mParaForm, Opcao1, ELop and ww1.
''' </summary>
Public Class FrmEmpESocial2

    Private Sub FrmEmpESocial2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Every field's GotFocus handler follows this pattern. wwTimer1x is overwritten on each focus
    ''' change, so it holds the text of whichever field was entered last.
    ''' </summary>
    Private Sub txtIsenta_DataEmissao_GotFocus(sender As Object, e As EventArgs) Handles txtIsenta_DataEmissao.GotFocus

        txtIsenta_DataEmissao.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data da Emissão do Certificado da Isenção"

    End Sub
    Private Sub txtIsenta_DataVencimento_GotFocus(sender As Object, e As EventArgs) Handles txtIsenta_DataVencimento.GotFocus

        txtIsenta_DataVencimento.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data do Vencimento do Certificado da Isenção"

    End Sub
    Private Sub txtIsenta_DataPublicacao_GotFocus(sender As Object, e As EventArgs) Handles txtIsenta_DataPublicacao.GotFocus

        txtIsenta_DataPublicacao.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data da Publicação no Diário Oficial do Certificado da Isenção"

    End Sub

    Private Sub txtIsenta_PaginaDOU_GotFocus(sender As Object, e As EventArgs) Handles txtIsenta_PaginaDOU.GotFocus

        txtIsenta_PaginaDOU.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Página do Diário Oficial em que foi Publicado o Certificado da Isenção"

    End Sub

    ''' <summary>
    ''' Chr(27) is Esc and Chr(13) is Enter. Other keys fall through, so typing is not affected. Esc
    ''' here returns to txtIsenta_Portaria, the field before this one in the chain.
    ''' </summary>
    Private Sub txtIsenta_DataEmissao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIsenta_DataEmissao.KeyPress

        If e.KeyChar = Chr(27) Then '--------------------------------------------------------------------esc
            txtIsenta_Portaria.Focus()

        ElseIf e.KeyChar = Chr(13) Then '------------------------------------------------------- se ENTER

            ' ww1(200) is set to 1 only when Enter is used to leave the three date fields.
            ' Clicking or tabbing out of a field leaves it unchanged.
            ww1(200) = 1
            txtIsenta_DataVencimento.Focus()

        End If

    End Sub

    ''' <summary>
    ''' This LostFocus handler pairs with the GotFocus handler above, so only the focused field
    ''' shows white.
    ''' </summary>
    Private Sub txtIsenta_DataEmissao_LostFocus(sender As Object, e As EventArgs) Handles txtIsenta_DataEmissao.LostFocus

        txtIsenta_DataEmissao.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtIsenta_DataVencimento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIsenta_DataVencimento.KeyPress

        If e.KeyChar = Chr(27) Then '--------------------------------------------------------------------esc
            txtIsenta_DataEmissao.Focus()

        ElseIf e.KeyChar = Chr(13) Then '----------------------------------------------------------se ENTER

            ww1(200) = 1
            txtIsenta_DataPublicacao.Focus()

        End If

    End Sub

    Private Sub txtIsenta_DataVencimento_LostFocus(sender As Object, e As EventArgs) Handles txtIsenta_DataVencimento.LostFocus

        txtIsenta_DataVencimento.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtIsenta_DataPublicacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIsenta_DataPublicacao.KeyPress

        If e.KeyChar = Chr(27) Then '--------------------------------------------------------------------esc
            txtIsenta_DataVencimento.Focus()

        ElseIf e.KeyChar = Chr(13) Then '----------------------------------------------------------se ENTER

            ww1(200) = 1
            txtIsenta_PaginaDOU.Focus()

        End If

    End Sub
    Private Sub txtIsenta_DataPublicacao_LostFocus(sender As Object, e As EventArgs) Handles txtIsenta_DataPublicacao.LostFocus

        txtIsenta_DataPublicacao.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtIsenta_PaginaDOU_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIsenta_PaginaDOU.KeyPress

        If e.KeyChar = Chr(27) Then '--------------------------------------------------------------------esc
            txtIsenta_DataPublicacao.Focus()

        ElseIf e.KeyChar = Chr(13) Then '----------------------------------------------------------se ENTER

        End If

    End Sub
    Private Sub txtIsenta_PaginaDOU_LostFocus(sender As Object, e As EventArgs) Handles txtIsenta_PaginaDOU.LostFocus

        txtIsenta_PaginaDOU.BackColor = Color.Gainsboro
    End Sub


    ''' <summary>
    ''' FrmEmpESocialx is re-enabled before Focus is called, because a disabled Windows Forms
    ''' control cannot receive focus. This form is then hidden and disabled rather than closed, so
    ''' its controls keep their values.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click

        FrmEmpESocialx.Enabled = True '------------------------------------------------------------------voltar
        FrmEmpESocialx.Focus()
        FrmEmpESocial2x.Visible = False '---------------------------------------------------------------esconder janela
        FrmEmpESocial2x.Enabled = False

    End Sub

    ''' <summary>
    ''' Clicking this label fills the shared mParaForm slots that the list form reads, records the
    ''' table key in Opcao1, and then shows FrmListx.
    ''' </summary>
    Private Sub lblIsenta_Quem2_Click(sender As Object, e As EventArgs) Handles lblIsenta_Quem2.Click
        '--------------------------------------------------------------- e-SOCIAL_Quem
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"

        mParaForm(20) = "ESOCIAL=93"

        mParaForm(80) = "1"  '------------------------------------------------------ Tamanho do Campo Pesquisado
        mParaForm(82) = "0" ' NAO
        mParaForm(83) = "0" ' NAO


        mParaForm(12) = "e-Social:  Quem Concedeu o Cerificado de Isenção"
        mParaForm(41) = "LISTSELE"

        ' ELop is incremented before it is used, so Opcao1 gets a new slot above any earlier
        ' entries rather than overwriting the current one.
        ELop += 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB93_QUEM"
        w1s = "999999"

        LOAD_FrmLIST()
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub

    Private Sub txtIsenta_Portaria_GotFocus(sender As Object, e As EventArgs) Handles txtIsenta_Portaria.GotFocus

        txtIsenta_Portaria.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Número Certificado, Portaria Isenção ou Lei"

    End Sub

    ''' <summary>
    ''' Portaria is the first field in the chain, so Esc has no earlier field to move to and does
    ''' nothing. Enter moves to the emission date.
    ''' </summary>
    Private Sub txtIsenta_Portaria_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIsenta_Portaria.KeyPress

        If e.KeyChar = Chr(27) Then '--------------------------------------------------------------------esc
        ElseIf e.KeyChar = Chr(13) Then '----------------------------------------------------------se ENTER

            txtIsenta_DataEmissao.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Restores the unfocused Gainsboro color that the matching GotFocus handler replaced with
    ''' white.
    ''' </summary>
    Private Sub txtIsenta_Portaria_LostFocus(sender As Object, e As EventArgs) Handles txtIsenta_Portaria.LostFocus

        txtIsenta_Portaria.BackColor = Color.Gainsboro
    End Sub

End Class
