' Builds the eSocial S-2200 admission XML batch for the current payroll. It filters the queued
' layout-2200 rows in tabesocial, loads each accepted employee into xRow_CAD and writes one
' evtAdmissao event per employee through a single XmlTextWriter, adding a line to mWW for each
' event. Validation problems show a message and raise Erro_s2200, but writing carries on, so the
' file is judged only after the loop. At the end the file is kept, deleted or held back, depending
' on the error count, the number of events written and whether table layouts were produced in the
' same run. Much of the data passes through module-level state that helper routines fill
' (xRow_CAD, xRow_REG, wwsNew, CampoZero), so the order of calls matters.
Imports System.Xml

Partial Module SR_eSocial_2022


    ''' <summary>
    ''' Takes no arguments. Its inputs are module state: the layout filter, the selection in
    ''' mselREG/ELselREG, the output path Arquivo, the payroll FolhaUSU and the phase eSocial_Fase.
    ''' Its results are Contador_2200, Erro_s2200, the XML file at Arquivo and the entries appended
    ''' to mWW.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S2200_Admissao()

        ' ELLocal and LocalPro work as a stack of routine tags. The early return at 28 and the
        ' normal exit at 1094 both pop it, and the clamp at 1096 keeps the depth from going below
        ' zero.
        ELLocal += 1
        LocalPro(ELLocal) = "eS_2200_001"

        Dim x2 As Short
        Dim x3 As Short
        Dim i As Integer
        Dim j As Short
        Dim prim As Short
        Dim Proc As Short
        Dim eTem_Remessa_Antes As Short
        Dim z1 As Short
        Dim Acesso_TabCAD_ANTERIOR As Integer
        Dim Data_ANTERIOR_Admissao As String

        ' Erro_s2200 builds up over every employee in this run and is tested only once, after the
        ' loop, to decide whether the file is rejected.
        Erro_s2200 = 0


        ' A filter of 0 generates every layout and 2200 generates only this one. Any other value
        ' leaves at once with Contador_2200 at 0, so callers see no S-2200 events.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2200 Then

            ELLocal -= 1
            Contador_2200 = 0

            Exit Sub

        End If

        Cabec0 = 0
        ELmLinhas = 0

        Cabec1 = "eSocial - s2200 - Cadastro Funcionarios"
        Cabec2 = ""
        Cabec3 = "*"

        Frm200x.lblAguarde.Refresh()
        SubRot.Frm200_Mensagem1("Aguarde:  Montando os Arquivos XML de Remessa S2200 - Inclusão Funcionários")

        ' This call leaves a parameter row in xRow_REG. A "1" at character 12 of campotxt16 turns
        ' on eSocial_Construtora, which this routine can set but never clears.
        Call eSocial_Leitura_Tabreg_op1_101()

        If Mid(xRow_REG("campotxt16"), 12, 1) = "1" Then
            eSocial_Construtora = 1
        End If

        db_Flag = 0

        Contador_2200 = 0
        Contador_9991 = 0

        wwsNew(1) = ""

        ' eTry holds a progress marker that is updated as the routine advances, so the last stored
        ' value shows how far it got.
        eTry = 2200100

        Call Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2200", 1, "1")

        eTry = 2200101

        ' With exactly one selected registration, the queue is read for mselREG(1), newest first.
        ' Otherwise every queued 2200 row is read in codigo1 order, which keeps repeated rows for
        ' the same employee next to each other so the check at 97 can drop them.
        If ELselREG = 1 Then
            Leitura_TabeSocial("0", "2200", mselREG(1), "0", "", 0, "acesso DESC")
        Else
            Leitura_TabeSocial("0", "2200", 0, "0", "", 0, "codigo1")
        End If

        ' Mid from position 4 for seven characters turns a dd/mm/yyyy start date into mm/yyyy for
        ' the warning.
        MsgBox("Somente serão enviados CADASTROS do Mes " & Mid(FolhaUSU_DataI_Barras, 4, 7), MsgBoxStyle.Information, "Aviso 12494:  Lannelor - eSocial")

        ' One writer stays open for the whole loop, so each employee's elements must be fully
        ' closed before the next employee starts. Passing Nothing as the encoding makes
        ' XmlTextWriter write UTF-8.
        Dim w As New XmlTextWriter(Arquivo, Nothing)

        eTry = 2200110
        eSocial_XML_Cabecalho_EnviarLoteEventos(w, "2")
        nTABeSocial = 0

        Dim CategoriaWorker As Short

        ' Each queued row passes a chain of tests that can only lower Proc from 1 to 0: payroll
        ' match, release check, repeat of the previous employee, explicit selection, excluded
        ' categories, missing or out-of-range category, and client exclusions. Only a row that
        ' ends with Proc = 1 produces an event.
        For i = 0 To xTabeSocial.Rows.Count - 1

            xRow_eSocial = xTabeSocial.Rows.Item(i)

            Proc = 0
            y = 0

            If FolhaUSU = xRow_eSocial("folha") Then
                Proc = 1
            End If

            If Proc = 1 Then
                Proc = SR_Funcoes.Funcao_eSocial_Remessa_Liberada()
            End If

            If Proc = 1 Then

                ' Acesso_TabCAD_ANTERIOR holds the registration of the last event written (set at
                ' 1049). A second queue row in a row for the same employee is therefore skipped
                ' instead of becoming a duplicate event.
                If xRow_eSocial("codigo1") = Acesso_TabCAD_ANTERIOR Then
                    Proc = 0
                End If

                eTry = 223344

                If Proc = 1 Then
                    ' When registrations were picked, a row survives only if its codigo1 is among
                    ' mselREG(1) to mselREG(ELselREG). With no selection, Proc is left as it was.
                    If ELselREG > 0 Then
                        Proc = 0
                        For prim = 1 To ELselREG
                            If mselREG(prim) = xRow_eSocial("codigo1") Then
                                Proc = 1
                                Exit For
                            End If
                        Next
                    End If
                End If

                eTry = 2200208

                If Proc = 1 Then

                    db_Flag = 0

                    ' Loads the employee into xRow_CAD. Every later field of the event is read
                    ' from this row, so it must be loaded before the category tests.
                    SR_Leitura.Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))

                    eTry = 2200210

                    eTry = 2200214
                    ' Categories 722 and 901 are dropped silently, with no message and no error
                    ' count.
                    If xRow_CAD("esocial_tab01_categoriaw") = 722 Then
                        Proc = 0
                    End If
                    If xRow_CAD("esocial_tab01_categoriaw") = 901 Then '14860 E28
                        Proc = 0
                    End If
                    eTry = 2200216

                End If

                If Proc = 1 Then

                    ' A null category, or any category from 701 upward except 999999, is rejected
                    ' with a message naming the employee. Neither case raises Erro_s2200, so the
                    ' rest of the batch can still be sent.
                    If xRow_CAD.IsNull("esocial_tab01_categoriaw") Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Categoria NAO Informada" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12390 - Lannelor - eSocial")
                        Proc = 0
                    Else
                        If xRow_CAD("esocial_tab01_categoriaw") >= 701 And xRow_CAD("esocial_tab01_categoriaw") <> 999999 Then
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            MsgBox("Categoria > 700 enviar pelo s2300" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12390 - Lannelor - eSocial")
                            Proc = 0
                        End If
                    End If

                End If



                '==============================================
                '== Trecho especifico de um Cliente

                If F10CliN = 690 Then
                    ' For client 690, a fixed list of registrations is never sent, whatever the
                    ' queue holds.
                    w1 = xRow_eSocial("codigo1")

                    If w1 = 14822 Or w1 = 26943 Or w1 = 25816 Then
                        Proc = 0
                    End If

                    If w1 = 26514 Or w1 = 7111 Or w1 = 9555 Then
                        Proc = 0
                    End If

                    If w1 = 20483 Or w1 = 11678 Then
                        Proc = 0
                    End If

                    If w1 = 18030 Then
                        Proc = 0
                    End If

                    If w1 = 26943 Or w1 = 9555 Or w1 = 26514 Then
                        Proc = 0
                    End If

                End If


                ' This test runs on every queue row, before Proc is looked at. Once 50 events have
                ' been written, the next row of any kind ends the loop with a warning, and the
                ' remaining employees wait for another run. With 60 eligible employees, 50 are
                ' written and the 51st row stops the loop.
                If Contador_2200 = 50 Then
                    Call MSGBOX_ROTINA("5000", "Layout 2200 - Cadastro de Funcionários")
                    Call EvitaDUP_Aviso_em_Processamento(0, "")
                    Exit For
                End If


                '====================================================================
                '== 2021
                '===================================================================

                Dim eTem_Remessa_5000_ANTES As Short = 0


                eTem_Remessa_Antes = 0


                If Proc = 1 Then
                    ' When an earlier S-2200 receipt is found, the user chooses between a
                    ' retification and a new original event. Yes sets eTem_Remessa_Antes to 1; the
                    ' default button is No, which keeps the original.
                    If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, xRow_CAD("registro"), 0, "") = True Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Resposta = MsgBox("Encontramos Recibo do s2200 para este Funcionário" & vbLf & vbLf & "Você deseja enviar uma RETIFICAÇÃO do s2200?" & vbLf & vbLf & "Funcionário: " & CampoZero & "-" + xRow_CAD("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                        If Resposta = vbYes Then
                            eTem_Remessa_Antes = 1
                        End If
                    End If
                End If

            End If


            nTABeSocial = 0

            If Proc = 1 Then

                ' HojeInvertido is compared as yyyymmdd text, so this block runs only before the
                ' cutoff. It deletes queued 2205 and 2206 rows for this employee, except in the
                ' listed client cases.
                If HojeInvertido < "20181231" Then
                    If F10CliN = 690 Or (F10CliN = 1913 And xRow_EMP("codigo") = 1) Then
                        'Nao apagar
                    Else
                        'Antes de 2019 os cadastros 2205 e 2206 eram iguais pois nao tinham data efeito no 2205
                        Dim xApaga3 As Short = 0
                        w1s = "2205"
                        SQLTEXTO = "DELETE FROM tabesocial WHERE layout = '" & w1s & "' AND codigo1 = " & Str(xRow_CAD("registro"))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn")
                        w1s = "2206"
                        SQLTEXTO = "DELETE FROM tabesocial WHERE layout = '" & w1s & "' AND codigo1 = " & Str(xRow_CAD("registro"))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn")
                    End If
                End If

                eTry = 2200300

                Call ZeroAntes(xRow_CAD("registro"), 6)
                Call Frm200_Mensagem1(CampoZero & " - " & xRow_CAD("nome"))

                'Data_ANTERIOR_Admissao recebe a data que o funcionário era último registrado na empresa anterior

                Data_ANTERIOR_Admissao = xRow_CAD("dataadmissao")
                ' When datatransf is present and above zero, the transfer date replaces the
                ' admission date in Data_ANTERIOR_Admissao. A null or zero datatransf keeps the
                ' admission date. This value later decides tpAdmissao and cadIni, and whether an
                ' open leave is reported.
                If xRow_CAD.IsNull("datatransf") Then
                Else
                    If Val(xRow_CAD("datatransf")) > 0 Then
                        Data_ANTERIOR_Admissao = xRow_CAD("datatransf")
                    End If
                End If

                w.WriteStartElement("evento")

                eTry = 2200100
                ' Contador_2200 counts only events actually written and feeds eSocial_Gerador_ID,
                ' so each event gets its own eSocial_ID. That Id goes on both evento and
                ' evtAdmissao and into mWW. Contador_9991 is raised in step with it.
                Contador_2200 += 1

                Contador_9991 += 1
                Call eSocial_Gerador_ID(Contador_2200)

                w.WriteAttributeString("Id", eSocial_ID)

                w.WriteStartElement("eSocial")
                w.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtAdmissao/v_S_01_02_00")

                w.WriteStartElement("evtAdmissao")
                w.WriteAttributeString("Id", eSocial_ID)

                '====================================================================
                '== ideEvento
                '===================================================================

                w.WriteStartElement("ideEvento")

                ' indRetif 1 marks an original event. indRetif 2 marks a retification and must
                ' carry nrRecibo, which is taken from the resultado field of xRow_eSocial2.
                If eTem_Remessa_Antes = 0 Then
                    w.WriteElementString("indRetif", "1")
                Else
                    w.WriteElementString("indRetif", "2")
                    w.WriteElementString("nrRecibo", xRow_eSocial2("resultado"))
                End If

                w.WriteElementString("tpAmb", eSocial_Ambiente)
                nTABeSocial = 0

                w.WriteElementString("procEmi", "1")
                w.WriteElementString("verProc", Versao_Prog)

                w.WriteEndElement()

                '======================================
                'Novo 2018
                '
                wwsNew(1) = "2200"
                ' wwsNew(1) is a scratch slot that many helpers here reuse. It holds the layout
                ' number when the employer identification block is written and is overwritten
                ' again at 298.
                Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(w)


                '====================================================================
                '== Trabalhador
                '===================================================================

                w.WriteStartElement("trabalhador")
                w.WriteElementString("cpfTrab", xRow_CAD("cpf"))

                ' EvitaDUP_Nome_40_Posicoes leaves the worker name in wwsNew(1), and nmTrab reads
                ' it at once, before any other helper reuses the slot.
                Call EvitaDUP_Nome_40_Posicoes()


                w.WriteElementString("nmTrab", RTrim(wwsNew(1)))
                w.WriteElementString("sexo", xRow_CAD("sexo"))

                '2/8/2017 - passo a usar Tabela Nova
                w1s = xRow_CAD("raca")

                ' Maps the stored race code to racaCor, with 6 for any code not listed. For
                ' example, raca 8 gives 3, raca 1 gives 5 and raca 5 gives 6.
                wwsNew(1) = "6"
                If w1s = "2" Then wwsNew(1) = "1"
                If w1s = "4" Then wwsNew(1) = "2"
                If w1s = "8" Then wwsNew(1) = "3"
                If w1s = "6" Then wwsNew(1) = "4"
                If w1s = "1" Then wwsNew(1) = "5"

                w.WriteElementString("racaCor", wwsNew(1))


                w.WriteElementString("estCiv", xRow_CAD("estadocivil"))

                Call ZeroAntes(xRow_CAD("grauinstrucao"), 2)
                w.WriteElementString("grauInstr", CampoZero)

                w.WriteStartElement("nascimento")

                ' Dates are stored as yyyymmdd text. Mid takes characters 1-4, 5-6 and 7-8 and
                ' joins them with hyphens into yyyy-mm-dd. Every date element below uses the same
                ' conversion.
                w.WriteElementString("dtNascto", Mid(xRow_CAD("datanascimento"), 1, 4) + "-" + Mid(xRow_CAD("datanascimento"), 5, 2) + "-" + Mid(xRow_CAD("datanascimento"), 7, 2))

                CategoriaWorker = xRow_CAD("nacionalidade")

                ' Nationality 10 writes 105 for both country elements without a lookup. Any other
                ' nationality reads the newest TabREG type 223 record and writes its ref1 as three
                ' digits, so 63 becomes 063. If no record exists, a message appears, both elements
                ' are left out and Erro_s2200 is not raised.
                If CategoriaWorker = 10 Then
                    w.WriteElementString("paisNascto", "105")
                    w.WriteElementString("paisNac", "105")
                Else
                    Call Leitura_TabREG(xRow_CAD("registro"), 1, 223, "", "", "", "", "", "", "", "", "", "acesso DESC")
                    If xTabREG.Rows.Count = 0 Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Problema na NACIONALIDADE " & Str(CategoriaWorker) & " Avise ao SUPORTE" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
                    Else
                        xRow_REG = xTabREG.Rows.Item(0)
                        w1s = Format(xRow_REG("ref1"), "000")
                        w.WriteElementString("paisNascto", w1s)
                        w.WriteElementString("paisNac", w1s)
                    End If
                End If

                w.WriteEndElement()

                '====================================================================
                '== end
                '===================================================================

                w.WriteStartElement("endereco")

                w.WriteStartElement("brasil")

                ' The wwsNew slots read below are filled by this address routine: 92 is the street
                ' type, 91 the full street text, 2 the number, 3 the complement, 4 the district, 6
                ' the postal code, 95 the city code and 7 the state. eSocial_Logradouro then turns
                ' the type into wwsNew(1), where a blank value fails the check that follows.
                Leitura_Unica_TABREG6 = 2

                Call Linha_Endereco_Tabreg(1)
                wwsNew(1) = wwsNew(92)
                Call eSocial_Logradouro()

                If RTrim(wwsNew(1)) = "" Then

                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Endereço: TIPO LOGRADOURO ERRADO - Faça Correção Menu 1-2-4-E" & vbLf & vbLf & "Arquivo para eSocial NÃO vai ser Gerado" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")

                    Erro_s2200 = Erro_s2200 + 1

                End If

                ' Address problems raise Erro_s2200, but the element is still written and the loop
                ' goes on, so one pass reports every problem for every employee before the file is
                ' rejected at the end.
                If Len(RTrim(wwsNew(91))) < 4 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Endereço: NOME LOGRADOURO INCOMPLETO - Faça Correção Menu 1-2-4-E" & vbLf & vbLf & "Arquivo para eSocial NÃO vai ser Gerado" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")

                    Erro_s2200 = Erro_s2200 + 1

                End If

                w.WriteElementString("tpLograd", wwsNew(1))

                ' dscLograd removes the street-type prefix from the full street text: with a
                ' three-character type in slot 92, Mid starts at character 4 and Trim cleans the
                ' rest. Troca_Cedilha_Acento returns its result in wwsNew(1), so tpLograd has to
                ' be written before this call.
                Call Troca_Cedilha_Acento(Trim(Mid(wwsNew(91), Len(RTrim(wwsNew(92))) + 1, 50)))
                w.WriteElementString("dscLograd", Trim(wwsNew(1)))

                ' Blank, SN, 0 and 00 all become S/N, which is written as SN. Anything else is
                ' judged by Val: 12A gives 12 and is written unchanged, while ABC gives 0 and is
                ' flagged but still written.
                If Trim(wwsNew(2)) = "" Then
                    wwsNew(2) = "S/N"
                End If

                If Trim(wwsNew(2)) = "SN" Then
                    wwsNew(2) = "S/N"
                End If

                If Trim(wwsNew(2)) = "0" Or Trim(wwsNew(2)) = "00" Then
                    wwsNew(2) = "S/N"
                End If

                If Val(wwsNew(2)) = 0 And RTrim(wwsNew(2)) <> "S/N" Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Endereço: NÚMERO " & wwsNew(2) & " ERRADO - Faça Correção Menu 1-2-4-E" & vbLf & vbLf & "Arquivo para eSocial NÃO vai ser Gerado" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")

                    Erro_s2200 = Erro_s2200 + 1
                    w.WriteElementString("nrLograd", wwsNew(2))
                Else
                    w.WriteElementString("nrLograd", IIf(RTrim(wwsNew(2)) = "S/N", "SN", Trim(wwsNew(2))))
                End If

                ' Only client 690 sends a complement (CASA when empty) and a district (when one is
                ' present). The other clients send neither element.
                If F10Cliente = 690 Then
                    If RTrim(wwsNew(3)) = "" Then
                        wwsNew(3) = "CASA"
                    End If
                    Call Troca_Cedilha_Acento(RTrim(wwsNew(3)))
                    w.WriteElementString("complemento", wwsNew(1))
                    If RTrim(wwsNew(4)) <> "" Then
                        Call Troca_Cedilha_Acento(RTrim(wwsNew(4)))
                        w.WriteElementString("bairro", wwsNew(1))
                    End If
                End If


                ' Texto_NumeroTotal leaves its result in CampoNumero. Any length other than eight
                ' after trimming is flagged, but the value is still written as cep.
                Call Texto_NumeroTotal(wwsNew(6))


                If Len(RTrim(CampoNumero)) <> 8 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Endereço: CEP " & CampoNumero & " errado - Faça Correção Menu 1-2-4-E" & vbLf & vbLf & "Arquivo para eSocial NÃO vai ser Gerado" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                End If

                w.WriteElementString("cep", CampoNumero)

                ' A city code that is not seven characters long is flagged. The city name shown in
                ' the message comes from the TABTAB row found by Acesso_Cidade1 and stays blank
                ' when that key is 0 or has no row.
                If Len(wwsNew(95)) <> 7 Then
                    Acesso_TABTAB = Val(wwsNew(5))
                    Acesso_TABTAB = Acesso_Cidade1
                    wwsNew(21) = ""
                    If Acesso_TABTAB > 0 Then
                        Call Leitura_TABTAB("", "")
                        If xTabTab.Rows.Count > 0 Then
                            xRow_TABTAB = xTabTab.Rows(0)
                            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
                            wwsNew(21) = CampoZero & "-" + xRow_TABTAB("nome")
                        End If
                    End If
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Código da Cidade do Endereço ERRADO = " & wwsNew(95) & vbLf & vbLf & "Cidade = " & wwsNew(21) & vbLf & vbLf & "Faça Correção Menu 1-7-C" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                End If


                w.WriteElementString("codMunic", wwsNew(95))

                ' wwsNew(11) keeps the state as it was before Teste_UF runs, and that copy is
                ' written as uf. Teste_UF signals a bad state by setting ERRO to E.
                wwsNew(11) = wwsNew(7)
                Call Teste_UF(wwsNew(7), "N")
                If ERRO = "E" Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("UF da Cidade do ENDEREÇO ERRADA - Faça Correção Menu 1-2-2" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                End If

                w.WriteElementString("uf", wwsNew(11))

                w.WriteEndElement()

                w.WriteEndElement()


                If F10CliN = 690 And xRow_CAD("registro") = 29769 Then
                    w.WriteStartElement("trabImig")
                    w.WriteElementString("tmpResid", "2")
                    w.WriteElementString("condIng", "7")
                    w.WriteEndElement()
                End If


                '====================================================================
                '== infoDeficiencia
                '===================================================================

                w.WriteStartElement("infoDeficiencia")


                ' Builds a six-character S/N string with S at the position given by the deficiency
                ' code, after removing the 1000 offset that marks quota eligibility. For example,
                ' deficiente 1003 gives NNSNNN, so defVisual (read from position 3) and infoCota
                ' are both S. Deficiente 0 gives all N.
                wwsNew(1) = ""
                w1 = xRow_CAD("deficiente")
                If w1 > 1000 Then
                    w1 = w1 - 1000
                End If

                For z2 = 1 To 6
                    If w1 = z2 Then
                        wwsNew(1) = wwsNew(1) & "S"
                    Else
                        wwsNew(1) = wwsNew(1) & "N"
                    End If
                Next

                w.WriteElementString("defFisica", Mid(wwsNew(1), 1, 1))
                w.WriteElementString("defVisual", Mid(wwsNew(1), 3, 1))
                w.WriteElementString("defAuditiva", Mid(wwsNew(1), 2, 1))
                w.WriteElementString("defMental", Mid(wwsNew(1), 4, 1))
                w.WriteElementString("defIntelectual", Mid(wwsNew(1), 5, 1))
                w.WriteElementString("reabReadap", Mid(wwsNew(1), 6, 1))

                If xRow_CAD("deficiente") > 1000 Then
                    w.WriteElementString("infoCota", "S")
                Else
                    w.WriteElementString("infoCota", "N")
                End If

                w.WriteEndElement()

                ' Only active dependants (situacao A) that are not pensioners are sent. The
                ' relationship code is matched against the first two characters of each mTABTABx
                ' entry loaded for table 501, and characters 4-5 of the matching entry give tpDep.
                Call Leitura_TabDEP(0, xRow_CAD("registro"), "acesso")
                If xTabDEP.Rows.Count > 0 Then
                    Call Preenche_Matriz_TabTabX(501)   'dependentes
                    For z2 = 0 To xTabDEP.Rows.Count - 1
                        xRow_DEP = xTabDEP.Rows(z2)
                        If xRow_DEP("situacao") = "A" And Val(xRow_DEP("pensionista")) = 0 Then
                            w1 = xRow_DEP("relacao")
                            For z3 = 1 To ELtabtabx
                                If w1 = Val(Mid(mTABTABx(z3), 1, 2)) Then
                                    Exit For
                                End If
                            Next
                            w.WriteStartElement("dependente")
                            Call ZeroAntes(w1, 2)
                            wwsNew(1) = Mid(mTABTABx(z3), 4, 2)
                            w.WriteElementString("tpDep", wwsNew(1))

                            'BLOCO NOME
                            wwsNew(90) = RTrim(xRow_DEP("nome"))
                            ' The dependant name starts as the registration name and is replaced
                            ' by the comment of a TabREG type 3 record when one exists. After
                            ' Troca_Cedilha_Acento, the cleaned name is in wwsNew(1), and that is
                            ' what nmDep writes.
                            Call Leitura_TabREG(xRow_DEP("acesso"), "1", "3", "", "", "", "", "", "", "", "", "", "")
                            If xTabREG.Rows.Count > 0 Then
                                xRow_REG = xTabREG.Rows.Item(0)
                                wwsNew(90) = xRow_REG("comentario")
                            End If
                            Call Troca_Cedilha_Acento(wwsNew(90))

                            w.WriteElementString("nmDep", RTrim(wwsNew(1)))
                            w.WriteElementString("dtNascto", Mid(xRow_DEP("datanasc"), 1, 4) + "-" + Mid(xRow_DEP("datanasc"), 5, 2) + "-" + Mid(xRow_DEP("datanasc"), 7, 2))

                            ' A CPF is required when the dependant counts for income tax or tpDep
                            ' is 01. A CPF that fails Digito_CPF is still written. Both a failing
                            ' CPF and a zero CPF raise Erro_s2200 and add a line to mLinhas, with
                            ' the employee name padded to 41 characters so the dependant text
                            ' lines up.
                            If xRow_DEP("descir") = "S" Or Val(Mid(mTABTABx(z3), 4, 2)) = 1 Then
                                If xRow_DEP.IsNull("cpf") Then
                                Else
                                    If Val(xRow_DEP("cpf")) > 0 Then
                                        Call Digito_CPF(xRow_DEP("cpf"), "S")
                                        If ERRO = "E" Then
                                            Call ZeroAntes(xRow_CAD("registro"), 6)
                                            MsgBox("CPF Dependente ERRADO" & vbLf & vbLf & xRow_DEP("nome") & " Altere no Cadastro de Dependentes" & Chr(10) & Chr(10) & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12743 - Lannelor - eSocial")
                                            Call Nova_Linha()
                                            mLinhas(ELmLinhas) = "Registro: " & CampoZero & "-" + Trim(xRow_CAD("nome")) + Space(41 - Len(Trim(xRow_CAD("nome")))) + " Dependente > 12 Anos sem CPF = " & xRow_DEP("nome")
                                            Erro_s2200 = Erro_s2200 + 1
                                        End If
                                        w.WriteElementString("cpfDep", xRow_DEP("cpf"))
                                    Else
                                        'Alterado 2/2019
                                        'Regras a partir de 2019:  Maiores de 12 anos tem que informar o CPF
                                        Call ZeroAntes(xRow_CAD("registro"), 6)
                                        MsgBox("Dependente com mais de 12 ANOS sem CPF" & vbLf & vbLf & xRow_DEP("nome") & " Altere no Cadastro de Dependentes" & Chr(10) & Chr(10) & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12743 - Lannelor - eSocial")
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = "Registro: " & CampoZero & "-" + Trim(xRow_CAD("nome")) + Space(41 - Len(Trim(xRow_CAD("nome")))) + " Dependente > 12 Anos sem CPF = " & xRow_DEP("nome")
                                        Erro_s2200 = Erro_s2200 + 1
                                    End If
                                End If
                            End If

                            w.WriteElementString("depIRRF", xRow_DEP("descir"))
                            w.WriteElementString("depSF", xRow_DEP("descsf"))
                            w.WriteElementString("incTrab", xRow_DEP("especial"))

                            w.WriteEndElement()

                        End If
                    Next
                End If


                '====================================================================
                '== contato
                '===================================================================

                If Len(wwsNew(11)) > 4 Then
                    w.WriteStartElement("contato")
                    w.WriteElementString("emailAlternat", wwsNew(11))
                    w.WriteEndElement()
                End If

                w.WriteEndElement()


                '====================================================================
                '== vinculo
                '===================================================================


                w.WriteStartElement("vinculo")

                ' CampoZero holds the six-digit registration from here. The hooks for client 806
                ' and client 999999 run before matricula is written, so matricula carries
                ' CampoZero as those hooks leave it.
                Call ZeroAntes(xRow_CAD("registro"), 6)

                If F10Cliente = 806 Then

                    Call Cliente_000806_Codigo_Especial()

                End If

                Call Cliente_999999_Codigo_Especial()

                w.WriteElementString("matricula", CampoZero)

                w.WriteElementString("tpRegTrab", "1")
                w.WriteElementString("tpRegPrev", "1")


                ' cadIni stays S when the admission date (possibly replaced by the transfer date)
                ' sorts before the cutoff for the current eSocial_Fase, and becomes N when it is
                ' on or after that cutoff. A phase other than 1, 2 or 3 keeps S. One fixed
                ' registration of client 1004, company 13, is always forced to N.
                wwsNew(1) = "S"
                If eSocial_Fase = 1 Then
                    If Data_ANTERIOR_Admissao >= "20170301" Then
                        wwsNew(1) = "N"
                    End If
                Else
                    If eSocial_Fase = 2 And Data_ANTERIOR_Admissao >= "20181010" Then
                        wwsNew(1) = "N"
                    End If
                    If eSocial_Fase = 3 And Data_ANTERIOR_Admissao >= "20190420" Then
                        wwsNew(1) = "N"
                    End If
                End If

                If F10Cliente = 1004 And Val(Empresa_Atual) = 13 Then
                    If xRow_CAD("registro") = 7 Then
                        wwsNew(1) = "N"
                    End If
                End If

                w.WriteElementString("cadIni", wwsNew(1))  '-> Para automático

                '====================================================================
                '== infoRegimeTrab
                '===================================================================


                w.WriteStartElement("infoRegimeTrab")


                '====================================================================
                '== infoCeletista
                '===================================================================

                w.WriteStartElement("infoCeletista")
                w1 = xRow_CAD("registro")

                w.WriteElementString("dtAdm", Mid(xRow_CAD("dataadmissao"), 1, 4) + "-" + Mid(xRow_CAD("dataadmissao"), 5, 2) + "-" + Mid(xRow_CAD("dataadmissao"), 7, 2))

                ' tpAdmissao is 2 exactly when datatransf replaced the admission date at 240, and
                ' 1 otherwise.
                If Data_ANTERIOR_Admissao <> xRow_CAD("dataadmissao") Then
                    w.WriteElementString("tpAdmissao", "2")
                Else
                    w.WriteElementString("tpAdmissao", "1")
                End If

                w.WriteElementString("indAdmissao", "1")

                w.WriteElementString("tpRegJor", "1")
                w.WriteElementString("natAtividade", "1")


                ' The base month comes from ww1(0) as Localiza_Sindicato_Funcionario leaves it,
                ' with 0 turned into 1 so dtBase is never 00. The union CNPJ is left out for union
                ' 111111. A missing union raises Erro_s2200, yet dtBase 01 is still written.
                If xRow_CAD("sindicatow") > 0 Then
                    Call Localiza_Sindicato_Funcionario()
                    If ww1(0) = 0 Then ww1(0) = 1
                    Call ZeroAntes(ww1(0), 2)
                    w.WriteElementString("dtBase", CampoZero)
                    If xTabSIND.Rows.Count > 0 Then
                        xRow_SIND = xTabSIND.Rows.Item(0)
                        If xRow_SIND("acesso") <> 111111 Then
                            w.WriteElementString("cnpjSindCategProf", xRow_SIND("cnpj"))
                        End If
                    Else
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Sindicato NÃO informado" & vbLf & vbLf & "Faça Correção Menu 1-2-4-S" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
                        Erro_s2200 = Erro_s2200 + 1
                    End If

                Else
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    Call MSGBOX_ROTINA("9999", "27740 - Funcionário " & CampoZero & " FALTANDO SINDICATO DA CATEGORIA")
                    Erro_s2200 = Erro_s2200 + 1
                    w.WriteElementString("dtBase", "01")
                End If


                ' Category 106 writes trabTemporario from wRS(11) to wRS(15). An asterisk in
                ' wRS(15) means there is no substituted worker, so ideTrabSubstituido is left out.
                ' For the one hard-coded registration, the values are set here and the
                ' establishment number becomes the current company CNPJ.
                If xRow_CAD("esocial_tab01_categoriaw") = 106 Then

                    If F10CliN = 184 And Empresa_Numero = 1 And xRow_CAD("registro") = 99999 Then
                        wRS(11) = "2"
                        wRS(12) = "Demanda complementar de Servicos"
                        wRS(13) = "1"
                        wRS(14) = "*"
                        If wRS(14) = "*" Then
                            wRS(14) = xRow_EMP("cnpj")
                        End If
                        wRS(15) = "*"
                    End If

                    w.WriteStartElement("trabTemporario")
                    w.WriteElementString("hipLeg", wRS(11))
                    w.WriteElementString("justContr", wRS(12))
                    w.WriteStartElement("ideEstabVinc")
                    w.WriteElementString("tpInsc", wRS(13))
                    w.WriteElementString("nrInsc", wRS(14))
                    w.WriteEndElement()
                    If wRS(15) <> "*" Then
                        w.WriteStartElement("ideTrabSubstituido")
                        w.WriteElementString("cpfTrabSubst", wRS(15))
                        w.WriteEndElement()
                    End If
                    w.WriteEndElement()
                End If

                ' Fixed blocks for single registrations of client 1502. They write constant values
                ' instead of data read from the registration.
                If F10Cliente = 1502 And Empresa_Numero = 22 And xRow_CAD("registro") = 1 Then
                    w.WriteStartElement("FGTS")
                    w.WriteElementString("dtOpcFGTS", Mid(xRow_CAD("dataadmissao"), 1, 4) + "-" + Mid(xRow_CAD("dataadmissao"), 5, 2) + "-" + Mid(xRow_CAD("dataadmissao"), 7, 2))
                    w.WriteEndElement()
                End If


                If F10Cliente = 1502 And Empresa_Numero = 2 And xRow_CAD("registro") = 9 Then
                    w.WriteStartElement("trabTemporario")
                    w.WriteElementString("hipLeg", "1")
                    w.WriteElementString("justContr", "Substituicao por conta de Ferias")
                    w.WriteStartElement("ideEstabVinc")
                    w.WriteElementString("tpInsc", "1")
                    w.WriteElementString("nrInsc", xRow_EMP("cnpj"))
                    w.WriteEndElement()
                    w.WriteStartElement("ideTrabSubstituido")
                    w.WriteElementString("cpfTrabSubst", "12345678909")
                    w.WriteEndElement()
                    w.WriteEndElement()
                End If

                OK = 1
                If UCase(mPara1(4)) <> "S" Then
                    OK = 0
                End If
                If xRow_CAD.IsNull("tomadorw_cnpj") Then
                    OK = 0
                Else
                    If RTrim(xRow_CAD("tomadorw_cnpj")) = "0" Then
                        OK = 0
                    End If
                End If

                ' Category 103 writes aprend. Client 690 uses constants. Otherwise the newest
                ' TabREG type 234 record decides: ref1 1 sends indAprend 1 with the entity number
                ' from campotxt16, and ref1 2 sends indAprend 2 with tpInsc 1 and nrInsc. Any
                ' other ref1, or no record at all, raises Erro_s2200 and leaves aprend empty.
                If xRow_CAD("esocial_tab01_categoriaw") = 103 Then
                    w.WriteStartElement("aprend")

                    If F10Cliente = 690 Then 'New 16/08/2019 - gravar menor aprendiz
                        w.WriteElementString("indAprend", "1")
                        w.WriteElementString("cnpjEntQual", "11222333000181") '16/09/2019
                        w.WriteEndElement()
                    Else
                        Call Leitura_TabREG(xRow_CAD("registro"), "1", "234", "", "", "", "", "", "", "", "", "", "acesso DESC")
                        If xTabREG.Rows.Count > 0 Then
                            xRow_REG = xTabREG.Rows.Item(0)
                        Else
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            MsgBox("Menor Aprendiz falta CNPJ da Entidade" & vbLf & vbLf & xRow_CAD("nome") & " Altere no Menu 1-2-2 e depois 2" & Chr(10) & Chr(10) & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "ERRO 12177 - Lannelor - eSocial")
                            Erro_s2200 = Erro_s2200 + 1
                        End If

                        If xTabREG.Rows.Count = 0 Then
                            ' No entity record: error 12177 was already reported above.
                        ElseIf xRow_REG("ref1") = 1 Then
                            w.WriteElementString("indAprend", "1")
                            w.WriteElementString("cnpjEntQual", RTrim(xRow_REG("campotxt16")))
                        ElseIf xRow_REG("ref1") = 2 Then
                            w.WriteElementString("indAprend", "2")
                            w.WriteElementString("tpInsc", "1")
                            w.WriteElementString("nrInsc", RTrim(xRow_REG("campotxt16")))
                        Else
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            MsgBox("Menor Aprendiz Tipo da Contratação NÂO definida" & vbLf & vbLf & xRow_CAD("nome") & " Altere no Menu 1-2-2 e depois 2" & Chr(10) & Chr(10) & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "ERRO 12179 - Lannelor - eSocial")
                            Erro_s2200 = Erro_s2200 + 1
                        End If

                        w.WriteEndElement()
                    End If

                End If

                w.WriteEndElement()

                w.WriteEndElement()

                '====================================================================
                '== infoContrato -> Cargo/funçao
                '===================================================================

                eTry = 2200890

                ' When no function record is found, the cargo, category and remuneracao elements
                ' are left out and an error is counted. duracao, the workplace and the schedule
                ' are still written inside infoContrato. When the function is found, its cleaned
                ' name and its one CBO are used for both the cargo and the function.
                w.WriteStartElement("infoContrato")

                '2/1/2020 -> Aviso de problemas nos Cadastros do Sistema
                Call Leitura_TabFuncao(xRow_CAD("funcaow"))
                If xtabFuncao.Rows.Count = 0 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Função do Funcionário NÃO encontrada" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12652 - Lannelor - eSocial")
                    Erro_s2200 = Erro_s2200 + 1
                Else

                    Call ZeroAntes(xRow_CAD("funcaow"), 6)
                    Call Troca_Cedilha_Acento(Trim(xRow_Funcao("nome")))
                    w.WriteElementString("nmCargo", wwsNew(1))
                    w.WriteElementString("CBOCargo", xRow_Funcao("cbo"))
                    w.WriteElementString("nmFuncao", wwsNew(1))
                    w.WriteElementString("CBOFuncao", xRow_Funcao("cbo"))

                    ' codCateg is the category in three digits, except that categories 201101 and
                    ' 999999 are both sent as 101.
                    Call ZeroAntes(xRow_CAD("esocial_tab01_categoria"), 3)


                    If xRow_CAD("esocial_tab01_categoria") = 201101 Then '24/03/2022 Seguro Obrigatorio
                        CampoZero = "101"
                    End If
                    If xRow_CAD("esocial_tab01_categoria") = 999999 Then '02/04/2022 Seguro Obrigatorio
                        CampoZero = "101"
                    End If
                    w.WriteElementString("codCateg", CampoZero)

                    '====================================================================
                    '== infoContrato -> remuneracao
                    '===================================================================

                    w.WriteStartElement("remuneracao")

                    ' The salary comes from ZeroAntes as ten characters, split into eight integer
                    ' and two decimal characters, so 0000250075 is written as 00002500.75.
                    ' tiposalw M, H and D map to 5, 1 and 2; any other code is written unchanged.
                    Call ZeroAntes(xRow_CAD("salariow"), 10)

                    w.WriteElementString("vrSalFx", Mid(CampoZero, 1, 8) + "." + Mid(CampoZero, 9, 2))
                    w1s = xRow_CAD("tiposalw")
                    If w1s = "M" Then w1s = "5"
                    If w1s = "H" Then w1s = "1"
                    If w1s = "D" Then w1s = "2"
                    w.WriteElementString("undSalFixo", w1s)

                    w.WriteEndElement()

                End If

                '====================================================================
                '== infoContrato -> duracao
                '===================================================================

                nTabREG = 2
                ' With nTabREG set to 2, the read below is taken from xTabREG2, leaving xTabREG
                ' alone, and nTabREG is reset to 0 afterwards. The newest type 167 record by
                ' recording date decides the contract. An end date after today gives tpContr 2
                ' with dtTerm and clauAssec S; no record, or an end date already reached, gives
                ' tpContr 1. Every branch sets p1 to 15, so duracao is always closed at 872.
                p1 = 0

                Call Leitura_TabREG(xRow_CAD("registro"), "1", "167", "", "", "", "", "", "", "", "", "", "datagravacao DESC")

                If xTabREG2.Rows.Count = 0 Then
                    p1 = 15
                    w.WriteStartElement("duracao")
                    w.WriteElementString("tpContr", "1")
                Else
                    xRow_REG2 = xTabREG2.Rows.Item(0)

                    If xRow_REG2("data1f") > HojeInvertido Then

                        p1 = 15
                        w.WriteStartElement("duracao")
                        w.WriteElementString("tpContr", "2")
                        w.WriteElementString("dtTerm", Mid(xRow_REG2("data1f"), 1, 4) + "-" + Mid(xRow_REG2("data1f"), 5, 2) + "-" + Mid(xRow_REG2("data1f"), 7, 2))
                        w.WriteElementString("clauAssec", "S")

                    Else
                        p1 = 15
                        w.WriteStartElement("duracao")
                        w.WriteElementString("tpContr", "1")
                    End If
                End If

                nTabREG = 0

                If p1 = 15 Then
                    w.WriteEndElement()
                End If


                ' The workplace block is written for every employee. It is followed by the
                ' contractual schedule for Codigo_Horario_Escala, with k set just before that
                ' call.
                OK = 1

                If OK = 1 Then
                    Call Gravacao_eSocial_S2200_s2206_LocalTrab(w)
                End If


                '==========================================================================================================================================
                '== Parivo de Horarios
                '==========================================================================================================================================

                k = 2021    'Horário Contratual - Layout 2022
                Call s2200_horContratual_2022(w, Codigo_Horario_Escala)

                w.WriteEndElement()

                '====================================================================
                '== infoContrato - sucessaoVinc
                '===================================================================

                If F10Cliente = 991913 And Val(Empresa_Atual) = 2 Then
                    w.WriteStartElement("sucessaoVinc")
                    w.WriteElementString("tpInsc", "1")
                    w.WriteElementString("nrInsc", "11444777000161")
                    w.WriteElementString("dtTransf", "2013-10-01")
                    w.WriteEndElement()
                Else

                    If xRow_CAD.IsNull("datatransf") Then
                        'Pular
                    Else

                        If Val(xRow_CAD("datatransf")) > 0 Then
                            Call Leitura_TabEmpresas(Val(xRow_CAD("empresatransf")), "")
                            If xTabEmpresas.Rows.Count = 0 Then
                                Call ZeroAntes(xRow_CAD("registro"), 6)
                                MsgBox("Funcionário Transferido mas NÃO localizei Empresa Anterior" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome") & "Avise ao nosso Suporte", vbInformation, "Mensagem 12821 - Lannelor - eSocial")
                                Erro_s2200 = Erro_s2200 + 1
                            Else
                                xRow_EMP = xTabEmpresas.Rows(0)
                                w.WriteStartElement("sucessaoVinc")
                                If Len(RTrim(xRow_EMP("cnpj"))) = 11 Then
                                    w.WriteElementString("tpInsc", "2")
                                ElseIf Len(RTrim(xRow_EMP("cnpj"))) = 14 Then
                                    w.WriteElementString("tpInsc", "1")
                                Else
                                    Call ZeroAntes(xRow_CAD("registro"), 6)
                                    MsgBox("Funcionário Transferido da Empresa " & xRow_CAD("empresatransf") & ". Ela deveria ser CNPJ ou CPF" & Chr(10) & Chr(10) & "Anote: " & CampoZero & "-" + xRow_CAD("nome") & "Avise ao nosso Suporte", vbInformation, "Mensagem 12827 - Lannelor - eSocial")
                                    Erro_s2200 = Erro_s2200 + 1
                                End If
                                w.WriteElementString("nrInsc", RTrim(xRow_EMP("cnpj")))
                                Call ZeroAntes(xRow_CAD("registrotransf"), 6)
                                w.WriteElementString("matricAnt", CampoZero)
                                w.WriteElementString("dtTransf", Mid(xRow_CAD("datatransf"), 1, 4) + "-" + Mid(xRow_CAD("datatransf"), 5, 2) + "-" + Mid(xRow_CAD("datatransf"), 7, 2))
                                w.WriteEndElement()
                            End If
                            Call Leitura_TabEmpresas(Val(Mid(Empresa_Atual, 1, 4)), "")
                            xRow_EMP = xTabEmpresas.Rows(0)
                        End If

                    End If

                End If


                '==========================================================================================================================================
                '==========================================================================================================================================

                If eSocial_Fase = 1 Then
                    wd = "20181010"
                End If

                If eSocial_Fase = 2 Then
                    wd = "20181010"
                End If

                If eSocial_Fase = 3 Then
                    wd = "20190101"
                End If


                ' For employees admitted before the cutoff, Verifica_AFASTAMENTO fills
                ' mAfastaDATAS and mAFastaMotivo, with ELafasta as the count. Only the entry at
                ' index ELafasta is examined. It is reported when its start (characters 1-8) sorts
                ' before wd and characters 9-16 are 99999999.
                If Data_ANTERIOR_Admissao < wd Then

                    Leitura_Unica_TABREG = 0
                    Acesso_TabCAD = xRow_CAD("registro")
                    ELafasta = 0
                    If eSocial_Fase = 1 Then
                        ELafasta = 0
                        Call Verifica_AFASTAMENTO("20000001", "20180331", "II")
                    ElseIf eSocial_Fase = 2 Then
                        Call Verifica_AFASTAMENTO("20000101", "20190101", "II")
                    ElseIf eSocial_Fase = 3 Then
                        Call Verifica_AFASTAMENTO("20000101", "20190401", "II")
                    End If

                    '15/03/2021
                    If ELafasta > 0 Then
                        If eSocial_Fase = 1 Then
                            wd = "20180301"
                        End If

                        If eSocial_Fase = 2 Then
                            wd = "20181010"
                        End If

                        If eSocial_Fase = 3 Then
                            wd = "20190101"
                        End If

                        If Mid(mAfastaDATAS(ELafasta), 1, 8) < wd And Mid(mAfastaDATAS(ELafasta), 9, 8) = "99999999" Then

                            w.WriteStartElement("afastamento")
                            w.WriteElementString("dtIniAfast", Mid(mAfastaDATAS(ELafasta), 1, 4) + "-" + Mid(mAfastaDATAS(ELafasta), 5, 2) + "-" + Mid(mAfastaDATAS(ELafasta), 7, 2))

                            Call Leitura_TabREG(xRow_CAD("registro"), "1", "", "", "", "", "", "", "", "", "", "", "data1i DESC")
                            If xTabREG.Rows.Count > 0 Then
                                For z2 = 0 To xTabREG.Rows.Count - 1
                                    xRow_REG = xTabREG.Rows(z2)
                                Next
                            End If

                            ' The reason code is characters 121-122 of the motive entry. O1 to O3
                            ' become 01, P1 to P3 become 03, Q1 becomes 17 and U3 becomes 06. Any
                            ' other code is sent unchanged, apart from the client 694
                            ' registrations forced to 06.
                            w1s = Mid(mAFastaMotivo(ELafasta), 121, 2)
                            If w1s = "O1" Or w1s = "O2" Or w1s = "O3" Then
                                w1s = "01"
                            End If

                            If w1s = "P1" Or w1s = "P2" Or w1s = "P3" Then
                                w1s = "03"
                            End If

                            If w1s = "Q1" Then
                                w1s = "17"
                            End If

                            '13/01/2022 - Suprir falta na Tabela do SOC
                            If w1s = "U3" Then
                                w1s = "06"
                            End If

                            If F10CliN = 694 Then
                                If xRow_CAD("registro") = 742 Or xRow_CAD("registro") = 881 Then ' 09/2021
                                    w1s = "06"
                                End If
                            End If

                            w.WriteElementString("codMotAfast", w1s)

                            w.WriteEndElement()

                        End If
                    End If

                End If

                ' desligamento is added only for dismissed employees (situacao D) whose dismissal
                ' date, compared as yyyymmdd text, sorts before the fixed cutoff.
                If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") < "20180701" Then
                    w.WriteStartElement("desligamento")
                    w.WriteElementString("dtDeslig", Mid(xRow_CAD("datademissao"), 1, 4) + "-" + Mid(xRow_CAD("datademissao"), 5, 2) + "-" + Mid(xRow_CAD("datademissao"), 7, 2))
                    w.WriteEndElement()
                End If

                ' These four closes end vinculo, evtAdmissao, eSocial and evento in that order,
                ' leaving the writer ready for the next employee.
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()

                ' mWW gets one fixed-column line per event: 2200= and the six-digit registration,
                ' then the event Id starting at column 51, then the eight-digit queue key starting
                ' at column 101. For example, registration 123 gives 2200=000123 padded with
                ' spaces to 50 characters before the Id.
                ELww += 1
                Call ZeroAntes(xRow_CAD("registro"), 6)
                mWW(ELww) = "2200=" & CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
                Call ZeroAntes(xRow_eSocial("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero    'ideRegistro

                ' The registration is stored only once the event is complete, so the check at 97
                ' skips only a repeat of an employee that was actually written.
                Acesso_TabCAD_ANTERIOR = xRow_CAD("registro")


            End If

        Next

        ' WriteEndDocument closes any element still open, including the batch envelope opened by
        ' eSocial_XML_Cabecalho_EnviarLoteEventos before the loop.
        w.WriteEndDocument()
        w.Close()

        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False

        ' Any counted error shows the rejection message, and End then stops the whole application.
        If Erro_s2200 > 0 Then

            MsgBox("XML S2200 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Contador_2200 = -1
        End If

        ' With no events written, the empty batch file is deleted. Otherwise, if any table layout
        ' counter from the same run is above zero, the file is also deleted, Contador_2200 is set
        ' to 0 and step 9 of Mat_eSocial_Etapas is reset, leaving the employees for a later run.
        ' With no table layouts pending, step 9 is incremented.
        If Contador_2200 <= 0 Then
            MsgBox("XML S2200 - NENHUM REGISTRO GRAVADO", vbCritical, "Lannelor - eSocial")
            Kill(Arquivo)
        Else

            'New 20/01/2018
            '
            'Trecho foi criado para forcar a empresa a enviar as Informações das Pendências de acordo com
            'a leitura obrigatória das pendências para enviar o FILTRO para os Empregados.
            '
            'O eSocial agora aceita apenas TABELA e depois FILTRO


            If Contador_1005 > 0 Or Contador_1020 > 0 Or Contador_1030 > 0 Or Contador_1040 > 0 Or Contador_1050 > 0 Or Contador_2190 > 0 Then
                Kill(Arquivo)
                Contador_2200 = 0
                Mat_eSocial_Etapas(9) = 0
                MsgBox("Importante:  Temos remessa de Funcionários NOVOS para" & vbLf & "enviar para o eSocial mas NÃO vamos mandar" & vbLf & " agora pois outras informações novas de outras tabelas" & vbLf & "foram enviadas e se os Novos Funcionários podem" & vbLf & "precisar dessas informações" & vbLf & vbLf & "Faça nova remessa depois que receber o retorno desses", vbInformation, "Mensagem 12003:  eSocial - Funcionários remeter depois")

            Else
                Mat_eSocial_Etapas(9) += 1
            End If

        End If

        ELLocal -= 1

        If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
