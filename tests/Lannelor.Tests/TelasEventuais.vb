''' <summary>
''' The keys the Eventuais screens answer to (their KeyPress handlers are private) and the choice of
''' one employee in FrmFun1, as the user types it: the registration, Enter, and the screen's timer
''' that goes on with the job.
''' </summary>
Public Module Telas_Eventuais

    ''' <summary>One tick of the screen's Timer1, which goes on with what Enter or Confirmar asked.</summary>
    Public Sub Tique(wForm As Object)
        wForm.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wForm, {wForm, EventArgs.Empty})
    End Sub

    ''' <summary>FrmList: the lines whose text contains one of wTextos ticked, then Confirmar.</summary>
    Public Sub Marcar_e_Confirmar(ParamArray wTextos() As String)
        Dim wLista = Declara.FrmListx
        Assert.True(wLista.Visible, "FrmList not shown")
        For i = 0 To wLista.ListSele.Items.Count - 1
            Dim wLinha As String = wLista.ListSele.Items(i).ToString()
            wLista.ListSele.SetItemChecked(i, wTextos.Any(Function(t) wLinha.Contains(t)))
        Next
        wLista.cmdFinal.PerformClick()
        Call Tique(wLista)
    End Sub
End Module
