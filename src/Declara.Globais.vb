' Holds the program's shared state as public module fields: scalars, plus work, parameter, print,
' movement, table, employee and selection arrays with fixed upper bounds. It also hands out one
' live instance of each form type declared here. Every form property's getter goes through
' Form_Instancia, which builds a new form when the stored one is Nothing or disposed and hooks
' Form_na_Frente to it, so a form built through its property is raised each time it is shown. All
' fields are shared by every caller with no locking. FrmRegSel_Original resets the selection form
' and has to run before a caller configures that form for its own operation.
Partial Module Declara

    '##########################################
    '##### GLOBAIS: escalares #################
    Public AnoLimite As String
    Public ELEmpresas As Short
    ''' <summary>
    ''' Declared with no writer, it is Nothing until some code assigns an open StreamWriter, so a
    ''' Write before that throws NullReferenceException. Written text stays buffered in the writer
    ''' until it is flushed or closed.
    ''' </summary>
    Public fileTXT As System.IO.StreamWriter
    Public Folhausu_Local As Long
    Public Folhausu_Tipo_Local As String
    Public p1 As Integer
    ''' <summary>
    ''' TotalCRE and TotalDEB start at 0 and are Doubles, so sums of decimal amounts carry binary
    ''' rounding (0.1 + 0.2 gives 0.30000000000000004); round them before comparing or printing.
    ''' </summary>
    Public TotalCRE As Double
    Public TotalDEB As Double
    Public uCC As String
    Public uFilial As String
    Public uTomador As String
    Public wClaOpcoes As String

    ' Nothing assigns Empresa_Numero; it is the number of the open company, which the start and the
    ' company switch keep in Empresa_Codigo ("0001").
    Public ReadOnly Property Empresa_Numero As Integer
        Get
            ' Val reads the leading digits and stops at the first character that can't belong to a
            ' number, so "0012A" gives 12. A code with no leading digits, such as "A1", gives 0,
            ' and CInt then turns the Double into an Integer.
            Return CInt(Val(Empresa_Codigo))
        End Get
    End Property

    '##########################################
    '##### AREAS DE TRABALHO ##################
    ' wwsNew is a List so that TestErro.AvisoPrevio.vb's wwsNew.Item(n) binds as well as wwsNew(n) and wwsNew$(n).
    Public wwsNew As New List(Of String)(New String(300) {})
    ''' <summary>
    ''' VB array bounds are upper bounds, not counts: wws(200) holds 201 slots, 0 to 200, and every
    ''' array below likewise has one slot more than its bound. String slots start as Nothing, which
    ''' VB's string comparison treats like a zero-length string.
    ''' </summary>
    Public wws(200) As String
    Public wRS(300) As String
    Public ww0(99) As Integer
    Public ww1(300) As Double
    Public ww2(99) As Double
    ''' <summary>
    ''' mWW, LocalPro and mLinhas are the largest one-dimensional arrays here, 100,000 slots each (0
    ''' to 99999).
    ''' </summary>
    Public mWW(99999) As String
    ''' <summary>
    ''' Indexed (row, column): 10,000 rows of 4 Longs, column 0 to 3; the Long slots start at 0.
    ''' </summary>
    Public mWW2(9999, 3) As Long
    ''' <summary>
    ''' Flag and Frases both run 0 to 9, ten slots each.
    ''' </summary>
    Public Flag(9) As Short
    Public Frases(9) As String
    Public LocalPro(99999) As String
    Public Opcao1(9999) As String

    '##########################################
    '##### PARAMETROS #########################
    Public mPara1(999) As String
    Public mParaForm(999) As String
    Public mParaTAB(9) As String
    Public mQtdRegU(9) As String
    Public mTF(9) As String
    Public mCLA(99) As String
    ''' <summary>
    ''' mFrmMsgL and mFrmMsgB have the same bounds, six slots each (0 to 5), so one index walks
    ''' both.
    ''' </summary>
    Public mFrmMsgL(5) As String
    Public mFrmMsgB(5) As String
    ''' <summary>
    ''' Slot 0 is blank so a month number indexes its name directly (MesesNomes(3) is "Março"), and
    ''' slot 13 holds the 13th-salary label. Length is 14, so MesesNomes(14) throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public MesesNomes() As String = {"", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro", "13º Salário"}

    '##########################################
    '##### IMPRESSAO ##########################
    Public mLinhas(99999) As String
    Public mLinhasCAB(999) As String
    ''' <summary>
    ''' 21 rows (0 to 20) by 100 columns (0 to 99) of Integers, starting at 0.
    ''' </summary>
    Public mQtdRegs(20, 99) As Integer

    '##########################################
    '##### MOVIMENTO: verba x complemento #####
    Public MMOVV(9999, 13) As Long
    Public MMOVq(9999, 13) As Long
    Public MMOVo(9999, 13) As String
    Public mselMovAcesso(9999, 13) As Long
    ''' <summary>
    ''' MMOVV13, MMOV13q and mCALC are one-dimensional, with the same 0 to 9999 range as the first
    ''' dimension of the arrays above.
    ''' </summary>
    Public MMOVV13(9999) As Long
    Public MMOV13q(9999) As Long
    Public mCALC(9999) As Integer

    '##########################################
    '##### TABELAS EM MEMORIA #################
    Public mVerbas(9999) As String
    Public mVerbasComplemento(999) As String
    Public Funcao50(9999) As String
    Public mBairros(9999) As String
    Public mCidades(9999) As String
    Public mLT(9999) As String
    Public mFilial(9999) As String
    Public mFUNCAO(9999) As String
    Public mHora(9999) As String
    Public mHora_Dia(9999) As String
    Public mSindicatos(9999) As String
    Public mTOMA(9999) As String
    Public mCC(9999) As String
    Public mCCTomador(9999) As String
    Public mCI(9999) As String
    Public mTABTABx(9999) As String
    Public mTABTABx_514_Menu(9999) As String
    ''' <summary>
    ''' mEmpresas is the only Integer table in this section, so its unused slots read as 0 rather
    ''' than Nothing.
    ''' </summary>
    Public mEmpresas(9999) As Integer
    Public mPlanos(999) As String
    Public mTipoLogradouro(999) As String
    Public mVinculos(999) As String
    Public mFeriados(999) As String
    Public mBancos(999) As String
    Public mBancoTipoConta(999) As String
    Public mEPI(999) As String
    Public mCondDiferente(999) As String
    Public mDeficiencia(99) As String
    Public mGrauPar(99) As String
    ''' <summary>
    ''' Eight Short slots, 0 to 7.
    ''' </summary>
    Public mDiasFolga(7) As Short

    '##########################################
    '##### FUNCIONARIOS #######################
    Public mRegCAD(9999) As String
    Public mREG1(9999) As Long
    Public mAfastaDATAS(9999) As String
    Public mAfastaDIAS(9999) As Integer
    Public mAFastaMotivo(9999) As String
    Public mFeriasDatas(9999) As String
    Public mSuspensaoDatas(999) As String

    '##########################################
    '##### SELECOES ###########################
    Public mselREG(9999) As Long
    Public mselREG_AFASTA(9999) As Long
    Public mselREG_Ferias(9999) As Long
    Public mselVERBA(9999) As Integer
    Public mselCC(9999) As String
    Public mselCI(9999) As String
    Public mselCIm(9999) As String
    Public mselFILIAL(9999) As String
    Public mselFuncao(9999) As String
    Public mselLT(9999) As String
    Public mselTABTAB(9999) As String
    Public mselDEP(999) As String
    Public mselFOLHAS(999) As String
    Public mselOutrasFontes(999) As String
    Public mselPENSAO(999) As String
    Public mselUSU(999) As String
    Public mselVINC(999) As String
    Public mselFolhaTipo(99) As String

    '##########################################
    '##### FORMULARIOS ########################
    ' Each instance is created on first use and again after its form was closed (disposed).
    ' Shown, it comes to the front: on X with no window manager Mono maps a form shown again at
    ' its old place, under the forms created after it. VisibleChanged comes before the map, when
    ' BringToFront does nothing, and Mono maps a TopMost form raised: the form is TopMost until
    ' the next message.
    Private Function Form_Instancia(Of T As {System.Windows.Forms.Form, New})(ByRef wForm As T) As T
        ' ByRef writes the new instance back into the caller's backing field, which is how the
        ' next get returns the same form. IsDisposed catches a form closed after Show, since
        ' closing a modeless form disposes it, while a merely hidden form is reused as it is.
        ' OrElse keeps IsDisposed from being read on Nothing.
        If wForm Is Nothing OrElse wForm.IsDisposed Then
            ' The New constraint guarantees a parameterless constructor, which builds the form's
            ' controls; Load runs later, when the form is first shown.
            wForm = New T
            ' The handler is added only here, once for each new instance, so repeated gets never
            ' stack handlers. A form stored through a property's setter gets no handler and isn't
            ' raised by Form_na_Frente.
            AddHandler wForm.VisibleChanged, AddressOf Form_na_Frente
        End If
        ' For a live form this returns the same instance every time, so its fields and control
        ' values carry over between uses.
        Return wForm
    End Function

    Private Sub Form_na_Frente(sender As Object, e As EventArgs)
        ' sender is always the form the handler was added to, so the conversion from Object
        ' succeeds; the assignment compiles as an implicit narrowing conversion.
        Dim wForm As System.Windows.Forms.Form = sender
        ' Acts only when the form becomes visible; hiding it does nothing. A form already TopMost
        ' by its own setting is left alone, so the reset below can't clear it.
        If wForm.Visible And Not wForm.TopMost Then
            wForm.TopMost = True
            ' BeginInvoke posts the reset to the form's message queue instead of running it now,
            ' so TopMost holds through the pending map and drops at the next message. After that
            ' the form stacks like any other, and later forms can cover it.
            wForm.BeginInvoke(New MethodInvoker(Sub() wForm.TopMost = False))
        End If
    End Sub

    Private _Frm000x As Frm000
    ''' <summary>
    ''' Every property below has this shape. The getter returns the stored form, replacing it first
    ''' when it is Nothing or disposed, so merely reading a property, as in Frm000x.Show(), creates
    ''' its form.
    ''' </summary>
    Public Property Frm000x As Frm000
        Get
            Return Form_Instancia(_Frm000x)
        End Get
        Set(value As Frm000)
            ' The setter stores the value as given. Assigning Nothing drops the reference so the
            ' next get builds a fresh form; it doesn't close or dispose the old one.
            _Frm000x = value
        End Set
    End Property

    Private _Frm000ux As Frm000u
    Public Property Frm000ux As Frm000u
        Get
            Return Form_Instancia(_Frm000ux)
        End Get
        Set(value As Frm000u)
            _Frm000ux = value
        End Set
    End Property

    Private _Frm001x As Frm001
    Public Property Frm001x As Frm001
        Get
            Return Form_Instancia(_Frm001x)
        End Get
        Set(value As Frm001)
            _Frm001x = value
        End Set
    End Property

    Private _Frm200x As Frm200
    Public Property Frm200x As Frm200
        Get
            Return Form_Instancia(_Frm200x)
        End Get
        Set(value As Frm200)
            _Frm200x = value
        End Set
    End Property

    Private _Frm2CamposNx As Frm2CamposN
    Public Property Frm2CamposNx As Frm2CamposN
        Get
            ' Each property has its own backing field, so related forms such as Frm000 and Frm000u
            ' are separate instances and closing one leaves the other untouched.
            Return Form_Instancia(_Frm2CamposNx)
        End Get
        Set(value As Frm2CamposN)
            _Frm2CamposNx = value
        End Set
    End Property

    Private _Frm300x As Frm300
    Public Property Frm300x As Frm300
        Get
            Return Form_Instancia(_Frm300x)
        End Get
        Set(value As Frm300)
            _Frm300x = value
        End Set
    End Property

    Private _Frm400x As Frm400
    Public Property Frm400x As Frm400
        Get
            Return Form_Instancia(_Frm400x)
        End Get
        Set(value As Frm400)
            _Frm400x = value
        End Set
    End Property

    Private _FrmAfastax As FrmAfasta
    Public Property FrmAfastax As FrmAfasta
        Get
            Return Form_Instancia(_FrmAfastax)
        End Get
        Set(value As FrmAfasta)
            _FrmAfastax = value
        End Set
    End Property

    Private _FrmAfastaAcidentex As FrmAfastaAcidente
    Public Property FrmAfastaAcidentex As FrmAfastaAcidente
        Get
            Return Form_Instancia(_FrmAfastaAcidentex)
        End Get
        Set(value As FrmAfastaAcidente)
            _FrmAfastaAcidentex = value
        End Set
    End Property

    Private _FrmAfastaDoencax As FrmAfastaDoenca
    Public Property FrmAfastaDoencax As FrmAfastaDoenca
        Get
            Return Form_Instancia(_FrmAfastaDoencax)
        End Get
        Set(value As FrmAfastaDoenca)
            _FrmAfastaDoencax = value
        End Set
    End Property

    Private _FrmBancox As FrmBanco
    Public Property FrmBancox As FrmBanco
        Get
            Return Form_Instancia(_FrmBancox)
        End Get
        Set(value As FrmBanco)
            _FrmBancox = value
        End Set
    End Property

    Private _FrmCalcx As FrmCalc
    Public Property FrmCalcx As FrmCalc
        Get
            Return Form_Instancia(_FrmCalcx)
        End Get
        Set(value As FrmCalc)
            _FrmCalcx = value
        End Set
    End Property

    Private _FrmCalcVx As FrmCalcV
    Public Property FrmCalcVx As FrmCalcV
        Get
            Return Form_Instancia(_FrmCalcVx)
        End Get
        Set(value As FrmCalcV)
            _FrmCalcVx = value
        End Set
    End Property

    Private _FrmCCx As FrmCC
    Public Property FrmCCx As FrmCC
        Get
            Return Form_Instancia(_FrmCCx)
        End Get
        Set(value As FrmCC)
            _FrmCCx = value
        End Set
    End Property

    Private _FrmCIx As FrmCI
    Public Property FrmCIx As FrmCI
        Get
            Return Form_Instancia(_FrmCIx)
        End Get
        Set(value As FrmCI)
            _FrmCIx = value
        End Set
    End Property

    Private _FrmCImx As FrmCIm
    Public Property FrmCImx As FrmCIm
        Get
            Return Form_Instancia(_FrmCImx)
        End Get
        Set(value As FrmCIm)
            _FrmCImx = value
        End Set
    End Property

    Private _FrmCiOx As FrmCIO
    ''' <summary>
    ''' VB identifiers are case-insensitive, so FrmCiOx and FrmCIOx name the same property. The same
    ''' holds for FrmES2500X, FrmSindX, FrmFun1x and the other mixed-case names.
    ''' </summary>
    Public Property FrmCiOx As FrmCIO
        Get
            Return Form_Instancia(_FrmCiOx)
        End Get
        Set(value As FrmCIO)
            _FrmCiOx = value
        End Set
    End Property

    Private _FrmComprarx As FrmComprar
    Public Property FrmComprarx As FrmComprar
        Get
            Return Form_Instancia(_FrmComprarx)
        End Get
        Set(value As FrmComprar)
            _FrmComprarx = value
        End Set
    End Property

    ' Eventuais part 2: the ASO screen (2-A-1).
    Private _FrmASOx As FrmASO
    Public Property FrmASOx As FrmASO
        Get
            Return Form_Instancia(_FrmASOx)
        End Get
        Set(value As FrmASO)
            _FrmASOx = value
        End Set
    End Property

    Private _FrmCondTrabx As FrmCondTrab
    Public Property FrmCondTrabx As FrmCondTrab
        Get
            Return Form_Instancia(_FrmCondTrabx)
        End Get
        Set(value As FrmCondTrab)
            _FrmCondTrabx = value
        End Set
    End Property

    Private _FrmContabilx As FrmContabil
    Public Property FrmContabilx As FrmContabil
        Get
            Return Form_Instancia(_FrmContabilx)
        End Get
        Set(value As FrmContabil)
            _FrmContabilx = value
        End Set
    End Property

    Private _FrmContaVerbaFilialx As FrmContaVerbaFilial
    Public Property FrmContaVerbaFilialx As FrmContaVerbaFilial
        Get
            Return Form_Instancia(_FrmContaVerbaFilialx)
        End Get
        Set(value As FrmContaVerbaFilial)
            _FrmContaVerbaFilialx = value
        End Set
    End Property

    Private _FrmCursosx As FrmCursos
    Public Property FrmCursosx As FrmCursos
        Get
            Return Form_Instancia(_FrmCursosx)
        End Get
        Set(value As FrmCursos)
            _FrmCursosx = value
        End Set
    End Property

    Private _FrmData2x As FrmData2
    Public Property FrmData2x As FrmData2
        Get
            Return Form_Instancia(_FrmData2x)
        End Get
        Set(value As FrmData2)
            _FrmData2x = value
        End Set
    End Property

    Private _FrmDEPx As FrmDEP
    Public Property FrmDEPx As FrmDEP
        Get
            Return Form_Instancia(_FrmDEPx)
        End Get
        Set(value As FrmDEP)
            _FrmDEPx = value
        End Set
    End Property

    Private _FrmEmpx As FrmEmp
    Public Property FrmEmpx As FrmEmp
        Get
            Return Form_Instancia(_FrmEmpx)
        End Get
        Set(value As FrmEmp)
            _FrmEmpx = value
        End Set
    End Property

    Private _FrmEmpDadosIniciaisx As FrmEmpDadosIniciais
    Public Property FrmEmpDadosIniciaisx As FrmEmpDadosIniciais
        Get
            Return Form_Instancia(_FrmEmpDadosIniciaisx)
        End Get
        Set(value As FrmEmpDadosIniciais)
            _FrmEmpDadosIniciaisx = value
        End Set
    End Property

    Private _FrmEmpESocialx As FrmEmpESocial
    Public Property FrmEmpESocialx As FrmEmpESocial
        Get
            Return Form_Instancia(_FrmEmpESocialx)
        End Get
        Set(value As FrmEmpESocial)
            _FrmEmpESocialx = value
        End Set
    End Property

    Private _FrmEmpESocial2x As FrmEmpESocial2
    Public Property FrmEmpESocial2x As FrmEmpESocial2
        Get
            Return Form_Instancia(_FrmEmpESocial2x)
        End Get
        Set(value As FrmEmpESocial2)
            _FrmEmpESocial2x = value
        End Set
    End Property

    Private _FrmEmpINFOx As FrmEmpINFO
    Public Property FrmEmpINFOx As FrmEmpINFO
        Get
            Return Form_Instancia(_FrmEmpINFOx)
        End Get
        Set(value As FrmEmpINFO)
            _FrmEmpINFOx = value
        End Set
    End Property

    Private _FrmEmpINSS2x As FrmEmpINSS2
    Public Property FrmEmpINSS2x As FrmEmpINSS2
        Get
            Return Form_Instancia(_FrmEmpINSS2x)
        End Get
        Set(value As FrmEmpINSS2)
            _FrmEmpINSS2x = value
        End Set
    End Property

    Private _FrmEmpRespx As FrmEmpResp
    Public Property FrmEmpRespx As FrmEmpResp
        Get
            Return Form_Instancia(_FrmEmpRespx)
        End Get
        Set(value As FrmEmpResp)
            _FrmEmpRespx = value
        End Set
    End Property

    ' FrmEnderecoCEP is the address form: its own code shows and hides itself as FrmEnderecox.
    Private _FrmEnderecox As FrmEnderecoCEP
    Public Property FrmEnderecox As FrmEnderecoCEP
        Get
            Return Form_Instancia(_FrmEnderecox)
        End Get
        Set(value As FrmEnderecoCEP)
            _FrmEnderecox = value
        End Set
    End Property

    Private _FrmEPICadx As FrmEPICad
    Public Property FrmEPICadx As FrmEPICad
        Get
            Return Form_Instancia(_FrmEPICadx)
        End Get
        Set(value As FrmEPICad)
            _FrmEPICadx = value
        End Set
    End Property

    Private _FrmES2240x As FrmES2240
    Public Property FrmES2240x As FrmES2240
        Get
            Return Form_Instancia(_FrmES2240x)
        End Get
        Set(value As FrmES2240)
            _FrmES2240x = value
        End Set
    End Property

    Private _FrmES2500X As FrmES2500
    Public Property FrmES2500X As FrmES2500
        Get
            Return Form_Instancia(_FrmES2500X)
        End Get
        Set(value As FrmES2500)
            _FrmES2500X = value
        End Set
    End Property

    Private _FrmES2500vX As FrmES2500v
    Public Property FrmES2500vX As FrmES2500v
        Get
            Return Form_Instancia(_FrmES2500vX)
        End Get
        Set(value As FrmES2500v)
            _FrmES2500vX = value
        End Set
    End Property

    Private _FrmEstagiox As FrmEstagio
    Public Property FrmEstagiox As FrmEstagio
        Get
            Return Form_Instancia(_FrmEstagiox)
        End Get
        Set(value As FrmEstagio)
            _FrmEstagiox = value
        End Set
    End Property

    Private _FrmEstrangx As FrmEstrang
    Public Property FrmEstrangx As FrmEstrang
        Get
            Return Form_Instancia(_FrmEstrangx)
        End Get
        Set(value As FrmEstrang)
            _FrmEstrangx = value
        End Set
    End Property

    Private _FrmFaixaSalx As FrmFaixaSal
    Public Property FrmFaixaSalx As FrmFaixaSal
        Get
            Return Form_Instancia(_FrmFaixaSalx)
        End Get
        Set(value As FrmFaixaSal)
            _FrmFaixaSalx = value
        End Set
    End Property

    Private _FrmFeriadox As FrmFeriado
    Public Property FrmFeriadox As FrmFeriado
        Get
            Return Form_Instancia(_FrmFeriadox)
        End Get
        Set(value As FrmFeriado)
            _FrmFeriadox = value
        End Set
    End Property

    Private _FrmFerias1x As FrmFerias1
    Public Property FrmFerias1x As FrmFerias1
        Get
            Return Form_Instancia(_FrmFerias1x)
        End Get
        Set(value As FrmFerias1)
            _FrmFerias1x = value
        End Set
    End Property

    Private _FrmFeriasAjustex As FrmFeriasAjuste
    Public Property FrmFeriasAjustex As FrmFeriasAjuste
        Get
            Return Form_Instancia(_FrmFeriasAjustex)
        End Get
        Set(value As FrmFeriasAjuste)
            _FrmFeriasAjustex = value
        End Set
    End Property

    Private _FrmFilex As FrmFile
    Public Property FrmFilex As FrmFile
        Get
            Return Form_Instancia(_FrmFilex)
        End Get
        Set(value As FrmFile)
            _FrmFilex = value
        End Set
    End Property

    Private _FrmFilialx As FrmFilial
    Public Property FrmFilialx As FrmFilial
        Get
            Return Form_Instancia(_FrmFilialx)
        End Get
        Set(value As FrmFilial)
            _FrmFilialx = value
        End Set
    End Property

    Private _FrmFolhax As FrmFolha
    Public Property FrmFolhax As FrmFolha
        Get
            Return Form_Instancia(_FrmFolhax)
        End Get
        Set(value As FrmFolha)
            _FrmFolhax = value
        End Set
    End Property

    Private _FrmFormula1x As FrmFormula1
    Public Property FrmFormula1x As FrmFormula1
        Get
            Return Form_Instancia(_FrmFormula1x)
        End Get
        Set(value As FrmFormula1)
            _FrmFormula1x = value
        End Set
    End Property

    Private _FrmFun1x As FrmFUN1
    Public Property FrmFun1x As FrmFUN1
        Get
            Return Form_Instancia(_FrmFun1x)
        End Get
        Set(value As FrmFUN1)
            _FrmFun1x = value
        End Set
    End Property

    Private _FrmFun2x As FrmFun2
    Public Property FrmFun2x As FrmFun2
        Get
            Return Form_Instancia(_FrmFun2x)
        End Get
        Set(value As FrmFun2)
            _FrmFun2x = value
        End Set
    End Property

    Private _FrmFun5x As FrmFun5
    Public Property FrmFun5x As FrmFun5
        Get
            Return Form_Instancia(_FrmFun5x)
        End Get
        Set(value As FrmFun5)
            _FrmFun5x = value
        End Set
    End Property

    Private _FrmFun6x As FrmFun6
    Public Property FrmFun6x As FrmFun6
        Get
            Return Form_Instancia(_FrmFun6x)
        End Get
        Set(value As FrmFun6)
            _FrmFun6x = value
        End Set
    End Property

    Private _FrmFuncaox As FrmFuncao
    Public Property FrmFuncaox As FrmFuncao
        Get
            Return Form_Instancia(_FrmFuncaox)
        End Get
        Set(value As FrmFuncao)
            _FrmFuncaox = value
        End Set
    End Property

    Private _FrmFunDadosFixosx As FrmFunDadosFixos
    Public Property FrmFunDadosFixosx As FrmFunDadosFixos
        Get
            Return Form_Instancia(_FrmFunDadosFixosx)
        End Get
        Set(value As FrmFunDadosFixos)
            _FrmFunDadosFixosx = value
        End Set
    End Property

    Private _FrmFunDOCx As FrmFunDOC
    Public Property FrmFunDOCx As FrmFunDOC
        Get
            Return Form_Instancia(_FrmFunDOCx)
        End Get
        Set(value As FrmFunDOC)
            _FrmFunDOCx = value
        End Set
    End Property

    Private _FrmFunVTx As FrmFunVT
    Public Property FrmFunVTx As FrmFunVT
        Get
            Return Form_Instancia(_FrmFunVTx)
        End Get
        Set(value As FrmFunVT)
            _FrmFunVTx = value
        End Set
    End Property

    Private _FrmGeraRx As FrmGeraR
    Public Property FrmGeraRx As FrmGeraR
        Get
            Return Form_Instancia(_FrmGeraRx)
        End Get
        Set(value As FrmGeraR)
            _FrmGeraRx = value
        End Set
    End Property

    Private _FrmGrupoUSUx As FrmGrupoUSU
    Public Property FrmGrupoUSUx As FrmGrupoUSU
        Get
            Return Form_Instancia(_FrmGrupoUSUx)
        End Get
        Set(value As FrmGrupoUSU)
            _FrmGrupoUSUx = value
        End Set
    End Property

    Private _FrmHelpx As FrmHelp
    Public Property FrmHelpx As FrmHelp
        Get
            Return Form_Instancia(_FrmHelpx)
        End Get
        Set(value As FrmHelp)
            _FrmHelpx = value
        End Set
    End Property

    Private _FrmHorax As FrmHora
    Public Property FrmHorax As FrmHora
        Get
            Return Form_Instancia(_FrmHorax)
        End Get
        Set(value As FrmHora)
            _FrmHorax = value
        End Set
    End Property

    Private _FrmListx As FrmList
    Public Property FrmListx As FrmList
        Get
            Return Form_Instancia(_FrmListx)
        End Get
        Set(value As FrmList)
            _FrmListx = value
        End Set
    End Property

    Private _FrmMFixox As FrmMFixo
    Public Property FrmMFixox As FrmMFixo
        Get
            Return Form_Instancia(_FrmMFixox)
        End Get
        Set(value As FrmMFixo)
            _FrmMFixox = value
        End Set
    End Property

    Private _FrmMovAx As FrmMovA
    Public Property FrmMovAx As FrmMovA
        Get
            Return Form_Instancia(_FrmMovAx)
        End Get
        Set(value As FrmMovA)
            _FrmMovAx = value
        End Set
    End Property

    Private _FrmMovIx As FrmMovI
    Public Property FrmMovIx As FrmMovI
        Get
            Return Form_Instancia(_FrmMovIx)
        End Get
        Set(value As FrmMovI)
            _FrmMovIx = value
        End Set
    End Property

    Private _FrmMovTx As FrmMovT
    Public Property FrmMovTx As FrmMovT
        Get
            Return Form_Instancia(_FrmMovTx)
        End Get
        Set(value As FrmMovT)
            _FrmMovTx = value
        End Set
    End Property

    Private _FrmMSGx As FrmMSG
    Public Property FrmMSGx As FrmMSG
        Get
            Return Form_Instancia(_FrmMSGx)
        End Get
        Set(value As FrmMSG)
            _FrmMSGx = value
        End Set
    End Property

    Private _FrmNF1x As FrmNF1
    Public Property FrmNF1x As FrmNF1
        Get
            Return Form_Instancia(_FrmNF1x)
        End Get
        Set(value As FrmNF1)
            _FrmNF1x = value
        End Set
    End Property

    Private _FrmOutrasFontesx As FrmOutrasFontes
    Public Property FrmOutrasFontesx As FrmOutrasFontes
        Get
            Return Form_Instancia(_FrmOutrasFontesx)
        End Get
        Set(value As FrmOutrasFontes)
            _FrmOutrasFontesx = value
        End Set
    End Property

    Private _FrmParax As FrmPara
    Public Property FrmParax As FrmPara
        Get
            Return Form_Instancia(_FrmParax)
        End Get
        Set(value As FrmPara)
            _FrmParax = value
        End Set
    End Property

    Private _FrmPensaox As FrmPensao
    Public Property FrmPensaox As FrmPensao
        Get
            Return Form_Instancia(_FrmPensaox)
        End Get
        Set(value As FrmPensao)
            _FrmPensaox = value
        End Set
    End Property

    Private _FrmPensaoDEPx As FrmPensaoDEP
    Public Property FrmPensaoDEPx As FrmPensaoDEP
        Get
            Return Form_Instancia(_FrmPensaoDEPx)
        End Get
        Set(value As FrmPensaoDEP)
            _FrmPensaoDEPx = value
        End Set
    End Property

    Private _FrmPPPRespx As FrmPPPResp
    Public Property FrmPPPRespx As FrmPPPResp
        Get
            Return Form_Instancia(_FrmPPPRespx)
        End Get
        Set(value As FrmPPPResp)
            _FrmPPPRespx = value
        End Set
    End Property

    Private _FrmPRINTx As FrmPRINT
    Public Property FrmPRINTx As FrmPRINT
        Get
            Return Form_Instancia(_FrmPRINTx)
        End Get
        Set(value As FrmPRINT)
            _FrmPRINTx = value
        End Set
    End Property

    Private _FrmProcessosx As FrmProcessos
    Public Property FrmProcessosx As FrmProcessos
        Get
            Return Form_Instancia(_FrmProcessosx)
        End Get
        Set(value As FrmProcessos)
            _FrmProcessosx = value
        End Set
    End Property

    Private _FrmRegSelx As FrmRegSel
    Public Property FrmRegSelx As FrmRegSel
        Get
            Return Form_Instancia(_FrmRegSelx)
        End Get
        Set(value As FrmRegSel)
            _FrmRegSelx = value
        End Set
    End Property

    Private _FrmRescisaox As FrmRescisao
    Public Property FrmRescisaox As FrmRescisao
        Get
            Return Form_Instancia(_FrmRescisaox)
        End Get
        Set(value As FrmRescisao)
            _FrmRescisaox = value
        End Set
    End Property

    Private _FrmRespx As FrmResp
    Public Property FrmRespx As FrmResp
        Get
            Return Form_Instancia(_FrmRespx)
        End Get
        Set(value As FrmResp)
            _FrmRespx = value
        End Set
    End Property

    Private _FrmSindX As FrmSind
    Public Property FrmSindX As FrmSind
        Get
            Return Form_Instancia(_FrmSindX)
        End Get
        Set(value As FrmSind)
            _FrmSindX = value
        End Set
    End Property

    Private _FrmTABTABx As FrmTabTab
    Public Property FrmTABTABx As FrmTabTab
        Get
            Return Form_Instancia(_FrmTABTABx)
        End Get
        Set(value As FrmTabTab)
            _FrmTABTABx = value
        End Set
    End Property

    Private _FrmTextox As FrmTexto
    Public Property FrmTextox As FrmTexto
        Get
            Return Form_Instancia(_FrmTextox)
        End Get
        Set(value As FrmTexto)
            _FrmTextox = value
        End Set
    End Property

    Private _FrmTexto1x As FrmTexto1
    Public Property FrmTexto1x As FrmTexto1
        Get
            Return Form_Instancia(_FrmTexto1x)
        End Get
        Set(value As FrmTexto1)
            _FrmTexto1x = value
        End Set
    End Property

    Private _FrmTextoGx As FrmTextoG
    Public Property FrmTextoGx As FrmTextoG
        Get
            Return Form_Instancia(_FrmTextoGx)
        End Get
        Set(value As FrmTextoG)
            _FrmTextoGx = value
        End Set
    End Property

    Private _FrmTomax As FrmToma
    Public Property FrmTomax As FrmToma
        Get
            Return Form_Instancia(_FrmTomax)
        End Get
        Set(value As FrmToma)
            _FrmTomax = value
        End Set
    End Property

    Private _FrmUSUx As FrmUSU
    Public Property FrmUSUx As FrmUSU
        Get
            Return Form_Instancia(_FrmUSUx)
        End Get
        Set(value As FrmUSU)
            _FrmUSUx = value
        End Set
    End Property

    Private _FrmVendasx As FrmVendas
    Public Property FrmVendasx As FrmVendas
        Get
            Return Form_Instancia(_FrmVendasx)
        End Get
        Set(value As FrmVendas)
            _FrmVendasx = value
        End Set
    End Property

    Private _FrmVerbax As FrmVerba
    Public Property FrmVerbax As FrmVerba
        Get
            Return Form_Instancia(_FrmVerbax)
        End Get
        Set(value As FrmVerba)
            _FrmVerbax = value
        End Set
    End Property

    Private _FrmVerba0x As FrmVerba0
    Public Property FrmVerba0x As FrmVerba0
        Get
            Return Form_Instancia(_FrmVerba0x)
        End Get
        Set(value As FrmVerba0)
            _FrmVerba0x = value
        End Set
    End Property

    Private _FrmVTx As FrmVT
    Public Property FrmVTx As FrmVT
        Get
            Return Form_Instancia(_FrmVTx)
        End Get
        Set(value As FrmVT)
            _FrmVTx = value
        End Set
    End Property

    '##########################################
    '##### FrmRegSel ##########################
    ' Puts FrmRegSelx back as its designer leaves it (only "Ativos" ticked, every group and filter
    ' enabled and shown, no dates, empty list) before the caller sets it up for its operation.
    Public Sub FrmRegSel_Original()
        ' Pushes this routine's name into the next LocalPro slot; the decrement at the end undoes
        ' it. Any early exit added in between has to run the same decrement, or ELLocal stays one
        ' higher (0 becomes 1 and never returns to 0).
        ELLocal += 1 : LocalPro(ELLocal) = "Declara: FrmRegSel_Original"

        ' With evaluates FrmRegSelx once. If the form was closed, the getter builds a new one
        ' here, and every line below acts on that same instance.
        With FrmRegSelx
            .lblRegSel_Operacao.Text = ""
            .lblRegSel_Selecionados.Text = ""
            ' Only the message label's visibility is reset; its text is left as the previous
            ' operation set it.
            .lblMensagem_Local.Visible = False
            .ListRegs.Items.Clear()

            ' An array literal of GroupBoxes lets one loop restore all five groups, so a group
            ' disabled or hidden for a previous operation comes back.
            For Each wGrupo As GroupBox In {.GB_Selecao, .GB_Situacao, .GB_Classifica, .GB_Filtros1, .GB_Filtros2}
                wGrupo.Enabled = True
                wGrupo.Visible = True
            Next

            ' Ativos is the only situation box left ticked; the loop unticks the other six,
            ' including ApenasAfasta.
            .chkSit_Ativo.Checked = True
            For Each wChk As CheckBox In {.chkSit_Demitidos, .chkSit_AvisoP, .chkSit_AfastaNAO, .chkSit_FeriasIniNAO, .chkSit_FeriasFimNAO, .chkSit_ApenasAfasta}
                wChk.Checked = False
            Next

            ' This loop makes chkSele_Filiais visible again along with the rest, which is why the
            ' mPara1(1) check comes after it; placed above the loop, the check would be undone. If
            ' mPara1(1) was never set it holds Nothing, which isn't "S", so the filter stays
            ' hidden.
            For Each wChk As CheckBox In {.chkSele_Ferias, .chkSele_Admitidos, .chkSele_Demitidos, .chkSele_CC, .chkSele_LT, .chkSele_Funcoes, .chkSele_Pensao, .chkSele_Vinculos, .chkSele_Filiais}
                wChk.Checked = False
                wChk.Enabled = True
                wChk.Visible = True
            Next
            ' As in FrmRegSel's Load, the branch filter is offered only when mPara1(1) is "S".
            If mPara1(1) <> "S" Then .chkSele_Filiais.Visible = False

            ' The six Ferias, Admissao and Demissao labels are blanked in the same call that
            ' unticks the selection boxes of the same names.
            For Each wLbl As Label In {.lblSele_Ferias1, .lblSele_Ferias2, .lblSele_Admissao1, .lblSele_Admissao2, .lblSele_Demissao1, .lblSele_Demissao2}
                wLbl.Text = ""
            Next
            ' Both range text boxes are emptied as well, so no bounds typed for a previous
            ' operation carry over.
            .txtDe.Text = ""
            .txtAte.Text = ""
            ' Only Enabled is restored for chkSele_1a1_Conserva; its Checked state stays as the
            ' previous use left it.
            .chkSele_1a1_Conserva.Enabled = True
        End With

        ' Pops the entry pushed at the start. The clamp keeps ELLocal from going below zero, so
        ' the next push writes LocalPro(1) or higher and never a negative index.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
