''' <summary>
''' The screens the Eventuais jobs go through, as the user fills them: a value typed in FrmTexto,
''' the lines ticked in FrmList and Confirmar.
''' </summary>
Public Module Telas_Eventuais

    ''' <summary>FrmTexto: wTexto typed and Enter (Menu_Principal.Digitar, once the box has the focus);
    ''' its timer hands it on.</summary>
    Public Sub Digitar_FrmTexto(wTexto As String)
        Call Digitar(wTexto)
    End Sub

    ''' <summary>FrmList: the lines whose text contains one of wTextos ticked (the last one also
    ''' selected, as the click that ticks it leaves it), then Confirmar.</summary>
    Public Sub Marcar_e_Confirmar(ParamArray wTextos() As String)
        Dim wLista = Declara.FrmListx
        Assert.True(wLista.Visible, "FrmList not shown")
        For i = 0 To wLista.ListSele.Items.Count - 1
            Dim wLinha As String = wLista.ListSele.Items(i).ToString()
            wLista.ListSele.SetItemChecked(i, wTextos.Any(Function(t) wLinha.Contains(t)))
            If wLista.ListSele.GetItemChecked(i) Then wLista.ListSele.SelectedIndex = i
        Next
        wLista.cmdFinal.PerformClick()
        Call Esperar_Tela()
    End Sub
End Module
