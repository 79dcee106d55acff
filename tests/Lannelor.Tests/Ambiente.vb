<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the start would leave behind the login, for the tests: a fresh working folder (the
''' program's Windows paths are literal file names in it), the roots and the client and company
''' globals; and the answers to the message boxes the code under test opens.
''' </summary>
Public Module Ambiente
    Public Mensagens As New List(Of String)

    Public Sub Novo_Ambiente()
        Call SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        Dim wPasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "lannelor-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(wPasta)
        Environment.CurrentDirectory = wPasta
        Declara.Base_Local = "C:\Lannelor\Banco_de_Dados"
        Declara.Base_Padrao = "ACCESS"
        Declara.HojeInvertido = Format(Now, "yyyyMMdd")
        Declara.F10CliN = 999999
        Declara.F10Cliente = "999999"
        Declara.NomeBaseFIX = "FOLHAFIX_999999"
        Declara.Empresa_Codigo = "0001"
        Declara.NomeBaseFOLHA = "F999999_0001"
        Declara.ERRO = ""
        ' The first-time setup (Frm200_Unload = 1) and the employees selected (ELselREG) of an
        ' earlier test are not this one's.
        Declara.Frm200_Unload = 0
        Declara.ELselREG = 0
        ' Nor the verbas' and the schedules' matrices read from an earlier test's base.
        Declara.ELselVerbas = 0
        Declara.ELHora = 0
        ' Nor its temporary payroll (1-1-3).
        SR_Preenche.Folha_Temporaria = False
        Mensagens.Clear()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' Clicks, in order, the given answers ("OK", "Sim", "Não") on each MsgBox or FrmMSG that opens
    ''' while the returned timer runs; the texts shown are kept in Mensagens.
    ''' </summary>
    Public Function Responder(ParamArray wRespostas() As String) As System.Windows.Forms.Timer
        Dim wFila As New Queue(Of String)(wRespostas)
        Dim wTimer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler wTimer.Tick,
            Sub()
                For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
                    If Not wForm.Visible Or Not wForm.Modal Or wFila.Count = 0 Then Continue For
                    Dim wTextos As String = String.Join(" ", wForm.Controls.Cast(Of System.Windows.Forms.Control).Where(Function(c) Not TypeOf c Is System.Windows.Forms.Button).Select(Function(c) c.Text))
                    ' Mono's MessageBox draws its text itself and keeps it in msgbox_text.
                    Dim wCampo = wForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If wCampo IsNot Nothing Then wTextos = CStr(wCampo.GetValue(wForm))
                    Mensagens.Add(wForm.Text & ": " & wTextos)
                    Dim wQuer As String = wFila.Dequeue()
                    Dim wBotao = wForm.Controls.Cast(Of System.Windows.Forms.Control).OfType(Of System.Windows.Forms.Button).FirstOrDefault(Function(b) b.Visible And Botao_Confere(b.Text, wQuer))
                    If wBotao IsNot Nothing Then wBotao.PerformClick()
                Next
            End Sub
        wTimer.Start()
        Return wTimer
    End Function

    ' The folder holding stubs/ and scripts/, from the test assembly's folder upwards.
    Public Function Raiz() As String
        Dim wPasta As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until wPasta Is Nothing OrElse IO.File.Exists(IO.Path.Combine(wPasta, "scripts", "layout.sh"))
            wPasta = IO.Path.GetDirectoryName(wPasta)
        Loop
        Assert.True(wPasta IsNot Nothing, "stubs/ and scripts/ not found above the test assembly")
        Return wPasta
    End Function

    ' The configuration the program's ConfigurationManager.AppSettings reads: Mono builds AppSettings
    ' anew at each read from this loaded configuration (ClientConfigurationSystem.cfg), so settings
    ' added to it (the stand-ins' addresses) are what the program reads.
    Public Function Configuracao() As Object
        Dim wGerente As Type = Type.GetType("System.Configuration.ConfigurationManager, System.Configuration, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")
        Call wGerente.GetProperty("AppSettings").GetValue(Nothing) ' loads the configuration on first use
        Dim wSistema As Object = wGerente.GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return wSistema.GetType().GetField("cfg", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(wSistema)
    End Function

    Private Function Botao_Confere(wTexto As String, wQuer As String) As Boolean
        Dim t As String = UCase(Replace(wTexto, "&", ""))
        Select Case UCase(wQuer)
            Case "SIM" : Return t.StartsWith("SIM") Or t.StartsWith("YES")
            Case "NÃO", "NAO" : Return t.StartsWith("NÃO") Or t.StartsWith("NAO") Or t.StartsWith("NO")
            Case Else : Return t.StartsWith("OK")
        End Select
    End Function
End Module
