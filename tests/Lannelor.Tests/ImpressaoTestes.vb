''' <summary>
''' Listings built for the print window (FrmPRINT) reach it shown, and the PDF printer, through
''' their menus.
''' </summary>
Public Class ImpressaoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' 1-E-4 straight from the menu; 3-7-3 and 6-4 (Listagem Simples) through Frm400's Iniciar.
    <Theory>
    <InlineData("Menu_Cadastro_Empresas_Listagem", "PADARIA EXEMPLO LTDA")>
    <InlineData("Menu_Mov_13Adianta_Listagem", "BRUNO LIMA")>
    <InlineData("Menu_Relatorios_ListaFuncionario", "ANA SOUZA")>
    Public Sub Listagem_do_menu_mostrada_e_impressa(wMenuItem As String, wEsperado As String)
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, ref1) VALUES (2, 202403, 202, 1, '20240315', '0', 50000)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wItem = CType(GetType(Frm200).GetProperty(wMenuItem, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(wMenu), System.Windows.Forms.MenuItem)
        Using Responder("OK", "OK", "OK")
            wItem.PerformClick()
            If Declara.Frm400x.Visible Then Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.True(Declara.FrmPRINTx.Visible)
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains(wEsperado, wTexto)
        Call Fechar_Telas()
    End Sub
End Class
