' Event handlers for the record-selection form. The branch checkbox either opens a list window,
' configured through numbered mParaForm slots, or rebuilds the form. The two range text boxes turn
' white while focused and pass Enter along to the next control. The four situation checkboxes each
' query tabreg through ACCESS_DATASET and write registration codes into the shared mWW array, each
' in its own index band starting after 0, 3000, 6000 and 9000. ELww is the single shared position
' in mWW. FrmRegSel_Altera is set to 1 to mark that the selection changed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Globalization.CultureInfo
Imports Microsoft.VisualBasic.FileIO
Partial Public Class FrmRegSel
    Inherits System.Windows.Forms.Form

    Private Sub ListRegs_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListRegs.ItemCheck
        ' Checking an item moves focus straight to cmdSelecao.
        cmdSelecao.Focus()
    End Sub

    Private Sub ListRegs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListRegs.KeyPress

    End Sub

    Private Sub chkSele_Filiais_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSele_Filiais.Click

        If chkSele_Filiais.Checked Then
            Dim Texto_Informa As String

            ' The list-window parameters are filled in before LOAD_FrmLIST and Show are called, so
            ' they must be in place first.
            ELselFilial = False
            mParaForm(20) = "FILIAL"
            mParaForm(1) = "160"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "600"
            mParaForm(11) = "Lannelor - Selecionar uma Filial"
            Texto_Informa = "FILIAL para Filtrar Funcionários"
            mParaForm(12) = Texto_Informa

            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "" 'largagem
            mParaForm(82) = "2"
            mParaForm(83) = "2"

            ' ELop is incremented before the tag is stored, so the new tag sits at the next free
            ' Opcao1 slot.
            ELop = ELop + 1
            Opcao1(ELop) = "FRMREGSEL_FILIAL"
            w1s = "999999"

            LOAD_FrmLIST()

            FrmListx.Show()
            FrmListx.Focus()

        Else
            ' Unchecking skips the list window, marks the form as changed and rebuilds it with
            ' Preenche_FrmRegSel.
            FrmRegSel_Altera = 1
            ELselFilial = 0 'distinct

            Preenche_FrmRegSel()
        End If
    End Sub

    Private Sub txtDe_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDe.GotFocus
        txtDe.BackColor = Color.White
    End Sub

    Private Sub txtDe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDe.KeyPress
        ' The Enter key chains the fields: txtDe goes to txtAte.
        If e.KeyChar = Chr(13) Then
            txtAte.Focus()
        End If
    End Sub

    Private Sub txtDe_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDe.LostFocus
        txtDe.BackColor = Color.Silver
    End Sub

    Private Sub txtAte_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAte.GotFocus
        txtAte.BackColor = Color.White
    End Sub

    Private Sub txtAte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAte.KeyPress
        If e.KeyChar = Chr(13) Then
            cmdMarcar.Focus()
            ' Focus moves to cmdMarcar first so the Enter keystroke queued by SendKeys goes to
            ' that button.
            SendKeys.Send("{ENTER}")
        End If
    End Sub

    Private Sub txtAte_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAte.LostFocus
        txtAte.BackColor = Color.Silver
    End Sub

    Private Sub chkSit_AfastaNAO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSit_AfastaNAO.Click

        FrmRegSel_Altera = 1

        If chkSit_AfastaNAO.Checked Then
            ' Checked: the first band of mWW, starting at index 1, is filled with codes of
            ' absences that match the query's op1, op2 and data1f conditions.
            nTabREG = 0 'TODOS - USADO EM Rotina_Importar_func_nov_SQL / FUNC_FUNC

            SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 6 AND op2 < 100 AND data1f = '0' order by REGISTRO"
            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

            Dim I As Int32 = 0 'existem códigos maior que 32766

            ELww = 0

            For I = 0 To xTabREG.Rows.Count - 1

                xRow_REG = xTabREG.Rows(I)

                ' The same op2 and data1f tests from the WHERE clause are applied again to each
                ' returned row.
                If xRow_REG.Item("op2") < 100 And Val(xRow_REG.Item("data1f")) = 0 Then
                    ELww = ELww + 1
                    ' ZeroAntes is given width 6, and its result is read back from CampoZero
                    ' before the next row overwrites it.
                    ZeroAntes(xRow_REG.Item("registro"), 6)
                    mWW(ELww) = CampoZero
                End If

            Next I

        Else
            ' Unchecking only resets the shared position; mWW entries stay as they are.
            ELww = 0
        End If

    End Sub

    Private Sub chkSit_FeriasIniNAO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSit_FeriasIniNAO.Click

        FrmRegSel_Altera = 1

        If chkSit_FeriasIniNAO.Checked Then
            nTabREG = 0 'TODOS - USADO EM Rotina_Importar_func_nov_SQL / FUNC_FUNC

            SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 3 order by REGISTRO"
            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

            Dim I As Int32 = 0 'existem códigos maior que 32766

            ' Entries start at mWW(3001). For example, two rows inside the period fill mWW(3001)
            ' and mWW(3002), leaving ELww=3002 and ELww2=2.
            ELww = 3000
            ELww2 = 0

            For I = 0 To xTabREG.Rows.Count - 1

                xRow_REG = xTabREG.Rows(I)

                ' Resultado is preset to "III" so a "DENTRO" left from a previous row cannot count
                ' this row. Only when EntreDatas writes "DENTRO" into Resultado is the row within
                ' FolhaUSU_DataI to FolhaUSU_DataF.
                Resultado = "III"
                EntreDatas(xRow_REG.Item("data1i"), FolhaUSU_DataI, FolhaUSU_DataF)

                If Resultado = "DENTRO" Then
                    ELww = ELww + 1
                    ZeroAntes(xRow_REG.Item("registro"), 6)
                    mWW(ELww) = CampoZero

                    ELww2 = ELww2 + 1
                End If

            Next I

        Else
            ELww = 0
            ELww2 = 0
        End If

    End Sub

    Private Sub chkSit_FeriasFimNAO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSit_FeriasFimNAO.Click

        FrmRegSel_Altera = 1

        If chkSit_FeriasFimNAO.Checked Then
            nTabREG = 0 'TODOS - USADO EM Rotina_Importar_func_nov_SQL / FUNC_FUNC

            SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 3 order by REGISTRO"
            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

            Dim I As Int32 = 0 'existem códigos maior que 32766

            ' Same as the start-date handler, but it tests data1f and uses the band above 6000,
            ' with ELww3 counting the matches.
            ELww = 6000
            ELww3 = 0

            For I = 0 To xTabREG.Rows.Count - 1

                xRow_REG = xTabREG.Rows(I)

                Resultado = "III"
                EntreDatas(xRow_REG.Item("data1f"), FolhaUSU_DataI, FolhaUSU_DataF)

                If Resultado = "DENTRO" Then
                    ELww = ELww + 1
                    ZeroAntes(xRow_REG.Item("registro"), 6)
                    mWW(ELww) = CampoZero

                    ELww3 = ELww3 + 1
                End If

            Next I

        Else
            ELww = 0
            ELww3 = 0
        End If


    End Sub

    Private Sub chkSit_ApenasAfasta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSit_ApenasAfasta.Click

        FrmRegSel_Altera = 1

        If chkSit_ApenasAfasta.Checked Then
            nTabREG = 0 'TODOS - USADO EM Rotina_Importar_func_nov_SQL / FUNC_FUNC

            SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 6 AND op2 < 100 AND data1f = '0' order by REGISTRO"
            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

            Dim I As Int32 = 0 'existem códigos maior que 32766

            ' The band starts at 9000.
            ELww = 9000
            ELww4 = 0

            For I = 0 To xTabREG.Rows.Count - 1

                xRow_REG = xTabREG.Rows(I)

                If xRow_REG.Item("op2") < 100 And Val(xRow_REG.Item("data1f")) = 0 Then

                    ELww4 = ELww4 + 1

                    ZeroAntes(xRow_REG.Item("registro"), 6)
                    ' Here the entry is stored before ELww is incremented, so the first code lands
                    ' at mWW(9000). For example, three rows fill mWW(9000) to mWW(9002), leaving
                    ' ELww=9003 and ELww4=3.
                    mWW(ELww) = CampoZero
                    ELww = ELww + 1

                End If

            Next I

        Else
            ' Unchecking resets both the shared position and this handler's count.
            ELww = 0
            ELww4 = 0
        End If

    End Sub

End Class
