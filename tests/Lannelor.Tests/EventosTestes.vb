''' <summary>Every menu item and button of the menus and the print-options window leads somewhere.</summary>
Public Class EventosTestes

    Public Sub New()
        ' xUnit builds a new instance for each test case, so every form type below is checked
        ' against its own fresh environment.
        Call Novo_Ambiente()
    End Sub

    <Theory>
    <InlineData(GetType(Frm200))>
    <InlineData(GetType(Frm300))>
    <InlineData(GetType(Frm400))>
    <InlineData(GetType(FrmFun5))>
    <InlineData(GetType(FrmList))>
    <InlineData(GetType(FrmRegSel))>
    Public Sub Cada_item_de_menu_e_botao_tem_quem_o_atenda(wTipo As Type)
        ' The form is only constructed, never shown; only handlers already attached by its
        ' construction count.
        Dim wForm As System.Windows.Forms.Form = Activator.CreateInstance(wTipo)
        Dim wSem As New List(Of String)
        Dim wFilhos As Func(Of System.Windows.Forms.Menu, IEnumerable(Of System.Windows.Forms.MenuItem)) = Nothing
        ' wFilhos is declared as Nothing first so the lambda can call itself: it yields each item
        ' and then all of its descendants, depth first.
        wFilhos = Function(m) m.MenuItems.Cast(Of System.Windows.Forms.MenuItem).SelectMany(Function(i) {i}.Concat(wFilhos(i)))
        If wForm.Menu IsNot Nothing Then
            ' Only leaf items are checked; an item with children opens a submenu, and "-" is a
            ' separator line.
            For Each wItem In wFilhos(wForm.Menu).Where(Function(i) i.MenuItems.Count = 0 And i.Text <> "-")
                If Not Tem_Evento(wItem, GetType(System.Windows.Forms.MenuItem)) Then wSem.Add(wItem.Text)
            Next
        End If
        Dim wControles As Func(Of System.Windows.Forms.Control, IEnumerable(Of System.Windows.Forms.Control)) = Nothing
        ' The same recursion over Controls reaches buttons nested inside panels and group boxes.
        wControles = Function(c) c.Controls.Cast(Of System.Windows.Forms.Control).SelectMany(Function(x) {x}.Concat(wControles(x)))
        For Each wBotao In wControles(wForm).OfType(Of System.Windows.Forms.Button)()
            ' Buttons are reported by Name and menu items by Text, so the failure message shows
            ' which one has no Click handler.
            If Not Tem_Evento(wBotao, GetType(System.Windows.Forms.Control)) Then wSem.Add(wBotao.Name)
        Next
        wForm.Dispose()
        Assert.Empty(wSem)
    End Sub

    ' The Click handler list kept in the component's Events under the class's ClickEvent key.
    Private Function Tem_Evento(wObjeto As System.ComponentModel.Component, wClasse As Type) As Boolean
        ' MenuItem and Control each keep their Click key in a private static field named
        ' ClickEvent; GetField returns Nothing and the call throws if the class has no such field.
        Dim wChave = wClasse.GetField("ClickEvent", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        ' The protected Component.Events list returns Nothing for a key that never had a handler
        ' added.
        Dim wEventos = CType(GetType(System.ComponentModel.Component).GetProperty("Events", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(wObjeto), System.ComponentModel.EventHandlerList)
        Return wEventos(wChave) IsNot Nothing
    End Function
End Class
