''' <summary>
''' A window shown again is the one in front (Mono's X11 driver, no window manager).
''' Part of MovimentoTestes (its company of Empresa_com_Dois_Funcionarios).
''' </summary>
Partial Public Class MovimentoTestes

    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XQueryTree(wDisplay As IntPtr, wJanela As IntPtr, ByRef wRaiz As IntPtr, ByRef wPai As IntPtr, ByRef wFilhas As IntPtr, ByRef wQtd As Integer) As Integer
    End Function

    ''' <summary>The place of the form's X window among the screen's windows (higher = in front).</summary>
    Private Shared Function Na_Pilha(wForm As System.Windows.Forms.Form) As Integer
        Dim wDisplay = CType(Type.GetType("System.Windows.Forms.XplatUIX11, System.Windows.Forms").GetField("DisplayHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), IntPtr)
        Dim wJanela = wForm.Handle, wRaiz, wPai, wFilhas As IntPtr, wQtd As Integer
        Do
            XQueryTree(wDisplay, wJanela, wRaiz, wPai, wFilhas, wQtd)
            If wPai = wRaiz Then Exit Do
            wJanela = wPai
        Loop
        XQueryTree(wDisplay, wRaiz, wRaiz, wPai, wFilhas, wQtd)
        For wI As Integer = 0 To wQtd - 1
            If Runtime.InteropServices.Marshal.ReadIntPtr(wFilhas, wI * IntPtr.Size) = wJanela Then Return wI
        Next
        Return -1
    End Function

    ' 3-1: ANA and verba 30, then "Outro FUNCIONÁRIO": FrmFun1, shown again, is in front of
    ' FrmMovI (made after it), where the mouse finds it.
    <Fact>
    Public Sub Movimento_3_1_segundo_funcionario_na_frente()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_Inclusao.PerformClick()
        Call Escolher_Funcionario(1)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "30")
        Declara.FrmMovIx.cmdOutro_REG.PerformClick()
        Assert.True(Declara.FrmFun1x.Visible)
        Assert.True(Na_Pilha(Declara.FrmFun1x) > Na_Pilha(Declara.FrmMovIx), "FrmFun1 behind FrmMovI")
        Call Fechar_Telas()
    End Sub
End Class
