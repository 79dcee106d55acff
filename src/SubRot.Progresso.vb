Partial Module SubRot

    ' ======================================================================================
    ' Barras de progresso e mensagens de andamento da Tela Principal (Frm200x):
    '   PBar1 + lblContador, PBar2 + lblContador2, LBLMENSAG.
    ' Pbar?_Prepara(total) zera e mostra a barra; cada Pbar?_Rotina() avança um registro.
    ' ======================================================================================

    Public Sub Pbar1_Prepara(wTotal As Double)
        Barra_Prepara(Frm200x.PBar1, Frm200x.lblContador, wTotal)
    End Sub

    Public Sub Pbar1_Rotina()
        Barra_Avanca(Frm200x.PBar1, Frm200x.lblContador)
    End Sub

    Public Sub Pbar2_Prepara(wTotal As Double)
        Barra_Prepara(Frm200x.PBar2, Frm200x.lblContador2, wTotal)
    End Sub

    Public Sub Pbar2_Rotina()
        Barra_Avanca(Frm200x.PBar2, Frm200x.lblContador2)
    End Sub

    Private Sub Barra_Prepara(wBarra As ProgressBar, wContador As Label, wTotal As Double)
        wBarra.Minimum = 0
        wBarra.Maximum = CInt(Math.Max(1, Int(wTotal)))
        wBarra.Value = 0
        wBarra.Visible = True
        wContador.Text = "0 de" & Str(wBarra.Maximum)
        wContador.Visible = True
        wBarra.Refresh()
        wContador.Refresh()
    End Sub

    Private Sub Barra_Avanca(wBarra As ProgressBar, wContador As Label)
        If wBarra.Value < wBarra.Maximum Then wBarra.Value += 1
        ' Drawn again at each hundredth of the bar: a redraw a step made a pass over the 9605 verbas take minutes.
        If wBarra.Value Mod Math.Max(1, wBarra.Maximum \ 100) <> 0 And wBarra.Value < wBarra.Maximum Then Exit Sub
        wContador.Text = CStr(wBarra.Value) & " de" & Str(wBarra.Maximum)
        wBarra.Refresh()
        wContador.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Mostra na Tela Principal o que está sendo processado. Frm200_Mensagem2 apaga.
    ''' </summary>
    Public Sub Frm200_Mensagem1(wTexto As String)
        Frm200x.LBLMENSAG.Text = wTexto
        Frm200x.LBLMENSAG.Visible = True
        Frm200x.LBLMENSAG.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Apaga a mensagem de andamento mostrada por Frm200_Mensagem1.
    ''' </summary>
    Public Sub Frm200_Mensagem2()
        Frm200x.LBLMENSAG.Text = ""
        Frm200x.LBLMENSAG.Visible = False
        Frm200x.LBLMENSAG.Refresh()
    End Sub

End Module
