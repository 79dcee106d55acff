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
    ' The payslip's PDF button (Impressora_Nova_PDF) with a numbered file of the printer and
    ' LEIAME in WORK, the PrintToFile folder: the numbered one is renamed after ANA's registro and
    ' the payroll; LEIAME, not a numbered PDF of the printer, stays. (No program here opens the
    ' PDF at the end.)
    <Fact>
    Public Sub PDF_do_contracheque_renomeia_so_o_arquivo_numerado()
        Dim wPasta As String = IO.Directory.CreateDirectory("C:\Lannelor-Relatorios-emPDF\WORK\").FullName
        IO.File.WriteAllText(IO.Path.Combine(wPasta, "LEIAME"), "")
        IO.File.WriteAllText(IO.Path.Combine(wPasta, "20240315"), "")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 1", "tabcad", "FOLHAnnn")
        Declara.xRow_CAD = Declara.xTabCAD.Rows(0)
        Declara.ELmLinhas = 1 : Declara.mLinhas(1) = "ANA SOUZA"
        Try
            Call SR_Print.Impressora_Nova_PDF()
        Catch ex As System.ComponentModel.Win32Exception
        End Try
        Assert.True(IO.File.Exists(IO.Path.Combine(wPasta, "LEIAME")))
        Assert.False(IO.File.Exists(IO.Path.Combine(wPasta, "20240315")))
        Assert.StartsWith("C:\Lannelor-Relatorios-emTXT\Work\000001_202403_N_001", Declara.wwsNew(2))
        Assert.True(IO.File.Exists(Declara.wwsNew(2)))
    End Sub
End Class
