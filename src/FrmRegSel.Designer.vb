Partial Class FrmRegSel
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblRegSel_Operacao As System.Windows.Forms.Label
    Friend WithEvents lblRegSel_Selecionados As System.Windows.Forms.Label
    Friend WithEvents ListRegs As System.Windows.Forms.CheckedListBox
    Friend WithEvents GB_Situacao As GroupBox
    Friend WithEvents chkSit_Ativo As CheckBox
    Friend WithEvents chkSit_Demitidos As CheckBox
    Friend WithEvents GB_Classifica As GroupBox
    Friend WithEvents ListCla As CheckedListBox
    Friend WithEvents GB_Filtros1 As GroupBox
    Friend WithEvents chkSele_Ferias As CheckBox
    Friend WithEvents chkSele_Admitidos As CheckBox
    Friend WithEvents chkSele_Demitidos As CheckBox
    Friend WithEvents GB_Filtros2 As GroupBox
    Friend WithEvents chkSele_CC As CheckBox
    Friend WithEvents chkSele_LT As CheckBox
    Friend WithEvents chkSele_Funcoes As CheckBox
    Friend WithEvents chkSele_Pensao As CheckBox
    Friend WithEvents chkSele_Vinculos As CheckBox
    Friend WithEvents GB_Selecao As GroupBox
    Friend WithEvents chkSele_1a1_Limpa As Button
    Friend WithEvents chkSele_1a1_Conserva As Button
    Friend WithEvents gb_Marcar As GroupBox
    Friend WithEvents cmdMarcar As Button
    Friend WithEvents cmdDesmarcar As Button
    Friend WithEvents cmdSaida As Button
    Friend WithEvents cmdSelecao As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblSele_Ferias1 As Label
    Friend WithEvents lblSele_Ferias2 As Label
    Friend WithEvents lblSele_Demissao1 As Label
    Friend WithEvents lblSele_Admissao1 As Label
    Friend WithEvents lblSele_Admissao2 As Label
    Friend WithEvents chkSit_AvisoP As CheckBox
    Friend WithEvents chkSele_Filiais As CheckBox
    Friend WithEvents lblMensagem_Local As System.Windows.Forms.Label
    Friend WithEvents lblDe As System.Windows.Forms.Label
    Friend WithEvents txtAte As System.Windows.Forms.TextBox
    Friend WithEvents lblAte As System.Windows.Forms.Label
    Friend WithEvents txtDe As System.Windows.Forms.TextBox
    Friend WithEvents chkSit_AfastaNAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkSit_FeriasFimNAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkSit_FeriasIniNAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkSit_ApenasAfasta As System.Windows.Forms.CheckBox
    Friend WithEvents lblSele_Demissao2 As Label
End Class
