''' <summary>
''' The keys the Eventuais screens answer to (their KeyPress handlers are private) and the choice of
''' one employee in FrmFun1, as the user types it: the registration, Enter, and the screen's timer
''' that goes on with the job.
''' </summary>
Public Module Telas_Eventuais

    ''' <summary>Presses wTecla on the control wControle of wForm (its handler wControle_KeyPress).</summary>
    Public Sub Tecla(wForm As Object, wControle As String, wTecla As Char)
        Dim wMetodo = wForm.GetType().GetMethod(wControle & "_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim wAlvo = wForm.GetType().GetField("_" & wControle, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(wForm)
        wMetodo.Invoke(wForm, {wAlvo, New System.Windows.Forms.KeyPressEventArgs(wTecla)})
    End Sub

    ''' <summary>FrmFun1: the registration typed, Enter, and the timer's tick that opens the job.</summary>
    Public Sub Escolher_Funcionario(wRegistro As Integer)
        Dim wTela = Declara.FrmFun1x
        Assert.True(wTela.Visible, "FrmFun1 not shown")
        wTela.TxtRegistro.Text = CStr(wRegistro)
        Call Tecla(wTela, "TxtRegistro", ChrW(13))
        Call Tique(wTela)
    End Sub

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
