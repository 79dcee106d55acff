Partial Class FrmFun5
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblData1 As Windows.Forms.Label
    Friend WithEvents lblData2 As Windows.Forms.Label
    Friend WithEvents ListREG As Windows.Forms.ListBox
    Friend WithEvents lblListREG As Windows.Forms.Label
    Friend WithEvents lblNova1 As Windows.Forms.Label
    Friend WithEvents lblNova2 As Windows.Forms.Label
    Friend WithEvents txtNovo As Windows.Forms.TextBox
    Friend WithEvents lblAviso As Windows.Forms.Label
    Friend WithEvents cmdOutra As Windows.Forms.Button
    Friend WithEvents cmdOutra_Data As Windows.Forms.Button
    Friend WithEvents lblTXTNova As Windows.Forms.Label
    Friend WithEvents lblListDados As Windows.Forms.Label
    Friend WithEvents ListDados As Windows.Forms.ListBox
    Friend WithEvents chkFun5a As Windows.Forms.CheckBox
    Friend WithEvents chkFun5b As Windows.Forms.CheckBox
    Friend WithEvents cmdOutra_Data2 As Windows.Forms.Button
    Friend WithEvents lblData22 As Windows.Forms.Label
    Friend WithEvents lblData12 As Windows.Forms.Label
    Friend WithEvents gbBarra As Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As Windows.Forms.Button
    Friend WithEvents gbForm As Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As Windows.Forms.Button
    Friend WithEvents chkSalarioInicial As Windows.Forms.CheckBox
    Friend WithEvents cmdSele As Windows.Forms.Button
End Class
