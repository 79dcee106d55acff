''' <summary>
''' Menu 2-3 (rescisão) from the main menu, on Folha_de_Teste's company: the prior notice, the
''' dismissal typed, the termination calculated and what is printed and written from it.
''' </summary>
Public Class RescisaoEventuaisTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ''' <summary>Menu 2-3-1-1 for one employee: line 2 chooses him, line 8 the date, line 9 who, line
    ''' 11 the type, line 5 ticked when the notice is worked; Iniciar.</summary>
    Friend Shared Sub Registrar_Aviso(wMenu As Frm200, wRegistro As Integer, wData As String, wQuem As String, wTipo As String, wTrabalhado As Boolean)
        wMenu.Menu_Eventuais_Rescisao_AvisoPrevio_Registro.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Clicar(wTela.chk402)
        Call Escolher_Funcionario(wRegistro)
        If wTrabalhado Then Call Clicar(wTela.chk405)
        Call Clicar(wTela.chk408)
        Call Digitar_FrmTexto(wData)
        Call Clicar(wTela.chk409)
        Call Marcar_e_Confirmar(wQuem & " - ")
        Call Clicar(wTela.chk411)
        Call Digitar_FrmTexto(wTipo)
        Call Clicar(wTela.cmdIniciar)
    End Sub

    ''' <summary>The notice rows (tabreg 9) of an employee: "data1i-data1f campotxt16", and his
    ''' dataavisoprevio.</summary>
    Friend Shared Function Avisos(wRegistro As Integer) As List(Of String)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 9 AND registro = ?", "tabreg", "FOLHAnnn", wRegistro)
        Dim wLista = Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("data1i") & "-" & r("data1f") & " " & RTrim(r("campotxt16")))).ToList()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn", wRegistro)
        wLista.Add(CStr(Declara.xTabCAD.Rows(0)("dataavisoprevio")))
        Return wLista
    End Function

    ' 2-3-1-1: ANA (admitted 06/01/2020, 4 full years: 30 + 12 days) is given an indemnified notice
    ' by the company on 15/03/2024: it ends on 26/04/2024.
    <Fact>
    Public Sub Aviso_previo_registrado()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            Call Registrar_Aviso(wMenu, 1, "15032024", "E", "9", False)
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("OPERAÇÃO FINALIZADA"))
        Assert.Equal({"20240315-20240426 IE9", "20240315"}, Avisos(1))
        Fechar_Telas()
    End Sub

    ' The checks of the notice (each refusal closes with message 0902): an indemnified notice
    ' outside the payroll, a notice given by the employee of type 9, and a second notice are
    ' refused; the employee's worked notice of type 3 is recorded (30 days).
    <Fact>
    Public Sub Aviso_previo_recusado()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Call Registrar_Aviso(wMenu, 1, "15022024", "E", "9", False)
            Assert.Contains("FORA do Período", Mensagens(Mensagens.Count - 2))
            Call Registrar_Aviso(wMenu, 1, "15032024", "F", "9", True)
            Assert.Contains("Marque o TIPO como 3 ou 4", Mensagens(Mensagens.Count - 2))
            Call Registrar_Aviso(wMenu, 1, "15032024", "F", "3", True)
            Call Registrar_Aviso(wMenu, 1, "18032024", "E", "9", False)
            Assert.Contains("NOVO AVISO PRÉVIO NÃO SERÁ GRAVADO", Mensagens(Mensagens.Count - 2))
        End Using
        Assert.Equal({"20240315-20240414 TF3", "20240315"}, Avisos(1))
        Fechar_Telas()
    End Sub
End Class
