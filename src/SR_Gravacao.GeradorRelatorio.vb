' Saves report-generator or file-generator definitions, and payslip messages, into the database.
' The first routine reads the FrmGeraRx form. When Novo is 0 it first deletes the stored rows for
' the report number. It then inserts one tabtab row per setting; all rows share the zero-padded
' report number as codigo and are told apart by the nome codes 01 to 08. The message routine fills
' the shared wTabReg_ variables from Frm400x and calls Gravacao_TabREG once per target, with
' selected employees taking priority over cost centers crossed with work locations. Each routine
' pushes its name onto LocalPro through ELLocal on entry, pops it on exit, and writes a log line
' through Gravacao_LOG.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing.Color
Imports System.Data.OleDb



Partial Module SR_Gravacao


    ''' <summary>
    ''' Writes every setting of the report open in FrmGeraRx as separate tabtab rows under table
    ''' number TabTab and codigo equal to nRelatorio padded by ZeroAntes; each insert goes through
    ''' Gravacao_BANCODADOS.
    ''' </summary>
    Public Sub Gravacao_Gerador_Relatorio(ByVal nRelatorio As Integer)

        Dim Alfa As String = ""
        Dim bBranco As String = ""
        Dim Espacos As String = " "

        ' Records this routine's name in LocalPro at the next ELLocal depth; the decrement at the
        ' end undoes it.
        ELLocal += 1
        LocalPro(ELLocal) = "Gravacao_Gerador_Relatorio"


        ' A report number of 0 is stored as report 1.
        If nRelatorio = 0 Then
            nRelatorio = 1
        End If
        wws(1) = Str(AcessoFixo_TabUSU)


        ' TabTab picks the tabtab table number: 110 for report definitions, 111 for file
        ' definitions. Any other Opcao leaves TabTab at its previous value.
        If Opcao = "GERADOR_RELATORIOS" Then
            TabTab = 110
        End If

        If Opcao = "GERADOR_ARQUIVOS" Then
            TabTab = 111
        End If

        ' apagar os registos anteriores

        If Novo = 0 Then

            ' When editing, all existing rows of this report are deleted, so the inserts below
            ' rebuild the full set instead of adding duplicates. The delete runs only if the
            ' Leitura_TABTAB lookup returned rows in xTabTab.
            Acesso_TABTAB = 0
            Leitura_TABTAB("", "acesso")
            If xTabTab.Rows.Count > 0 Then

                ZeroAntes(nRelatorio, 6)
                wwsNew(1) = CampoZero
                wwsNew(1) = xRow_TABTAB("codigo")

                SQLTEXTO = "DELETE FROM tabtab WHERE tabela = " + Str(TabTab) + " AND codigo = '" + CampoZero + "'"
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

            End If

        End If

        ' Novo / Alterar Cabeçalho / tabtab

        ZeroAntes(nRelatorio, 6)
        ' The code reads CampoZero right after ZeroAntes. That value becomes the codigo shared by
        ' every row inserted below.
        wwsNew(1) = CampoZero
        wwsNew(2) = "01"
        wwsNew(3) = FrmGeraRx.txtCabecalho.Text

        ' Single quotes in the text are doubled so they stay inside the SQL string literal.
        SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

        ' Novo / Alterar a Classificacao

        wwsNew(2) = "02"
        wwsNew(3) = FrmGeraRx.lblCla2.Text

        SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

        ' Novo / Alterar a Data da Elaboracao

        wwsNew(2) = "03"
        Alfa = FrmGeraRx.txtDataBase.Text

        Texto_Numero(Alfa)
        ' Reorders the digits returned in CampoNumero. Characters 5 to 8 come first, then 3 to 4,
        ' then 1 to 2, so 12345678 is stored as 56783412.
        wwsNew(3) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

        ' Novo / Alterar as Colunas a Mostrar

        With FrmGeraRx

            Dim conta3 As Integer = .ListCampos.Items.Count - 1

            For z1 = 0 To conta3

                ' Both lists are moved to the same index so .Text reads the matching pair.
                ' ListEspaco must hold at least as many items as ListCampos, or assigning
                ' SelectedIndex raises an exception.
                .ListCampos.SelectedIndex = z1
                .ListEspaco.SelectedIndex = z1

                ' For COLUNA and VALOR items, the row is coded 44-NNN, where NNN comes from
                ' ZeroAntes applied to the trimmed length of characters 15 to 34 of the item. Only
                ' that substring is stored, so an item whose characters 15 onward read "ABC" gets
                ' a length of 3.
                If Mid(.ListCampos.Text, 1, 6) = "COLUNA" Then

                    ZeroAntes(Len(RTrim(Mid(.ListCampos.Text, 15, 20))), 3)
                    wwsNew(2) = "44" & "-" & CampoZero
                    wwsNew(3) = Mid(.ListCampos.Text, 15, 20)

                ElseIf Mid(.ListCampos.Text, 1, 6) = "VALOR " Then

                    ZeroAntes(Len(RTrim(Mid(.ListCampos.Text, 15, 20))), 3)
                    wwsNew(2) = "44" & "-" & CampoZero
                    wwsNew(3) = Mid(.ListCampos.Text, 15, 20)

                Else

                    ' Other items are coded 04-NNN, with NNN taken from the numeric value of the
                    ' paired ListEspaco item, and the whole item text is stored.
                    ZeroAntes(Val(.ListEspaco.Text), 3)
                    wwsNew(2) = "04" & "-" & CampoZero
                    wwsNew(3) = .ListCampos.Text

                End If

                SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

            Next z1

        End With

        ' Novo / Alterar os Espaços a Mostrar

        With FrmGeraRx

            ' Clears the ListCampos selection left by the column loop.
            .ListCampos.SelectedIndex = -1

            Dim conta3 As Integer = .ListEspaco.Items.Count - 1

            For z1 = 0 To conta3

                .ListEspaco.SelectedIndex = z1

                ' Each spacing value gets its own row with nome 05. The values keep their list
                ' order, and several rows share the same nome.
                wwsNew(2) = "05"
                wwsNew(3) = .ListEspaco.Text

                SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

            Next z1


        End With

        ' Novo / Alterar os Filtros 

        With FrmGeraRx


            ' ler os casos 
            .ListEspaco.SelectedIndex = -1

            Dim conta3 As Integer = .ListFiltros.Items.Count - 1

            For z1 = 0 To conta3

                .ListFiltros.SelectedIndex = z1

                ' Each filter line becomes a row with nome 06, in list order.
                wwsNew(2) = "06"
                wwsNew(3) = .ListFiltros.Text

                SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

            Next z1


        End With

        ' Novo / Alterar os Espaco e Similares

        Alfa = ""

        ' For file output, the checkboxes are tested in order, so if several are checked the last
        ' one wins and Alfa holds "4" when chkTXT4 is set. If none is checked, Alfa stays empty.
        If Opcao = "GERADOR_ARQUIVOS" Then

            If FrmGeraRx.chkTXT1.Checked = True Then

                Espacos = ""
                Alfa = "1"

            End If

            If FrmGeraRx.chkTXT2.Checked = True Then

                Espacos = " "
                Alfa = "2"

            End If

            If FrmGeraRx.chkTXT3.Checked = True Then

                Espacos = ","
                Alfa = "3"

            End If

            If FrmGeraRx.chkTXT4.Checked = True Then

                Espacos = ";"
                Alfa = "4"

            End If

        ElseIf Opcao = "GERADOR_RELATORIOS" Then

            ' For reports, Alfa starts with the spacing text and gets one S or N per checkbox in a
            ' fixed order: zero, page, month/year header, blank line, dash line, landscape. For
            ' example, spacing 3 with only the first and fourth boxes checked gives "3SNNSNN".
            Espacos = Space(Val(FrmGeraRx.txtEspacoEntre.Text))
            Alfa = FrmGeraRx.txtEspacoEntre.Text

            If FrmGeraRx.chkZero.Checked = True Then
                Alfa = Alfa + "S"
            Else
                Alfa = Alfa + "N"
            End If

            If FrmGeraRx.chkPagina.Checked = True Then
                Alfa = Alfa + "S"
            Else
                Alfa = Alfa + "N"
            End If

            If FrmGeraRx.chkCabecMesAno.Checked = True Then
                Alfa = Alfa + "S"
            Else
                Alfa = Alfa + "N"
            End If


            If FrmGeraRx.chkLinhaBranco.Checked = True Then
                Alfa = Alfa + "S"
            Else
                Alfa = Alfa + "N"
            End If

            If FrmGeraRx.chkLinhaTracos.Checked = True Then
                Alfa = Alfa + "S"
            Else
                Alfa = Alfa + "N"
            End If

            If FrmGeraRx.chkPaisagem.Checked = True Then
                Alfa = Alfa + "S"
            Else
                Alfa = Alfa + "N"
            End If


        End If

        wwsNew(2) = "07"
        wwsNew(3) = Alfa

        SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

        ' Novo / Alterar o Cabecalho Sim Ou Não

        wwsNew(2) = "08"
        If FrmGeraRx.chkCabec.Checked = True Then
            ' The stored text begins with S or N, which is the flag itself.
            wwsNew(3) = "S=Sim - 1a Linha com Nome dos Campos"
        Else
            wwsNew(3) = "N=Não - 1a Linha com Nome dos Campos"
        End If

        SQLTEXTO = "INSERT INTO tabtab (tabela, codigo, nome, textomemo) VALUES ('" & Str(TabTab) & "','" & wwsNew(1) & "','" & wwsNew(2) & "','" & Replace(wwsNew(3), "'", "''") & "')"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

        ' Escrever o LOG

        If Novo = 1 Then
            ' Novo equal to 1 marks a new report; any other value is logged as an alteration.
            Alfa = "Novo Relatorio Gerado: "
        Else
            Alfa = "Relatorio Gerado Alterado: "
        End If

        Alfa = Alfa & FrmGeraRx.txtCabecalho.Text
        Gravacao_LOG(wwTimer3x, 0, Alfa)


        ELLocal -= 1
        ' Keeps the depth counter from going negative if the pushes and pops are unbalanced.
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub


    Public Sub Gravacao_LOGIN_Cliente()

    End Sub

    Public Sub Gravacao_LOGOUT_Cliente()

    End Sub

    ''' <summary>
    ''' Saves one payslip message record per target through Gravacao_TabREG, reusing the wTabReg_
    ''' fields set here. Only wTabReg_Registro, wTabReg_campotxt16 and wTabReg_Ref2 change between
    ''' calls.
    ''' </summary>
    Public Sub Gravacao_Mensagem_Contracheque()

        Dim Contador As Integer
        Dim i1 As Integer
        Dim i2 As Integer


        ELLocal += 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Mensagem_Contracheque"

        ' nOS is read into wTabReg_OS after Ordem_Servico has run.
        Ordem_Servico()

        wTabReg_OP1 = 11
        wTabReg_OP2 = 1
        ' The hour and minute come from characters 12-13 and 15-16 of the current date-time
        ' converted to a string, so the result follows the system date format.
        wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
        wTabReg_data1i = "0"
        wTabReg_data2i = "0"
        wTabReg_data1f = "0"
        wTabReg_data2f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"

        Texto_Numero(RTrim(Frm400x.lbl407b.Text))

        ' Moves the first two digits to the end. For example, CampoNumero "123456" gives "3456" &
        ' "12", which is 345612.
        wTabReg_Ref1 = Val(Mid(CampoNumero, 3, 4) & Mid(CampoNumero, 1, 2))
        wTabReg_Ref3 = 0
        wTabReg_campotxt24 = Mid(Frm400x.lbl408b.Text, 1, 24)

        wTabReg_Registro = 0
        wTabReg_Motivo = 0

        wTabReg_Comentario = Frm400x.lbl409b.Text

        wTabReg_OS = nOS

        ' quando tem algum empregado selecionado tem que gravar dessa forma

        If ELselREG > 0 Then

            wTabReg_campotxt16 = "0"
            wTabReg_Ref2 = 0

            ' Selected employees take priority: one record per mselREG entry, indices 1 to
            ' ELselREG. The GoTo then skips the cost-center and work-location branches and their
            ' log.
            For i1 = 1 To ELselREG

                wTabReg_Registro = mselREG(i1)
                Gravacao_TabREG()

            Next i1

            ww1s = Str(ELselREG) & " Mensagem para Contracheque gravada."
            ww1s = ww1s & "  Para serem impressas ate " & Frm400x.lbl407b.Text & " quando: " & Frm400x.lbl408b.Text & ". Texto da Mensagem: " & Frm400x.lbl409b.Text

            Gravacao_LOG(wwTimer3x, 0, ww1s)

            GoTo nextverifica

        End If

        ' quando nao tem nehum empregado selecionado tem que gravar dessa forma


        Contador = 0
        wTabReg_Registro = 0

        ' With no cost center and no work location selected, a single record is written with zero
        ' references.
        If ELcc = 0 And ELselLT = 0 Then

            wTabReg_Ref2 = 0
            wTabReg_campotxt16 = "0"

            Contador += 1
            Gravacao_TabREG()

        End If

        If ELcc > 0 Then

            ' Cost centers are crossed with work locations, so ELcc = 2 and ELselLT = 3 give 6
            ' records and Contador = 6. With no locations, each center gets one record with Ref2 =
            ' 0.
            For i1 = 1 To ELcc

                wTabReg_campotxt16 = mselCC(i1)

                If ELselLT > 0 Then

                    For i2 = 1 To ELselLT

                        wTabReg_Ref2 = mselLT(i2)

                        Contador += 1
                        Gravacao_TabREG()

                    Next i2

                Else

                    Contador += 1
                    wTabReg_Ref2 = 0
                    Gravacao_TabREG()

                End If

            Next i1

        Else

            ' With only work locations selected, each one gets a record whose campotxt16 is set to
            ' an empty string rather than "0".
            If ELselLT > 0 Then

                For i1 = 1 To ELselLT

                    wTabReg_campotxt16 = ""
                    wTabReg_Ref2 = mselLT(i1)

                    Contador += 1
                    Gravacao_TabREG()

                Next i1

            End If

        End If

        ' Contador counts the Gravacao_TabREG calls made in the non-employee branches, so the log
        ' reports the number of records written.
        ww1s = Str(Contador) & " Mensagem para Contracheque gravada."
        If ELcc > 0 Then
            ww1s = ww1s & Str(ELcc) & " Centro(s) de Custo(s)"
        End If
        If ELselLT > 0 Then
            ww1s = ww1s & Str(ELselLT) & " Local(is) de Trabalho(s)"
        End If
        Gravacao_LOG(wwTimer3x, 0, ww1s)


nextverifica:


        ELLocal -= 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub


End Module
