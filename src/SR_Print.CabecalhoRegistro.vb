' Builds a report page header by appending text lines to the shared mLinhas buffer. ELmLinhas
' advances for the buffer and Linha_Atual_Pagina for the page as each line is added. Sections come
' in a fixed order: optional top border, company name, company or service-taker document, address,
' a title framed by blank lines, then employee identification and selected personal documents,
' with dash separators between blocks. Flags passed as "S", "N", "J" or "2" choose the sections.
' Globals such as Opcao, mPara1, F10CliN and the current rows xRow_EMP, xRow_CAD and xRow_CI
' supply the data and the report-specific variants. Many lines carry fixed-column suffixes after
' columns 200 and 230, kept as part of the buffered text.
Partial Module SR_Print
    ''' <summary>
    ''' wCentraliza is read by character: the first for the company name, the second for the title,
    ''' the third for the employee line. wDOCs positions 1 to 8 select function, work location, cost
    ''' centre, CPF, PIS, CTPS, admission date and salary. PosicaoFinal yields borders and
    ''' separators only when it is 128 or 132.
    ''' </summary>
    Public Sub Cabecalho_1Reg(ByVal EspacoAntes As Short, ByVal wCentraliza As String, ByVal wCNPJ As String, ByVal wEndereco As String, ByVal wTexto As String, ByVal wDOCs As String, ByVal wContorno As String, ByVal QtdLinhasBrancoTitulo As Short, ByVal wComFuncionario As String, ByVal PosicaoFinal As Short)
        'Parte 1
        ELLocal = ELLocal + 1
        ' The method's name is pushed on the LocalPro trace here and the matching decrement is its
        ' last step, so the entry stays for the whole header build.
        LocalPro(ELLocal) = "srPRINT = Cabecalho_1Reg"
        Dim Texto As String = ""
        Dim k As Short = 0
        ' Cabec0, Cabec_Tipo and ELLinhasCAB are reset here and not read again in this method.
        ' Linha_Atual_Pagina restarts at zero so it counts only the header lines added below,
        ' while ELmLinhas keeps growing from wherever the buffer already was.
        Cabec0 = 9
        Cabec_Tipo = 2
        ELLinhasCAB = 0
        Linha_Atual_Pagina = 0
        ' Only an exact uppercase "S" gives the default indent of 3 when none is passed, while the
        ' border checks below accept a lowercase "s" as well.
        If wContorno = "S" Then
            If EspacoAntes = 0 Then
                EspacoAntes = 3
            End If
        End If

        If UCase(wContorno) = "S" Then
            ELmLinhas = ELmLinhas + 1
            Linha_Atual_Pagina = Linha_Atual_Pagina + 1
            ' The top border exists only for widths 132 and 128; for any other PosicaoFinal the
            ' counters still advance but the new slot is not assigned. A suffix is placed by
            ' padding the trimmed text to 200 characters, so it starts at column 201. This pattern
            ' recurs throughout and needs the trimmed line to be at most 200 characters, because
            ' Space rejects a negative count.
            If PosicaoFinal = 132 Then
                mLinhas(ELmLinhas) = RTrim(Linha_Tracos_II) + Space(200 - Len(RTrim(Linha_Tracos_II))) + "  WHITE"
            Else
                If PosicaoFinal = 128 Then
                    mLinhas(ELmLinhas) = RTrim(Linha_Tracos_II_126) + Space(200 - Len(RTrim(Linha_Tracos_II_126))) + "  WHITE"
                End If
            End If
        End If

        ELmLinhas = ELmLinhas + 1
        Linha_Atual_Pagina = Linha_Atual_Pagina + 1
        ' Centring uses an 84-column field: a 30-character name gets (84 - 30) / 2 = 27 leading
        ' spaces. For 31 characters the quotient 26.5 is converted to Integer by banker's
        ' rounding, giving 26. Both branches of the border test produce the same indented text.
        If UCase(Mid(wCentraliza, 1, 1)) = "N" Then
            If UCase(wContorno) = "S" Then
                mLinhas(ELmLinhas) = Space(EspacoAntes) + xRow_EMP("razaosocial")
            Else
                mLinhas(ELmLinhas) = Space(EspacoAntes) + xRow_EMP("razaosocial")
            End If
        Else
            Texto = xRow_EMP("razaosocial")
            mLinhas(ELmLinhas) = Space((84 - Len(RTrim(Texto))) / 2) + Texto
        End If
        ' When no document line follows, the name line is closed here with "00025" at column 231.
        ' For wCNPJ = "J" this suffix is cut away again by the 70-character truncation further
        ' down.
        If UCase(wCNPJ) <> "S" Then
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"
        End If

        ' ww1(99) becomes 1 when a service-taker record is found and printed, and that blocks the
        ' company-document fallback that follows. It is cleared again before each section that
        ' uses it.
        ww1(99) = 0
        If UCase(wCNPJ) = "S" Then
            If UCase(wContorno) = "S" Then
                Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
            End If
            ' With the document section on, the name line gets "RET=201" at column 201 and "00025"
            ' at column 231. When Opcao is RELATO_CONTRACHEQUE it also gets "CC" at column 261.
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "10BLACK   RET=201            "
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"

            If Opcao = "RELATO_CONTRACHEQUE" Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(260 - Len(RTrim(mLinhas(ELmLinhas)))) + "CC"
            End If

            ' A blank line separates the name from the document line written in the next slot.
            ELmLinhas = ELmLinhas + 1
            Linha_Atual_Pagina = Linha_Atual_Pagina + 1
            mLinhas(ELmLinhas) = ""
            If UCase(wContorno) = "S" Then
                Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
            End If
            ELmLinhas = ELmLinhas + 1
            Linha_Atual_Pagina = Linha_Atual_Pagina + 1
            'FGTS10
            If Opcao = "RELATO_CONTRACHEQUE" Then
                If Frm400x.chk409.Checked = True Then
                    Call Leitura_TabCC("", xRow_CAD("centrocustow"), "")
                    If xTabCC.Rows.Count = 0 Then
                    Else
                        xRow_CC = xTabCC.Rows(0)
                        If Not xRow_CC.IsNull("tomador") Then
                            If xRow_CC("tomador") <> "0" Then
                                Call Leitura_TABTOMA(0, xRow_CC("tomador"))
                                If xTabTOMA.Rows.Count = 0 Then
                                Else
                                    xRow_TOMA = xTabTOMA.Rows(0)
                                    ww1(99) = 1
                                    Texto = xRow_TOMA("cnpj")
                                    ' The label follows cnpj_tipo "1", "2" or "3"; any other type
                                    ' leaves ww2s with whatever value it already held.
                                    ' Pontua_CNPJ_CEI_CPF_PIS leaves the formatted text in
                                    ' wwsNew(1), which is read right after.
                                    If xRow_TOMA("cnpj_tipo") = "1" Then
                                        ww2s = "CNPJ"
                                    End If
                                    If xRow_TOMA("cnpj_tipo") = "2" Then
                                        ww2s = "CEI"
                                    End If
                                    If xRow_TOMA("cnpj_tipo") = "3" Then
                                        ww2s = "CPF"
                                    End If
                                    Call Pontua_CNPJ_CEI_CPF_PIS(Texto, ww2s)
                                    If UCase(wContorno) = "S" Then
                                        mLinhas(ELmLinhas) = Space(EspacoAntes) + ww2s + ": " + wwsNew(1)
                                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                                    Else
                                        mLinhas(ELmLinhas) = Space(EspacoAntes) + ww2s + ": " + wwsNew(1)
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Company document fallback. When mPara1(1) is "S", the printed number is the first 8
            ' characters of the company's cnpj followed by the first 6 characters of the branch
            ' record chosen by Localiza_FILIAL, 14 characters in all. The branch key comes from
            ' xRow_CI for CI_RPA and from xRow_CAD otherwise.
            If ww1(99) = 0 Then
                Texto = xRow_EMP("cnpj")
                If xRow_EMP("cnpj_tipo") = "1" Then
                    ww2s = "CNPJ"
                End If
                If xRow_EMP("cnpj_tipo") = "2" Then
                    ww2s = "CEI"
                End If
                If xRow_EMP("cnpj_tipo") = "3" Then
                    ww2s = "CPF"
                End If
                If mPara1(1) = "S" Then
                    If Opcao <> "CI_RPA" Then
                        Acesso_TabFilial = xRow_CAD("filialw")
                    Else
                        Acesso_TabFilial = xRow_CI("filialw")
                    End If
                    Call Localiza_FILIAL()
                    Texto = Mid(xRow_EMP("cnpj"), 1, 8) + Mid(mFilial(ELselFilial), 1, 6)
                End If
                Call Pontua_CNPJ_CEI_CPF_PIS(Texto, ww2s)
                If UCase(wContorno) = "S" Then
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + ww2s + ": " + wwsNew(1)
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                Else
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + ww2s + ": " + wwsNew(1)
                End If
            End If
            ' The document line ends with "00025" at column 231, whichever source filled it.
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"

        End If

        ww1(99) = 0
        ' In "J" layout the document goes on the same line as the company name instead of a line
        ' of its own. The name line is cut to 70 characters, which also removes any suffix added
        ' earlier, and the text is then padded so the document label starts at column 101.
        ' Example: a 40-character name gets 100 - 40 = 60 spaces before the label.
        If UCase(wCNPJ) = "J" Then
            If Len(mLinhas(ELmLinhas)) > 70 Then
                mLinhas(ELmLinhas) = Mid(mLinhas(ELmLinhas), 1, 70)
            End If
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(70 - Len(RTrim(mLinhas(ELmLinhas))))
            'FGTS10

            If Opcao = "RELATO_CONTRACHEQUE" Then
                If Frm400x.chk409.Checked = True Then
                    ' This is the same service-taker lookup as in the "S" section, but its
                    ' document is appended to the name line at column 101 rather than written on a
                    ' new line.
                    Call Leitura_TabCC("", xRow_CAD("centrocustow"), "")
                    If xTabCC.Rows.Count = 0 Then
                    Else
                        xRow_CC = xTabCC.Rows(0)
                        If Not xRow_CC.IsNull("tomador") Then
                            If xRow_CC("tomador") <> "0" Then
                                Call Leitura_TABTOMA(0, xRow_CC("tomador"))
                                If xTabTOMA.Rows.Count = 0 Then
                                Else
                                    xRow_TOMA = xTabTOMA.Rows(0)
                                    ww1(99) = 1
                                    Texto = xRow_TOMA("cnpj")
                                    If xRow_TOMA("cnpj_tipo") = "1" Then
                                        ww2s = "CNPJ"
                                    End If
                                    If xRow_TOMA("cnpj_tipo") = "2" Then
                                        ww2s = "CEI"
                                    End If
                                    If xRow_TOMA("cnpj_tipo") = "3" Then
                                        ww2s = "CPF"
                                    End If
                                    Call Pontua_CNPJ_CEI_CPF_PIS(Texto, ww2s)

                                    If UCase(wContorno) = "S" Then
                                        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(100 - Len(RTrim(mLinhas(ELmLinhas)))) + ww2s + ": " + wwsNew(1)
                                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                                    Else
                                        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(100 - Len(RTrim(mLinhas(ELmLinhas)))) + ww2s + ": " + wwsNew(1)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Unlike the "S" section, this fallback ignores the branch number for CI_RPA and
            ' prints the company's own cnpj. The branch key is always taken from xRow_CAD.
            If ww1(99) = 0 Then
                Texto = xRow_EMP("cnpj")
                If xRow_EMP("cnpj_tipo") = "1" Then
                    ww2s = "CNPJ"
                End If
                If xRow_EMP("cnpj_tipo") = "2" Then
                    ww2s = "CEI"
                End If
                If xRow_EMP("cnpj_tipo") = "3" Then
                    ww2s = "CPF"
                End If
                If mPara1(1) = "S" And Opcao <> "CI_RPA" Then
                    Acesso_TabFilial = xRow_CAD("filialw")
                    Call Localiza_FILIAL()
                    Texto = Mid(xRow_EMP("cnpj"), 1, 8) + Mid(mFilial(ELselFilial), 1, 6)
                End If
                Call Pontua_CNPJ_CEI_CPF_PIS(Texto, ww2s)
                If UCase(wContorno) = "S" Then
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(100 - Len(RTrim(mLinhas(ELmLinhas)))) + ww2s + ": " + wwsNew(1)
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                Else
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(100 - Len(RTrim(mLinhas(ELmLinhas)))) + ww2s + ": " + wwsNew(1)
                End If

            End If
            ' The trailing code depends on mPara1(2): "RET=203" when it is "S" and "RET=204"
            ' otherwise, followed by "00025" at column 231.
            If mPara1(2) = "S" Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "07BLACK   RET=203"
            Else
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "07BLACK   RET=204"
            End If
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"

        End If

        ' Address section. The service-taker address is used under the same RELATO_CONTRACHEQUE,
        ' chk409 and tomador conditions as the document line; otherwise the company or branch
        ' address is printed.
        If UCase(wEndereco) = "S" Then
            ELmLinhas = ELmLinhas + 1
            Linha_Atual_Pagina = Linha_Atual_Pagina + 1
            ww1(99) = 0
            'FGTS10
            If Opcao = "RELATO_CONTRACHEQUE" Then
                If Frm400x.chk409.Checked = True Then
                    Call Leitura_TabCC("", xRow_CAD("centrocustow"), "")
                    If xTabCC.Rows.Count = 0 Then
                    Else
                        xRow_CC = xTabCC.Rows(0)
                        If Not xRow_CC.IsNull("tomador") Then
                            If xRow_CC("tomador") <> "0" Then
                                Call Leitura_TABTOMA(0, xRow_CC("tomador"))
                                If xTabTOMA.Rows.Count = 0 Then
                                Else
                                    xRow_TOMA = xTabTOMA.Rows(0)
                                    ww1(99) = 1
                                    Texto = xRow_TOMA("cnpj_tipo")
                                    If xRow_TOMA("cnpj_tipo") = "1" Then
                                        ww2s = "CNPJ"
                                    End If
                                    If xRow_TOMA("cnpj_tipo") = "2" Then
                                        ww2s = "CEI"
                                    End If
                                    If xRow_TOMA("cnpj_tipo") = "3" Then
                                        ww2s = "CPF"
                                    End If
                                    ' A null or "0" complement prints as empty.
                                    ' FGTS20.Tomador_Endereco keeps street, a space, the number
                                    ' and then the complement with no separator, so number "10"
                                    ' and complement "SALA 2" are stored as "10SALA 2".
                                    If xRow_TOMA.IsNull("complemento") Then
                                        wwsNew(1) = ""
                                    Else
                                        If RTrim(xRow_TOMA("complemento")) = "0" Then
                                            wwsNew(1) = ""
                                        Else
                                            wwsNew(1) = RTrim(xRow_TOMA("complemento"))
                                        End If
                                    End If
                                    FGTS20.Tomador_Endereco = RTrim(xRow_TOMA("endereco")) + " " + RTrim(xRow_TOMA("numero")) + wwsNew(1)
                                    ' Localiza_CIDADE resolves Acesso_Cidade1 into ELselCidade.
                                    ' The city name is characters 10 to 39 of that mCidades entry,
                                    ' and "??????" stays when ELselCidade is 0.
                                    Acesso_Cidade1 = Val(RTrim(xRow_TOMA("cidade")))
                                    Texto = "??????"
                                    Call Localiza_CIDADE()
                                    If ELselCidade > 0 Then
                                        Texto = RTrim(Mid(mCidades(ELselCidade), 10, 30))
                                    End If
                                    ' Street, number and complement are separated by two spaces,
                                    ' followed by CEP, city and state; no bairro or phone is shown
                                    ' on this path. The CEP is split 5 + 3, so "12345678" prints
                                    ' as "12345-678".
                                    mLinhas(ELmLinhas) = Space(EspacoAntes) + RTrim(xRow_TOMA("endereco")) + "  " + RTrim(xRow_TOMA("numero")) + "  " + wwsNew(1) + "   CEP: " + _
                                                Mid(RTrim(xRow_TOMA("cep")), 1, 5) + "-" + Mid(RTrim(xRow_TOMA("cep")), 6, 3) + "   " + Texto + "   " + RTrim(xRow_TOMA("estado"))

                                    If UCase(wContorno) = "S" Then
                                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                                    End If
                                    ' Linha_Conta is bumped once per address line. On this path
                                    ' the following separator line, not the address line, receives
                                    ' the "05" and "00025" suffixes.
                                    Linha_Conta += 1
                                    ELmLinhas = ELmLinhas + 1
                                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                                    If UCase(wContorno) = "S" Then
                                        If PosicaoFinal = 132 Then
                                            mLinhas(ELmLinhas) = Linha_Tracos_II
                                        Else
                                            If PosicaoFinal = 128 Then
                                                mLinhas(ELmLinhas) = Linha_Tracos_II_126
                                            End If
                                        End If
                                    Else
                                        ' Without a border, the separator is the dash line cut to
                                        ' PosicaoFinal - EspacoAntes characters after EspacoAntes
                                        ' spaces, so it ends at column PosicaoFinal. With 132 and
                                        ' 3 this gives 3 spaces plus 129 characters. EspacoAntes
                                        ' must not exceed PosicaoFinal, since Mid rejects a
                                        ' negative length.
                                        mLinhas(ELmLinhas) = Space(EspacoAntes) + Mid(Linha_Tracos, 1, PosicaoFinal - EspacoAntes)
                                    End If
                                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "05"
                                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            If ww1(99) = 0 Then
                ' The company address applies when mPara1(1) is not "S" or Opcao is CI_RPA; the
                ' branch address applies otherwise. Bairro and city names are characters 10 to 39
                ' of their lookup entries plus two trailing spaces, or "??????" when not found.
                If mPara1(1) <> "S" Or Opcao = "CI_RPA" Then
                    Acesso_Bairro1 = xRow_EMP("bairro")
                    Texto = "??????"
                    Call Localiza_Bairro()
                    If ELselBairro > 0 Then
                        Texto = RTrim(Mid(mBairros(ELselBairro), 10, 30)) + "  "
                    End If

                    Acesso_Cidade1 = xRow_EMP("cidade")
                    ww2s = "??????"
                    Call Localiza_CIDADE()
                    If ELselCidade > 0 Then
                        ww2s = RTrim(Mid(mCidades(ELselCidade), 10, 30)) + "  "
                    End If
                    If xRow_EMP.IsNull("complemento") Then
                        wwsNew(1) = ""
                    Else
                        wwsNew(1) = RTrim(xRow_EMP("complemento"))
                    End If
                    ' A complement of "*" or "0" counts as empty.
                    If wwsNew(1) = "*" Or wwsNew(1) = "0" Then
                        wwsNew(1) = ""
                    End If
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + RTrim(xRow_EMP("endereco")) + "  " + RTrim(xRow_EMP("numero")) + "  " + wwsNew(1) + "  " + Texto + "   CEP: " + _
                            Mid(RTrim(xRow_EMP("cep")), 1, 5) + "-" + Mid(RTrim(xRow_EMP("cep")), 6, 3) + "   " + ww2s + "   " + RTrim(xRow_EMP("estado"))

                    ' The phone is appended without trimming ddd or telefone, so any trailing
                    ' spaces in those fields stay inside the line.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "  Telefone: " + xRow_EMP("ddd") + "-" + xRow_EMP("telefone")

                    If UCase(wContorno) = "S" Then
                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    End If
                    ' Here the suffixes go on the address line itself before the buffer moves to
                    ' the separator line, which gets none.
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "05"
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"
                    Linha_Conta += 1
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    If UCase(wContorno) = "S" Then
                        If PosicaoFinal = 132 Then
                            mLinhas(ELmLinhas) = Linha_Tracos_II
                        Else
                            If PosicaoFinal = 128 Then
                                mLinhas(ELmLinhas) = Linha_Tracos_II_126
                            End If
                        End If
                    Else
                        mLinhas(ELmLinhas) = Space(EspacoAntes) + Mid(Linha_Tracos, 1, PosicaoFinal - EspacoAntes)
                    End If
                Else
                    ' ELselFilial is looked up here for the current employee's branch.
                    Acesso_TabFilial = xRow_CAD("filialw")
                    Call Localiza_FILIAL()
                    ' The branch record in mFilial is read by fixed positions: street 40–79,
                    ' number 80–85, complement 86–105, city code 112–117, CEP 120–124 and 125–127,
                    ' state 128–129.
                    Acesso_Cidade1 = Val(RTrim(Mid(mFilial(ELselFilial), 112, 6)))
                    Texto = "??????"
                    Call Localiza_CIDADE()
                    If ELselCidade > 0 Then
                        Texto = RTrim(Mid(mCidades(ELselCidade), 10, 30)) + "  "
                    End If
                    wwsNew(1) = RTrim(Mid(mFilial(ELselFilial), 86, 20))
                    If wwsNew(1) = "*" Or wwsNew(1) = "0" Then
                        wwsNew(1) = ""
                    End If
                    ' Unlike the company path, no bairro or phone is printed, and the line is
                    ' trimmed before the suffixes are placed.
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + RTrim(Mid(mFilial(ELselFilial), 40, 40)) + "  " + RTrim(Mid(mFilial(ELselFilial), 80, 6)) + "  " + wwsNew(1) + "   CEP: " + _
                                RTrim(Mid(mFilial(ELselFilial), 120, 5)) + "-" + RTrim(Mid(mFilial(ELselFilial), 125, 3)) + "   " + Texto + "   " + RTrim(Mid(mFilial(ELselFilial), 128, 2))
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas))

                    If UCase(wContorno) = "S" Then
                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    End If
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "05"
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(230 - Len(RTrim(mLinhas(ELmLinhas)))) + "00025"
                    Linha_Conta += 1
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    ' The branch path ends with a blank line, where the company path ends with a
                    ' dash separator.
                    mLinhas(ELmLinhas) = ""
                    If UCase(wContorno) = "S" Then
                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    End If
                End If
            End If

        End If

        ' Title section, skipped when wTexto is blank. QtdLinhasBrancoTitulo blank lines are added
        ' before the title and again after it; with 0, neither loop runs.
        If RTrim(wTexto) <> "" Then
            Texto = wTexto
            For k = 1 To QtdLinhasBrancoTitulo
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                ELmLinhas = ELmLinhas + 1
                mLinhas(ELmLinhas) = ""
                If UCase(wContorno) = "S" Then
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
            Next k

            ' In "J" layout the title is indented by EspacoAntes and gets neither a border call
            ' nor a suffix. This compare, like the later ones on wCNPJ, is case-sensitive, unlike
            ' the UCase tests used above.
            If wCNPJ = "J" Then
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                ELmLinhas = ELmLinhas + 1
                mLinhas(ELmLinhas) = Space(EspacoAntes) + Texto
            Else
                If Opcao = "RELATO_FF" Then
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    ELmLinhas = ELmLinhas + 1
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + Texto
                Else
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    ELmLinhas = ELmLinhas + 1
                    ' Default centring uses 100 columns, so a 40-character title gets 30 spaces.
                    ' RELATO_FF indents by EspacoAntes instead.
                    mLinhas(ELmLinhas) = Space((100 - Len(RTrim(Texto))) / 2) + Texto
                End If

                ' A second wCentraliza character of "S" overrides either placement with centring
                ' in 84 columns, the same field used for the company name.
                If UCase(Mid(wCentraliza, 2, 1)) = "S" Then
                    Texto = wTexto
                    mLinhas(ELmLinhas) = Space((84 - Len(RTrim(Texto))) / 2) + Texto
                End If

                If UCase(wContorno) = "S" Then
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "10BLACK  B     131    CONTROL"
            End If
            For k = 1 To QtdLinhasBrancoTitulo
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                ELmLinhas = ELmLinhas + 1
                mLinhas(ELmLinhas) = ""
                If UCase(wContorno) = "S" Then
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
            Next k
            ' Outside "J" layout a dash separator closes the title block, again only for widths
            ' 132 and 128.
            If wCNPJ <> "J" Then
                If PosicaoFinal = 132 Then
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    ELmLinhas = ELmLinhas + 1
                    mLinhas(ELmLinhas) = Linha_Tracos_II
                Else
                    If PosicaoFinal = 128 Then
                        Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                        ELmLinhas = ELmLinhas + 1
                        mLinhas(ELmLinhas) = Linha_Tracos_II_126
                    End If
                End If
            End If
        End If

        ' Employee section. ZeroAntes receives the registration number and width 6, and the result
        ' is read back from CampoZero in the lines below.
        If UCase(wComFuncionario) = "S" Then
            Call ZeroAntes(xRow_CAD("registro"), 6)
            If wCNPJ <> "J" Then
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = ""
                If UCase(wContorno) = "S" Then
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                ' The employee line is CampoZero, " - " and the name. A third wCentraliza
                ' character of "N" places it after 2 spaces for RELATO_CONTRACHEQUE or after
                ' EspacoAntes otherwise; any other value centres it in 84 columns. Linha_I_noFinal
                ' is called here whatever wContorno is.
                If UCase(Mid(wCentraliza, 3, 1)) = "N" Then
                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        mLinhas(ELmLinhas) = Space(2) + CampoZero + " - " + RTrim(xRow_CAD("nome"))
                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    Else
                        mLinhas(ELmLinhas) = Space(EspacoAntes) + CampoZero + " - " + RTrim(xRow_CAD("nome"))
                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    End If
                Else
                    Texto = CampoZero + " - " + xRow_CAD("nome")
                    mLinhas(ELmLinhas) = Space((84 - Len(RTrim(Texto))) / 2) + Texto
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) + "10BLACK  B            CONTROL"

                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = ""
                If UCase(wContorno) = "S" Then
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If

            Else

                ' In "J" layout the employee is appended to the line already current rather than
                ' starting a new one. The CPF text is copied to wwsNew(21) to keep it apart from
                ' wwsNew(1), and Leitura_TabFuncao loads xRow_Funcao for the function name.
                w1s = xRow_CAD("cpf")
                Call Pontua_CNPJ_CEI_CPF_PIS(w1s, "CPF")
                wwsNew(21) = wwsNew(1)
                w1 = xRow_CAD("funcaow")
                Call Leitura_TabFuncao(w1)
                ww1(0) = 0
                'FGTS10
                If mPara1(2) = "S" Then
                    ' With mPara1(2) = "S" the layout takes two lines. ww1(0) records the current
                    ' line's trimmed length, then the name and CPF are appended. The next line,
                    ' indented by ww1(0) + 6, shows cost centre and function. A cost centre
                    ' starting with "000 - N", with code "000", or not found prints as not
                    ' registered. That second line advances ELmLinhas only.
                    ww1(0) = Len(RTrim(mLinhas(ELmLinhas)))
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(EspacoAntes) + CampoZero + "-" + RTrim(xRow_CAD("nome")) + "    CPF:" + wwsNew(21)
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    If Mid(xRow_CAD("centrocusto"), 1, 7) = "000 - N" Or RTrim(Mid(xRow_CAD("centrocusto"), 1, 3)) = "000" Then
                        ELmLinhas = ELmLinhas + 1
                        mLinhas(ELmLinhas) = Space(ww1(0) + 6) + "C.C.:NÃO CADASTRADO       Função: " + RTrim(xRow_Funcao("nome"))
                    Else
                        Call Leitura_TabCC("", xRow_CAD("centrocustow"), "")
                        ELmLinhas = ELmLinhas + 1
                        If xTabCC.Rows.Count = 0 Then
                            mLinhas(ELmLinhas) = Space(ww1(0) + 6) + "C.C.:NÃO CADASTRADO       Função: " + RTrim(xRow_Funcao("nome"))
                        Else
                            xRow_CC = xTabCC.Rows(0)
                            mLinhas(ELmLinhas) = Space(ww1(0) + 6) + "C.C.:" + RTrim(xRow_CC("codigo")) + "  " + RTrim(Mid(xRow_CC("nome"), 1, 30)) + "   Função: " + RTrim(xRow_Funcao("nome"))
                        End If
                    End If
                    ' Both layouts cap the line at 125 characters, cutting the end of the function
                    ' name if needed.
                    If Len(mLinhas(ELmLinhas)) > 125 Then
                        mLinhas(ELmLinhas) = Mid(mLinhas(ELmLinhas), 1, 125)
                    End If
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
                ' Single-line layout. It runs when ww1(0) is still 0, which is the case whenever
                ' mPara1(2) is not "S".
                If ww1(0) = 0 Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(6) + CampoZero + "-" + RTrim(xRow_CAD("nome")) + "   CPF: " + wwsNew(21) + "  Função: " + xRow_Funcao("nome")
                    If Len(mLinhas(ELmLinhas)) > 125 Then
                        mLinhas(ELmLinhas) = Mid(mLinhas(ELmLinhas), 1, 125)
                    End If
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If

            End If
            ' A dash separator ends the identification block in both layouts, for widths 132 and
            ' 128.
            If PosicaoFinal = 132 Then
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = Linha_Tracos_II
            Else
                If PosicaoFinal = 128 Then
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    mLinhas(ELmLinhas) = Linha_Tracos_II_126
                End If
            End If
            ' ww1(83) counts the document items selected below. Each one adds 1, including the CPF
            ' when its line is suppressed.
            ww1(83) = 0
            If Mid(wDOCs, 1, 1) = "S" Then
                w1 = xRow_CAD("funcaow")
                Call Leitura_TabFuncao(w1)
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                wwsNew(11) = RTrim(xRow_Funcao("nome"))
                ' For F10CliN 690, the function with acesso 165 is printed as Funcao50(165)
                ' instead of its table name.
                If F10CliN = 690 And xRow_Funcao("acesso") = 165 Then
                    wwsNew(11) = Funcao50(165)
                End If
                mLinhas(ELmLinhas) = Space(EspacoAntes) + "Funcao:          " + RTrim(wwsNew(11))
                ww1(83) += 1
                Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
            End If
            'FGTS10
            If mPara1(3) = "S" Then
                ' The work-location line needs both mPara1(3) and the second wDOCs character. A
                ' localtrabalhow of 0 prints "NÃO USA", and an empty Leitura_TABTAB result prints
                ' the not-located text.
                If Mid(wDOCs, 2, 1) = "S" Then
                    Acesso_TABTAB = xRow_CAD("localtrabalhow")
                    ww1(83) += 1
                    If Acesso_TABTAB = 0 Then
                        ELmLinhas = ELmLinhas + 1
                        Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                        mLinhas(ELmLinhas) = Space(EspacoAntes) + "Local Trabalho:  NÃO USA"
                    Else
                        Call Leitura_TABTAB("", "acesso")
                        ELmLinhas = ELmLinhas + 1
                        Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                        If xTabTab.Rows.Count = 0 Then
                            mLinhas(ELmLinhas) = Space(EspacoAntes) + "Local Trabalho:  ??? - NAO LOCALIZADO"
                        Else
                            xRow_TABTAB = xTabTab.Rows(0)
                            mLinhas(ELmLinhas) = Space(EspacoAntes) + "Local Trabalho:  " + RTrim(xRow_TABTAB("nome"))
                        End If
                    End If
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
            End If

            ' The cost-centre line needs mPara1(2) and the third wDOCs character. A centrocustow
            ' starting with "000 - Empresa N" prints "NÃO USA" without a table lookup.
            If mPara1(2) = "S" Then
                If Mid(wDOCs, 3, 1) = "S" Then
                    ww1(83) += 1
                    Texto = xRow_CAD("centrocustow")
                    If Mid(Texto, 1, 15) = "000 - Empresa N" Then
                        ELmLinhas = ELmLinhas + 1
                        Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                        mLinhas(ELmLinhas) = Space(EspacoAntes) + "Centro de Custo: NÃO USA"
                    Else
                        Call Leitura_TabCC("", Texto, "")
                        If xTabCC.Rows.Count > 0 Then
                            xRow_CC = xTabCC.Rows(0)
                            ELmLinhas = ELmLinhas + 1
                            Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                            mLinhas(ELmLinhas) = Space(EspacoAntes) + "Centro de Custo: " + RTrim(xRow_CC("codigo")) + "  " + RTrim(xRow_CC("nome"))
                        Else
                            ELmLinhas = ELmLinhas + 1
                            Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                            mLinhas(ELmLinhas) = Space(EspacoAntes) + "Centro de Custo: ??? - NAO LOCALIZADO"
                        End If
                    End If
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
            End If

            ' When the fourth and fifth characters are both "2", CPF and PIS share one line, with
            ' "PIS:" padded to start at column 51. Otherwise each may be "S" to get a line of its
            ' own.
            If Mid(wDOCs, 4, 1) = "2" And Mid(wDOCs, 5, 1) = "2" Then
                ww1(83) += 1
                w1s = xRow_CAD("cpf")
                Call Pontua_CNPJ_CEI_CPF_PIS(w1s, "CPF")
                wwsNew(21) = wwsNew(1)
                w2s = xRow_CAD("pis")
                Call Pontua_CNPJ_CEI_CPF_PIS(w2s, "PIS")
                wwsNew(22) = wwsNew(1)
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = Space(EspacoAntes) + "CPF:             " + wwsNew(21)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(50 - Len(mLinhas(ELmLinhas))) + "PIS:  " + wwsNew(22)
                Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
            Else
                If Mid(wDOCs, 4, 1) = "S" Then
                    ww1(83) += 1
                    w1s = xRow_CAD("cpf")
                    Call Pontua_CNPJ_CEI_CPF_PIS(w1s, "CPF")
                    ' For F10CliN 1792 and company code 25, the CPF is formatted and counted but
                    ' no line is written.
                    If F10CliN = 1792 And xRow_EMP("codigo") = 25 Then
                        'Apenas funcao CPF
                    Else
                        ELmLinhas = ELmLinhas + 1
                        Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                        mLinhas(ELmLinhas) = Space(EspacoAntes) + "CPF:             " + wwsNew(1)
                        Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                    End If
                End If
                If Mid(wDOCs, 5, 1) = "S" Then
                    ww1(83) += 1
                    w1s = xRow_CAD("pis")
                    Call Pontua_CNPJ_CEI_CPF_PIS(w1s, "PIS")
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + "PIS:             " + wwsNew(1)
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
            End If

            ' When the sixth and seventh characters are both "2", CTPS and admission date share
            ' one line. BarraData leaves its result in wd, and the admission-date call overwrites
            ' any CTPS date, so wd shows the admission date at column 51.
            If Mid(wDOCs, 6, 1) = "2" And Mid(wDOCs, 7, 1) = "2" Then
                ww1(83) += 1
                w1s = xRow_CAD("ctps_numero")
                w2s = xRow_CAD("ctps_serie")
                w3s = xRow_CAD("ctps_data")
                If w3s <> "0" Then
                    Call BarraData(w3s, "I")
                Else
                    wd = ""
                End If
                w4s = xRow_CAD("ctps_uf")
                Texto = xRow_CAD("dataadmissao")
                Call BarraData(Texto, "I")
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = Space(EspacoAntes) + "CTPS(Num/Serie)  " + w1s + " - " + w2s + "  UF: " + w4s
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(50 - Len(mLinhas(ELmLinhas))) + "Data Admissão:  " + wd
                Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
            Else
                If Mid(wDOCs, 6, 1) = "S" Then
                    ww1(83) += 1
                    w1s = xRow_CAD("ctps_numero")
                    w2s = xRow_CAD("ctps_serie")
                    w3s = xRow_CAD("ctps_data")
                    If w3s <> "0" Then
                        Call BarraData(w3s, "I")
                    Else
                        wd = ""
                    End If
                    w4s = xRow_CAD("ctps_uf")
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + "CTPS(Num/Serie)  " + w1s + " - " + w2s + "  UF: " + w4s
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
                ' The separate admission line prints wd as set by BarraData from dataadmissao.
                If Mid(wDOCs, 7, 1) = "S" Then
                    ww1(83) += 1
                    w1s = xRow_CAD("dataadmissao")
                    Call BarraData(w1s, "I")
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    mLinhas(ELmLinhas) = Space(EspacoAntes) + "Data Admissao:   " + wd
                    Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
                End If
            End If
            ' The salary is passed to PONTUA with 2 as the second argument and read back from
            ' wwsNew(1).
            If Mid(wDOCs, 8, 1) = "S" Then
                w1 = xRow_CAD("salariow")
                Call PONTUA(w1, 2)
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = Space(EspacoAntes) + "Salário:         " + wwsNew(1)
                ww1(83) += 1
                Call Linha_I_noFinal("S", 0, PosicaoFinal, "N")
            End If
            ' OK becomes 1 when any of wDOCs characters 1 to 7 is "S". The eighth character and
            ' "2" values are not checked, so a selection of only the salary or only combined lines
            ' gets no closing separator.
            OK = 0
            z1 = 1
            Do While z1 < 8
                If Mid(wDOCs, z1, 1) = "S" Then
                    OK = 1
                    Exit Do
                End If
                z1 = z1 + 1
            Loop

        End If

        ' OK is reset only inside the employee block, so this test also requires that block.
        If OK = 1 And UCase(wComFuncionario) = "S" Then
            ' Closing separator after the document lines, only for widths 132 and 128.
            If PosicaoFinal = 132 Then
                ELmLinhas = ELmLinhas + 1
                Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                mLinhas(ELmLinhas) = Linha_Tracos_II
            Else
                If PosicaoFinal = 128 Then
                    ELmLinhas = ELmLinhas + 1
                    Linha_Atual_Pagina = Linha_Atual_Pagina + 1
                    mLinhas(ELmLinhas) = Linha_Tracos_II_126
                End If
            End If
        End If

        ' Pops the trace entry pushed at the start; the count is kept from going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
