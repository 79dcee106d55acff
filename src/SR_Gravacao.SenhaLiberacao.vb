' Builds plain-text files from the shared wwsNew string array and module-level globals, and
' renumbers an employee across the payroll tables. Each text writer fills wwsNew(1..EL) line by
' line and then writes every line as one fixed-length record of MemoTXT to file number 30 in
' Random mode, so each line comes out padded to the record length and ends with a newline. The
' callers must load the inputs into wwsNew above index 70 (81 to 84, 111 and 199) before the call.
' Every routine pushes its name onto LocalPro through ELLocal on entry and pops it on exit.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Security.Cryptography

Partial Module SR_Gravacao
    Public Sub Gravacao_ArquivoTexto_com_SenhaCliente()

        ' Pushes this routine's name onto the LocalPro stack. The matching pop at the end clamps
        ' ELLocal at zero so that an unbalanced pop cannot make it negative.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Sr_Gravacao: Gravacao_ArquivoTexto_com_SenhaCliente"

        w1s = "C:"
        If Computador_Gartenor = 1 Then
            w1s = "C:"
        End If
        ' Takes characters 1-2, 3-4 and 7-8 of HOJE for the dated part, and puts the client
        ' (wwsNew(84)) and wwsNew(20) into the name. This must run before the clearing loop below,
        ' which wipes wwsNew(20).
        Dim nome_arquivo As String = w1s & "\DROPBOX\RENSATOR\SENHAS\Lannelor_Senha_Cliente_" & wwsNew(84) & "_em_" & HOJE & "_Remetido_em_" & Mid(HOJE, 1, 2) & "-" & Mid(HOJE, 3, 2) & "-" & Mid(HOJE, 7, 2) & "_BK_" + wwsNew(20) + "_NF_.TXT"

        ' "9999" means the limit date is not changed. Otherwise wwsNew(81) comes in as month plus
        ' year digits and is rewritten as year, month and the last day of the month. For example,
        ' "0324" gives Mes=3 and Ano=2024, then "202403" with "31" appended, which makes
        ' "20240331".
        If wwsNew(81) <> "9999" Then
            Mes = Val(Mid(wwsNew(81), 1, 2))
            Ano = Val("20" & Mid(wwsNew(81), 3, 4))
            wwsNew(81) = "20" & Mid(wwsNew(81), 3, 2) & Mid(wwsNew(81), 1, 2)
            If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                wwsNew(81) = wwsNew(81) & "31"
            End If
            If Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then
                wwsNew(81) = wwsNew(81) & "30"
            End If
            If Mes = 2 Then
                ' February gets day 29 only for the years listed here. Every other year gets 28.
                If Ano = 2012 Or Ano = 2016 Or Ano = 2020 Or Ano = 2024 Or Ano = 2028 Then
                    wwsNew(81) = wwsNew(81) & "29"
                Else
                    wwsNew(81) = wwsNew(81) & "28"
                End If
            End If
        End If

        ' Random mode with a record length of Len(MemoTXT) creates the file if it is missing. Each
        ' FilePut below then writes one whole record.
        FileClose(30) : FileOpen(30, nome_arquivo, OpenMode.Random,
        OpenAccess.ReadWrite, OpenShare.Shared,
        Len(MemoTXT))

        ' Clears only indexes 1 to 70, which become the output lines. The inputs at 81 to 84, 111
        ' and 199 survive because they sit above that range.
        z = 1
        Do Until z > 70
            wwsNew(z) = ""
            z = z + 1
        Loop
        EL = 0

        If wwsNew(20) = "SEM BACKUP" Then
            EL = EL + 1 : wwsNew(EL) = ""
            EL = EL + 1 : wwsNew(EL) = "Aviso IMPORTANTE:  Estamos sem Cópia Recente da sua Base de Dados"
            EL = EL + 1 : wwsNew(EL) = "                   Entre em Contato com nosso Suporte com Urgencia"
            EL = EL + 1 : wwsNew(EL) = ""
            EL = EL + 1 : wwsNew(EL) = ""
        End If

        ' When p1 is 6, the text in wwsNew(199), if not empty, is added as a notice near the top
        ' of the message.
        If p1 = 6 Then
            If wwsNew(20) = "SEM BACKUP" Then
                EL = EL + 1 : wwsNew(EL) = ""
                EL = EL + 1 : wwsNew(EL) = "Aviso IMPORTANTE:  Estamos sem Cópia Recente da sua Base de Dados"
                EL = EL + 1 : wwsNew(EL) = "                   Entre em Contato com nosso Suporte com Urgencia"
                EL = EL + 1 : wwsNew(EL) = ""
                EL = EL + 1 : wwsNew(EL) = ""
            Else
                If wwsNew(199) <> "" Then
                    EL = EL + 1 : wwsNew(EL) = ""
                    EL = EL + 1 : wwsNew(EL) = wwsNew(199)
                    EL = EL + 1 : wwsNew(EL) = ""
                    EL = EL + 1 : wwsNew(EL) = ""
                End If
            End If
        End If

        ' Asks for a tax ID when the client's CNPJ_CPF is numerically zero or starts with six
        ' nines.
        If Val(xRow_Cli_NF.Item("CNPJ_CPF")) = 0 Or Mid(xRow_Cli_NF.Item("CNPJ_CPF"), 1, 6) = "999999" Then
            EL = EL + 1 : wwsNew(EL) = ""
            EL = EL + 1 : wwsNew(EL) = "Precisamos do CNPJ ou CPF para emissão da sua Nota Fiscal"
            EL = EL + 1 : wwsNew(EL) = ""
            EL = EL + 1 : wwsNew(EL) = ""
        End If

        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "        Lannelor - Sistema de Folha de Pagamento - Liberacao"

        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "-----------------------------------------------------------------------------"

        EL = EL + 1 : wwsNew(EL) = "    LIBERAÇAO DE SENHA:  Cliente: " + wwsNew(84)
        ' Copies the summary lines into wwsNew(101) to (104) so the confirmation box at the end
        ' can show them after EL has moved on.
        wwsNew(101) = wwsNew(EL)

        EL = EL + 1 : wwsNew(EL) = ""

        If wwsNew(81) <> "9999" Then
            BarraData(wwsNew(81), "I")
            EL = EL + 1 : wwsNew(EL) = "    Nova Data Limite........:" + wd
        Else
            EL = EL + 1 : wwsNew(EL) = "    Nova Data Limite........:NÃO ALTERADA"
        End If
        wwsNew(102) = wwsNew(EL)

        If wwsNew(82) <> "9999" Then
            EL = EL + 1 : wwsNew(EL) = "    Qtd de Empresas.........:" + wwsNew(82)
        Else
            EL = EL + 1 : wwsNew(EL) = "    Qtd de Empresas.........:NÃO ALTERADA"
        End If
        wwsNew(103) = wwsNew(EL)

        If wwsNew(83) <> "9999" Then
            EL = EL + 1 : wwsNew(EL) = "    Qtd de Funcionarios.....:" + wwsNew(83)
        Else
            EL = EL + 1 : wwsNew(EL) = "    Qtd de Funcionarios.....:NAO ALTERADO"
        End If
        wwsNew(104) = wwsNew(EL)

        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "    SENHA = " & wwsNew(111)

        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "    Entre no Lannelor e va pelo Menu:  9-9-1  Digite ou cole a SENHA acima"

        EL = EL + 1 : wwsNew(EL) = ""
        EL = EL + 1 : wwsNew(EL) = ""

        ' Marks the end of the part meant for the client. The lines after it form an internal
        ' summary line that also goes into the file.
        EL = EL + 1 : wwsNew(EL) = "ULTIMA LINHA EMAIL"
        z = 1
        Do Until z > 10
            EL = EL + 1 : wwsNew(EL) = ""
            z = z + 1
        Loop

        EL = EL + 1 : wwsNew(EL) = Linha_Tracos

        ' BarraData leaves its result in wd. Today's formatted date is saved in w1s before the
        ' second call overwrites wd with the new limit date.
        BarraData(HOJE, "N")
        w1s = wd
        BarraData(wwsNew(81), "I")

        EL = EL + 1 : wwsNew(EL) = ""
        EL = EL + 1 : wwsNew(EL) = ""
        EL = EL + 1 : wwsNew(EL) = "Garvelor: em " & w1s & " -> Data Limite:" & wd & "  Empresas:" & wwsNew(82) & " Funcionários:" & wwsNew(83) & "  SENHA = " & RTrim(wwsNew(111)) & "   "
        If p1 = 6 Then
            wwsNew(EL) = wwsNew(EL) & "Cópia10=SIM"
        Else
            wwsNew(EL) = wwsNew(EL) & "Copia10=não"
        End If

        ' Lines are written only if the user answers Yes. On No, the file opened above is closed
        ' with nothing written. The history file below is still updated either way.
        Resposta = MsgBox(wwsNew(101) & vbLf & wwsNew(102) & vbLf & wwsNew(103) & vbLf & wwsNew(104), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Mensagem 11777 - Confirme a Senha")
        If Resposta = vbYes Then
            ' Freezes the line count as the loop bound. Each record holds one line plus vbNewLine.
            Dim s As Int16 = EL
            For k As Int16 = 1 To s
                MemoTXT.LinhaMemo = wwsNew(k)
                MemoTXT.Final = vbNewLine
                FilePut(30, MemoTXT)
            Next
        End If
        FileClose(30)

        w1s = "C:"
        If Computador_Gartenor = 1 Then
            w1s = "C:"
        End If
        ' Opens a shared history file on the same file number 30, in the same random-record
        ' layout.
        nome_arquivo = w1s & "\DROPBOX\RENSATOR\000 - GALVATEC\GARVELOR_SENHAS.TXT"

        FileClose(30) : FileOpen(30, nome_arquivo, OpenMode.Random,
        OpenAccess.ReadWrite, OpenShare.Shared,
        Len(MemoTXT))
        ' k receives the current record count of the history file (file length divided by record
        ' size).
        k = (LOF(30) / Len(MemoTXT))

        ZeroAntes(F10CliN, 6)

        ' An empty Hoje_com_Barras only raises a warning. The entry is still written without the
        ' date.
        If Trim(Hoje_com_Barras) = "" Then
            MsgBox("ERRO NO HOJE_COM_BARRAS", vbCritical, "ERRO 2919")
        End If

        ' wd still holds the limit date from the BarraData call made before the summary line.
        MemoTXT.LinhaMemo = Trim(Hoje_com_Barras) & " - Cliente: " & wwsNew(84) & " = " & "Garvelor: em " & w1s & " -> Data Limite:" & wd & "  Empresas:" & wwsNew(82) & " Funcionários:" & wwsNew(83) & "  SENHA = " & RTrim(wwsNew(111)) & "   "
        MemoTXT.Final = vbNewLine
        FilePut(30, MemoTXT)
        FileClose(30)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub

    Public Sub Gravacao_ArquivoTexto_Senha_UOLPagSeguro()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Sr_Gravacao: Gravacao_ArquivoTexto_Senha_UOLPagSeguro"

        ' Existe_Dropbox is set to 1 when the shared-folder branch is taken.
        Dim Existe_Dropbox As Int16 = 0

        ' Writes into a per-client subfolder when the DROPBOX folder exists. Otherwise it falls
        ' back to the COPIA folder and creates it if needed.
        wwsNew(2) = "C:\Lannelor\ARQUIVOS\COPIA\DROPBOX"
        If Not System.IO.Directory.Exists(wwsNew(2)) Then
            wwsNew(2) = "C:\Lannelor\ARQUIVOS\COPIA\"
            If Not System.IO.Directory.Exists(wwsNew(2)) Then MkDir(wwsNew(2))
        Else
            Existe_Dropbox = 1
            ZeroAntes(F10CliN, 6)
            wwsNew(2) = "C:\Lannelor\ARQUIVOS\COPIA\DROPBOX\" & CampoZero & "\"
            If Not System.IO.Directory.Exists(wwsNew(2)) Then MkDir(wwsNew(2))
        End If

        ZeroAntes(F10CliN, 6)
        ' The time part takes characters 12-13, 15-16 and 18-19 of the string form of Now. These
        ' hold hour, minute and second only when the date text has that fixed layout. CampoZero is
        ' set by the ZeroAntes call just before.
        Dim nome_arquivo As String = wwsNew(2) & "Lannelor_Senha_UOLPagSeguro_Cliente_" & CampoZero & "_Data_" & HojeInvertido & "_" & Mid(Now, 12, 2) & Mid(Now, 15, 2) & Mid(Now, 18, 2) & ".TXT"
        FileClose(30) : FileOpen(30, nome_arquivo, OpenMode.Random,
        OpenAccess.ReadWrite, OpenShare.Shared,
        Len(MemoTXT))

        ' Unlike the license routine, this one does not clear wwsNew first. It relies on
        ' overwriting indexes 1 to EL and writing only those.
        EL = 0

        EL = EL + 1 : wwsNew(EL) = "Lannelor - Sistema de Folha de Pagamento"
        EL = EL + 1 : wwsNew(EL) = ""

        ZeroAntes(F10CliN, 6)
        EL = EL + 1 : wwsNew(EL) = "LIBERAÇÃO DE CÓDIGO PARA UOL PAGSEGURO:  Cliente: " + CampoZero
        EL = EL + 1 : wwsNew(EL) = ""

        BarraData(wwsNew(81), "I")
        ' The limit, company and employee figures come from the purchase form's controls, not from
        ' wwsNew(81) to (83).
        EL = EL + 1 : wwsNew(EL) = "Nova Data Limite........: " & FrmComprarx.lblDataLimite2.Text
        EL = EL + 1 : wwsNew(EL) = "Qtd de Empresas.........: " & FrmComprarx.txtEmpresas.Text
        EL = EL + 1 : wwsNew(EL) = "Qtd de Funcionários.....: " & FrmComprarx.txtFuncionarios.Text
        EL = EL + 1 : wwsNew(EL) = ""

        ' wwsNew(20) holds the purchase code that the client must quote when paying.
        EL = EL + 1 : wwsNew(EL) = "CÓDIGO DE COMPRA .......= " & wwsNew(20)

        EL = EL + 1 : wwsNew(EL) = ""
        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "Orientação para Pagamento"
        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "Opção 1:  Nosso PIX é o CNPJ:  00.000.000/0000-00"
        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "Opção 2:  UOL PAGSEGURO:   https://pagseguro.uol.com.br"
        EL = EL + 1 : wwsNew(EL) = ""
        EL = EL + 1 : wwsNew(EL) = "          Pelo UOL PagSeguro você pode pagar por boleto ou depósito em conta ou cartão de crédito inclusive parcelando"
        EL = EL + 1 : wwsNew(EL) = "          1 - Caso seja a primeira vez faça seu cadastro no UOL PagSeguro.  É "
        EL = EL + 1 : wwsNew(EL) = "          Copie o CÓDIGO DE COMPRA acima e cole no campo REFERENCIA no seu UOL PAGSEGURO para que possamos mandar a sua"
        EL = EL + 1 : wwsNew(EL) = "          a sua senha de liberação"
        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "Opção 3:  Deposite o Valor de R$ " + FrmComprarx.lblValor2.Text + " no Banco do Brasil Agencia 0000-0  Conta: 00000-0"
        EL = EL + 1 : wwsNew(EL) = "          em nome de RENSATOR COMPUTAÇÃO E SISTEMAS LTDA  CNPJ 00.000.000/0000-00 e mande um email para "
        EL = EL + 1 : wwsNew(EL) = "          suporte@empresa.example com o seu CÓDIGO DE COMPRA."
        EL = EL + 1 : wwsNew(EL) = ""
        EL = EL + 1 : wwsNew(EL) = "Opção 4:  Mande um email para suporte@empresa.example com o seu CÓDIGO DE COMPRA que retornaremos com um boleto"
        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = "Obrigado por escolher o Lannelor"
        EL = EL + 1 : wwsNew(EL) = ""

        EL = EL + 1 : wwsNew(EL) = FrmComprarx.LinkLabel1.Text

        Dim s As Int16 = EL
        ' Same record-per-line output as the license file. No confirmation is asked before
        ' writing.
        For k As Int16 = 1 To s
            MemoTXT.LinhaMemo = wwsNew(k)
            MemoTXT.Final = vbNewLine
            FilePut(30, MemoTXT)
        Next
        FileClose(30)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub

    Sub Gravacao_Troca_Matriculas()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Sr_Gravacao: Gravacao_Troca_Matriculas"

        ' Str turns the old (ww1(80)) and new (ww1(82)) numbers into text for the SQL. For a
        ' positive number it adds a leading space, which the SQL accepts.
        wwsNew(80) = Str(ww1(80))
        wwsNew(82) = Str(ww1(82))

        Frm200_Mensagem1("Aguarde:  Trocando a Matrícula " + wwsNew(80) + " para " + wwsNew(82))

        ' Each UPDATE moves every row of one table from the old registro to the new one. The
        ' tables are updated one statement at a time in this order.
        SQLTEXTO = "UPDATE tabcad SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabreg SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabmov SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabtotal SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabdep SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabdepd", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabfix SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabfix", "FOLHAnnn")

        SQLTEXTO = "UPDATE tablog SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tablog", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabmemo SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn")

        SQLTEXTO = "UPDATE tabpensao SET registro = " + wwsNew(82) + " WHERE registro = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabpensao", "FOLHAnnn")

        ' In this table the employee number is stored in codigo1 rather than registro.
        SQLTEXTO = "UPDATE tabesocial SET codigo1 = " + wwsNew(82) + " WHERE codigo1 = " + wwsNew(80)
        Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn")

        ww1s = "Troca de Matricula: " & wwsNew(80) & " para " & wwsNew(82)
        ' The log entry is recorded under the new number, because the old one no longer exists
        ' after the updates.
        Call Gravacao_LOG(wwTimer3x, Val(wwsNew(82)), ww1s)

        Frm200_Mensagem2()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub

    Public Sub Gravacao_NIS_Caixa()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_NIS_Caixa"

        Dim k As Int16 = 0

        ' Sizes the progress bar to the ELselREG selected employees that the loop walks.
        Pbar1_Prepara(ELselREG)

        ContaREG = 0
        ERRO = ""

        ' The file is produced by three kinds of call: one header, one detail per employee after
        ' that employee's record is loaded, and one trailer.
        Gravacao_NIS_Caixa_Registros("HEADER")
        For k = 1 To ELselREG
            Pbar1_Rotina()
            Leitura_TABCAD_1REG(mselREG(k))
            Gravacao_NIS_Caixa_Registros("DETALHE")
            ' A detail call that sets ERRO to "E" stops the loop early. The trailer is still
            ' written and the file is still closed.
            If ERRO = "E" Then
                Exit For
            End If
        Next k
        Gravacao_NIS_Caixa_Registros("TRAILER")

        ' File number 30 is closed here once the trailer is done.
        FileClose(30)
        Load_Frm200()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub
    End Sub

End Module
