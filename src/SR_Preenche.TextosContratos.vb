' Turns one contract-template field code into printable text, taken from the company row xRow_EMP,
' the employee row xRow_CAD and several lookups: REG rows, branch, function, cost centre, schedule
' and dependants. A single routine scans the mTABTABx field list, runs the branch for the matching
' code, leaves the value in Declara.wwsNew(54) and then fits it to the entry's width. The routine
' reads xRow_EMP, xRow_CAD, the ELCampos count and the mBairros, mCidades and mLT arrays, so these
' must be loaded before the call. The helpers it calls return their results through shared slots
' such as wwsNew(1), wd, CampoZero and ExtensoFinal, so every result is copied out right after the
' call that produced it.
Partial Module SR_Preenche
    ''' <summary>
    ''' Fills Declara.wwsNew(54) for one template field code. It scans mTABTABx for the entries
    ''' whose positions 31-33 equal wCampo, builds the value and fits it to the entry's width.
    ''' Several branches reload shared tables (xTabREG, xTabFilial, xtabFuncao, xTabDEP) and leave
    ''' them loaded, so callers must not rely on what those tables held before the call.
    ''' </summary>
    Public Sub Preenche_Textos_Contratos_Localizando_Campos(ByVal wCampo As String)

        ' Pushes this routine's name onto the LocalPro trace stack. Every exit path must decrement
        ' ELLocal again.
        Declara.ELLocal = Declara.ELLocal + 1
        ' LocalPro is indexed by the current depth, so this name sits in slot ELLocal until
        ' another routine pushed at the same depth overwrites it.
        Declara.LocalPro(Declara.ELLocal) = "SR_Preenche = Preenche_Textos_Contratos_Localizando_Campos"

        Dim wTAM1 As Short : Dim w As Short
        ' w and x are the loop indexes for the inner scans, and y drives the outer scan over
        ' mTABTABx. Declara.y, used by the dependant branches, is a separate module-level counter
        ' and does not touch this local y.
        Dim x As Short : Dim y As Short

        Declara.wwsNew(54) = "****"

        ' Both slots start empty, so a code with no entry in mTABTABx returns an empty string. A
        ' branch that assigns nothing also returns an empty string.
        Declara.wwsNew(54) = "" : Declara.wwsNew(59) = ""

        ' Loads all REG rows of the current employee, ordered by data1i and then acesso. Codes
        ' 109, 110, 129, 144 and 145 take the first qualifying row in this order. Codes such as
        ' 192, 312-318, 321, 330-332 and 910-940 replace xTabREG with their own filtered reads.
        Call Leitura_TabREG(Declara.xRow_CAD.Item("registro"), "", "", "", "", "", "", "", "", "", "", "", "data1i, acesso")

        Dim wMarca As Short
        Dim k As Short

        ' k is set to 0 once, before the loop, and is never reset inside it. When any branch sets
        ' it to 1, the width fitting runs and Exit For ends the scan, so at most one entry is
        ' fitted per call.
        k = 0
        ' Entries run from index 1 to ELCampos. When ELCampos is 0 the body never runs and the
        ' result stays empty.
        For y = 1 To Declara.ELCampos
            ' Positions 31-33 of each mTABTABx entry hold the field code and positions 1-3 hold
            ' the width. The scan covers every entry until one whose branch sets k = 1.
            If wCampo = Mid$(Declara.mTABTABx(y), 31, 3) Then
                ' Val reads the leading digits of the width, so "020" gives 20. A width of "***"
                ' gives 0.
                wTAM1 = Val(Mid$(Declara.mTABTABx(y), 1, 3))
                '************************************************************
                '******* SELECAO DOS DADOS NOS ARQUIVOS DE BANCO DE DADOS
                '************************************************************

                '****************************************************
                If wCampo = "001" Then
                    ' RTrim$ removes the column's padding. The fitting at the end pads the value
                    ' back to the entry's own width.
                    Declara.wwsNew(54) = RTrim$(Declara.xRow_EMP.Item("razaosocial"))
                    k = 1
                End If

                '****************************************************
                If wCampo = "002" Then
                    Declara.wwsNew(54) = RTrim$(Declara.xRow_EMP.Item("nomefantasia"))
                    k = 1
                End If

                '****************************************************
                If wCampo = "003" Then
                    ' If cnpj_tipo is not 1, 2 or 3, ww1s keeps whatever value it already held and
                    ' that value is passed on as the document type.
                    If Declara.xRow_EMP.Item("cnpj_tipo") = "1" Then
                        Declara.ww1s = "CNPJ"
                    End If
                    If Declara.xRow_EMP.Item("cnpj_tipo") = "2" Then
                        Declara.ww1s = "CEI"
                    End If
                    If Declara.xRow_EMP.Item("cnpj_tipo") = "3" Then
                        Declara.ww1s = "CPF"
                    End If
                    ' When mPara1(1) is "S", the printed CNPJ joins the first 8 characters of the
                    ' company CNPJ (the root) with the employee's filialw. Example: "12345678"
                    ' followed by "000295" gives "12345678000295".
                    If Declara.mPara1(1) <> "S" Then
                        ' Without the branch option, the company number is formatted exactly as
                        ' stored, root and suffix together.
                        Call SubRot.Pontua_CNPJ_CEI_CPF_PIS(Declara.xRow_EMP.Item("cnpj"), Declara.ww1s)
                    Else
                        '' Faz a Juncao da Matriz + Filial 
                        Declara.w1s = Mid(Declara.xRow_EMP.Item("cnpj"), 1, 8) + Declara.xRow_CAD.Item("filialw")
                        ' w1s is a shared scratch string, so any value it held before the call is
                        ' overwritten here.
                        Call SubRot.Pontua_CNPJ_CEI_CPF_PIS(Declara.w1s, Declara.ww1s)
                    End If
                    ' The formatted number is read back from wwsNew(1), which
                    ' Pontua_CNPJ_CEI_CPF_PIS leaves there. The same pattern appears wherever that
                    ' routine or PONTUA is called.
                    Declara.wwsNew(54) = RTrim$(Declara.wwsNew(1))
                    k = 1
                End If

                '****************************************************
                If wCampo = "004" Then
                    ' Street and number are separated by two spaces. A present complemento follows
                    ' the number directly, with no separator of its own.
                    Declara.wwsNew(54) = RTrim$(Declara.xRow_EMP.Item("endereco")) + "  " + RTrim$(Declara.xRow_EMP.Item("numero"))
                    ' IsNull tests the column for DBNull only, so a complemento that is empty text
                    ' but not null is still appended.
                    If Declara.xRow_EMP.IsNull("complemento") Then
                    Else
                        Declara.wwsNew(54) += RTrim$(Declara.xRow_EMP.Item("complemento"))
                    End If
                    ' A CEP is cut into its first 5 and next 3 characters. Example: "01310100"
                    ' becomes "01310-100".
                    Declara.wwsNew(54) += "  CEP: " + Mid$(Declara.xRow_EMP.Item("cep"), 1, 5) + "-" + Mid$(Declara.xRow_EMP.Item("cep"), 6, 3)
                    ' mBairros and mCidades hold the code in positions 1-6 and the name in
                    ' positions 10-39. There is no Exit For, so the name of every matching entry
                    ' is appended.
                    For x = 1 To Declara.ELBairros
                        ' The company bairro is compared with the numeric value of the first six
                        ' characters of each entry, so leading zeros in the array do not matter.
                        ' Example: an entry starting "000123" matches a bairro of 123.
                        If Declara.xRow_EMP.Item("bairro") = Val(Mid$(Declara.mBairros(x), 1, 6)) Then
                            Declara.wwsNew(54) += "  " + RTrim$(Mid$(Declara.mBairros(x), 10, 30))
                        End If
                    Next
                    For x = 1 To Declara.ELCidades
                        If Declara.xRow_EMP.Item("cidade") = Val(Mid$(Declara.mCidades(x), 1, 6)) Then
                            Declara.wwsNew(54) += "  " + RTrim$(Mid$(Declara.mCidades(x), 10, 30))
                        End If
                    Next
                    ' The state is appended untrimmed. The 100-character cut and the final RTrim$
                    ' deal with any trailing spaces it brings.
                    Declara.wwsNew(54) += "  " + Declara.xRow_EMP.Item("estado")
                    ' The assembled company address is cut to 100 characters before the usual
                    ' width fitting.
                    If Len(RTrim$(Declara.wwsNew(54))) > 100 Then
                        Declara.wwsNew(54) = Mid$(Declara.wwsNew(54), 1, 100)
                    End If
                    k = 1
                End If

                '****************************************************
                If wCampo = "005" Then
                    Declara.wwsNew(54) = RTrim$(Declara.xRow_EMP.Item("endereco"))
                    k = 1
                End If

                '****************************************************
                If wCampo = "006" Then
                    Declara.wwsNew(54) = RTrim$(Declara.xRow_EMP.Item("numero"))
                    k = 1
                End If

                '****************************************************
                If wCampo = "007" Then
                    k = 1
                    ' k is set on both paths, so a null complemento still produces a blank field
                    ' of the full width.
                    If Declara.xRow_EMP.IsNull("complemento") Then
                        Declara.wwsNew(54) = ""
                    Else
                        Declara.wwsNew(54) = RTrim$(Declara.xRow_EMP.Item("complemento"))
                        k = 1
                    End If
                End If

                '****************************************************
                If wCampo = "008" Then
                    ' The CEP is split the same way as in code 004, as five characters, a hyphen
                    ' and the next three, taken straight from the column.
                    Declara.wwsNew(54) = Mid$(Declara.xRow_EMP.Item("cep"), 1, 5) + "-" + Mid$(Declara.xRow_EMP.Item("cep"), 6, 3)
                    k = 1
                End If

                '****************************************************
                If wCampo = "009" Then
                    k = 1
                    ' "????" remains when no neighbourhood code matches. When several match, the
                    ' last match wins.
                    Declara.wwsNew(54) = "????"
                    For w = 1 To Declara.ELBairros
                        If Declara.xRow_EMP.Item("bairro") = Val(Mid$(Declara.mBairros(w), 1, 6)) Then
                            ' Unlike code 004, the neighbourhood name is not trimmed here. When k
                            ' is 1, the final fitting removes the trailing spaces.
                            Declara.wwsNew(54) = Mid$(Declara.mBairros(w), 10, 30)
                        End If
                    Next
                End If

                '****************************************************
                If wCampo = "010" Or wCampo = "012" Then
                    k = 1
                    Declara.wwsNew(54) = "????"
                    For w = 1 To Declara.ELCidades
                        If Declara.xRow_EMP.Item("cidade") = Val(Mid$(Declara.mCidades(w), 1, 6)) Then
                            ' The two trailing spaces follow the city name for 010 only. For 012
                            ' they are trimmed away before today's date is appended after ", ".
                            Declara.wwsNew(54) = Trim$(Mid$(Declara.mCidades(w), 10, 30)) + "  "
                        End If
                    Next
                    If wCampo = "012" Then
                        ' The final text is the trimmed city, a comma, a space and today's slashed
                        ' date. When no city matches, it reads "????, " followed by the date.
                        Declara.wwsNew(54) = Trim$(Declara.wwsNew(54)) + ", " + Declara.Hoje_com_Barras
                    End If
                End If

                '****************************************************
                If wCampo = "011" Then
                    Declara.wwsNew(54) = Declara.xRow_EMP.Item("estado")
                End If

                '****************************************************
                If wCampo = "041" Then   '''' Periodo da Folha
                    ' Both period dates are already in slashed form, so the result reads as "start
                    ' a end" with no further conversion.
                    Declara.wwsNew(54) = Declara.FolhaUSU_DataI_Barras + " a " + Declara.FolhaUSU_DataF_Barras
                    k = 1
                End If

                '****************************************************
                If wCampo = "042" Then
                    ' Positions 4-10 of a dd/mm/yyyy text are mm/yyyy.
                    Declara.wwsNew(54) = Mid$(Declara.FolhaUSU_DataF_Barras, 4, 7)
                    k = 1
                End If

                '****************************************************
                If wCampo = "043" Then
                    ' FolhaUSU_DataF is read as yyyymmdd: positions 5-6 give the month that
                    ' indexes MesesNomes, and positions 1-4 give the year. Example: month "03"
                    ' selects MesesNomes(3).
                    Declara.wwsNew(54) = Declara.MesesNomes(Val(Mid$(Declara.FolhaUSU_DataF, 5, 2))) + "/" + Mid$(Declara.FolhaUSU_DataF, 1, 4)
                    k = 1
                End If

                '****************************************************
                If wCampo = "101" Then
                    ' The result of ZeroAntes is read from CampoZero. The same holds for codes
                    ' 104, 106 and 120.
                    Call SubRot.ZeroAntes(Declara.xRow_CAD.Item("registro"), 8)
                    Declara.wwsNew(54) = Declara.CampoZero
                    k = 1
                End If

                '****************************************************
                If wCampo = "102" Then
                    ' The name is copied untrimmed. The final RTrim$ and padding bring it to the
                    ' entry width.
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("nome")
                    k = 1
                End If

                '****************************************************
                If wCampo = "103" Then
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("nomeresumido")
                    k = 1
                End If

                '****************************************************
                If wCampo = "104" Then
                    Call SubRot.ZeroAntes(Declara.xRow_CAD.Item("funcao"), 6)
                    Declara.wwsNew(54) = Declara.CampoZero
                    k = 1
                End If

                '****************************************************
                If wCampo = "105" Or wCampo = "106" Then
                    k = 1
                    ' After the lookup the code reads xRow_Funcao directly, so it depends on
                    ' Leitura_TabFuncao leaving that row positioned on the function found. Code
                    ' 109, by contrast, positions the row itself from xtabFuncao.
                    Call SR_Leitura.Leitura_TabFuncao(Declara.xRow_CAD.Item("funcao"))
                    ' wwsNew(11) is scratch space that codes 192 and 194 also use, so whatever it
                    ' held before is lost.
                    Declara.wwsNew(11) = Declara.xRow_Funcao.Item("nome")
                    ''=== Acerto 05/03/2019 =====================
                    If Declara.xRow_Funcao.Item("acesso") = 165 Then
                        ' For function row 165 the name comes from Funcao50(165) with a leading
                        ' space. Code 105 keeps that space because it uses RTrim$ only, while code
                        ' 106 removes it with Trim$.
                        Declara.wwsNew(11) = " " + Declara.Funcao50(165)
                    End If
                    '============================================
                    If wCampo = "105" Then
                        Declara.wwsNew(54) = RTrim$(Declara.wwsNew(11))
                    End If
                    If wCampo = "106" Then
                        Call SubRot.ZeroAntes(Declara.xRow_CAD.Item("funcao"), 6)
                        ' The result is CampoZero (the function code passed to ZeroAntes with
                        ' length 6), a hyphen, and the trimmed function name, in that order.
                        Declara.wwsNew(54) = Declara.CampoZero + "-" + Trim$(Declara.wwsNew(11))
                    End If
                End If


                '****************************************************
                If wCampo = "109" Then      '---- Função Descrição  = REG1
                    wMarca = 0
                    ' Only the first row with op1 = 1 and op2 = 1 is used, taken in the order
                    ' loaded at entry. If the function is not found, "????" is left but k stays 0,
                    ' so the value is not width-fitted.
                    For w = 0 To Declara.xTabREG.Rows.Count - 1
                        ' xRow_REG is left on the row being examined, so after the loop it points
                        ' to the matched row, or to the last row when nothing matched.
                        Declara.xRow_REG = Declara.xTabREG.Rows(w)
                        If Declara.xRow_REG.Item("op1") = 1 And Declara.xRow_REG.Item("op2") = 1 Then
                            wMarca = 1
                            ' ref2 of the matched row holds the function code passed to the
                            ' lookup.
                            Call SR_Leitura.Leitura_TabFuncao(Declara.xRow_REG.Item("ref2"))
                            If Declara.xtabFuncao.Rows.Count > 0 Then
                                Declara.xRow_Funcao = Declara.xtabFuncao.Rows(0)
                                Declara.wwsNew(54) = RTrim$(Declara.xRow_Funcao.Item("nome"))

                                k = 1
                            Else
                                Declara.wwsNew(54) = "????"
                            End If

                            '' Alteracao para Acerto em 05/03/2019
                            If Declara.xtabFuncao.Rows.Count > 0 AndAlso Declara.xRow_Funcao.Item("acesso") = 165 Then
                                Declara.wwsNew(54) = " " + Declara.Funcao50(165)
                            End If
                            ' The search stops at the first op1 = 1, op2 = 1 row, whether or not
                            ' its function was found.
                            Exit For
                        End If
                    Next
                End If


                '****************************************************
                If wCampo = "110" Then      '---- Função CBO    = REG1
                    wMarca = 0
                    For w = 0 To Declara.xTabREG.Rows.Count - 1
                        Declara.xRow_REG = Declara.xTabREG.Rows(w)
                        If Declara.xRow_REG.Item("op1") = 1 And Declara.xRow_REG.Item("op2") = 1 Then
                            wMarca = 1
                            Call SR_Leitura.Leitura_TabFuncao(Declara.xRow_REG.Item("ref2"))
                            ' As in code 105, the CBO is read from xRow_Funcao right after the
                            ' lookup, without the row-count check that 109 makes.
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_Funcao.Item("cbo"))
                            k = 1
                            Exit For
                        End If
                    Next
                End If

                '****************************************************
                '************* REG1 = 41     Variaveis      ********* 
                '****************************************************
                If wCampo = 116 Then

                    ' The branch fields 116-118 and 404-411 are filled only when mPara1(1) is "S".
                    ' Otherwise they keep the empty value set at entry.
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            ' The branch CNPJ and name are joined and cut to 30 characters.
                            Declara.wwsNew(54) = Declara.xRow_Filial.Item("cnpj") + " " + Declara.xRow_Filial.Item("nome")
                            Declara.wwsNew(54) = Mid$(Declara.wwsNew(54), 1, 30)
                            k = 1
                        End If
                    End If
                End If


                '****************************************************
                '************* REG1 = 41     Variaveis      ********* 
                '****************************************************
                If wCampo = 117 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            ' The branch row's cnpj is appended to the company's 8-character root.
                            ' This only produces a full number when that column holds the
                            ' remaining 6 characters.
                            Call SubRot.Pontua_CNPJ_CEI_CPF_PIS(Mid(Declara.xRow_EMP.Item("cnpj"), 1, 8) + Declara.xRow_Filial.Item("cnpj"), "CNPJ")
                            ' The formatted CNPJ is read back from wwsNew(1), the slot
                            ' Pontua_CNPJ_CEI_CPF_PIS writes.
                            Declara.wwsNew(54) = RTrim$(Declara.wwsNew(1))
                            k = 1
                        End If
                    End If
                End If

                '****************************************************
                '************* REG1 = 41     Variaveis      ********* 
                '****************************************************
                If wCampo = 118 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.wwsNew(54) = Declara.xRow_Filial.Item("nome")
                        End If
                    End If
                End If

                '****************************************************
                '************* REG1 = 41     Variaveis      ********* 
                '****************************************************
                If wCampo = 118 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.wwsNew(54) = Declara.xRow_Filial.Item("nome")
                        End If
                    End If
                End If

                If wCampo = 404 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            ' Localiza_Bairro and Localiza_CIDADE work from Acesso_Bairro1 and
                            ' Acesso_Cidade1, so each must be set before its call.
                            Declara.Acesso_Bairro1 = Declara.xRow_Filial.Item("bairro")
                            Call Localiza_Bairro()
                            ' If no neighbourhood entry matches, wwsNew(101) keeps whatever value
                            ' it already held, and the address line below includes it.
                            For w = 1 To Declara.ELBairros
                                If Declara.xRow_Filial.Item("bairro") = Val(Mid$(Declara.mBairros(w), 1, 6)) Then
                                    ' The neighbourhood name is trimmed here so the joined address
                                    ' below keeps single spaces between parts.
                                    Declara.wwsNew(101) = RTrim$(Mid$(Declara.mBairros(w), 10, 30))
                                End If
                            Next
                            Declara.Acesso_Cidade1 = Declara.xRow_Filial.Item("cidade")
                            Call Localiza_CIDADE()
                            ' The name from xRow_TABTAB is the fallback. A match in mCidades below
                            ' replaces it.
                            Declara.wwsNew(102) = Declara.xRow_TABTAB.Item("nome")
                            For w = 1 To Declara.ELCidades
                                If Declara.xRow_Filial.Item("cidade") = Val(Mid$(Declara.mCidades(w), 1, 6)) Then
                                    Declara.wwsNew(102) = RTrim$(Mid$(Declara.mCidades(w), 10, 30))
                                End If
                            Next
                            ' Street, number, complement, neighbourhood, city and state are joined
                            ' with single spaces, followed by three spaces, "CEP:", and the CEP
                            ' cut as five characters, a hyphen and three. An empty part still
                            ' keeps its separating space, so two spaces can appear in a row.
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_Filial.Item("endereco")) + " " + RTrim$(Declara.xRow_Filial.Item("numero")) + " " +
                                                 RTrim$(Declara.xRow_Filial.Item("complemento")) + " " + RTrim$(Declara.wwsNew(101)) + " " +
                                                 RTrim$(Declara.wwsNew(102)) + " " + RTrim$(Declara.xRow_Filial.Item("estado")) + "   CEP:" + Mid$(Declara.xRow_Filial.Item("cep"), 1, 5) + "-" +
                                                 Mid$(Declara.xRow_Filial.Item("cep"), 6, 3)
                        End If
                    End If
                End If

                If wCampo = 405 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            ' Each branch column in codes 405-411 is read from a fresh
                            ' Leitura_TabFilial call, so xTabFilial and xRow_Filial end the call
                            ' holding the employee's branch.
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_Filial.Item("endereco"))
                        End If
                    End If
                End If

                If wCampo = 406 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_Filial.Item("numero"))
                        End If
                    End If
                End If

                If wCampo = 407 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_Filial.Item("complemento"))
                        End If
                    End If
                End If

                If wCampo = 408 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            ' The CEP text keeps its "   CEP:" prefix, so the field starts with
                            ' three spaces.
                            Declara.wwsNew(54) = "   CEP:" + Mid$(Declara.xRow_Filial.Item("cep"), 1, 5) + "-" +
                                                     Mid$(Declara.xRow_Filial.Item("cep"), 6, 3)
                        End If
                    End If
                End If

                If wCampo = 409 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.Acesso_Bairro1 = Declara.xRow_Filial.Item("bairro")
                            ' Localiza_Bairro runs with Acesso_Bairro1 set, but the name in the
                            ' field comes from the mBairros scan below. When no entry matches, the
                            ' field stays empty.
                            Call Localiza_Bairro()
                            For w = 1 To Declara.ELBairros
                                If Declara.xRow_Filial.Item("bairro") = Val(Mid$(Declara.mBairros(w), 1, 6)) Then
                                    Declara.wwsNew(54) = RTrim$(Mid$(Declara.mBairros(w), 10, 30))
                                End If
                            Next

                        End If
                    End If
                End If

                If wCampo = 410 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.Acesso_Cidade1 = Declara.xRow_Filial.Item("cidade")
                            Call Localiza_CIDADE()

                            ' wwsNew(102) receives the TABTAB name, while the field itself takes
                            ' its value only from the mCidades scan. When no city entry matches,
                            ' the field stays empty.
                            Declara.wwsNew(102) = Declara.xRow_TABTAB.Item("nome")


                            For w = 1 To Declara.ELCidades
                                If Declara.xRow_Filial.Item("cidade") = Val(Mid$(Declara.mCidades(w), 1, 6)) Then
                                    Declara.wwsNew(54) = RTrim$(Mid$(Declara.mCidades(w), 10, 30))
                                End If
                            Next
                        End If
                    End If
                End If

                If wCampo = 411 Then
                    If Declara.mPara1(1) = "S" Then
                        '----------------------------------------------------------------
                        '-------    FILIAL DA EMPRESA (Reg1, op = 41, cod1 = "FL") ------
                        '----------------------------------------------------------------
                        Call SR_Leitura.Leitura_TabFilial(Declara.xRow_CAD.Item("filialw"))
                        If Declara.xTabFilial.Rows.Count > 0 Then
                            Declara.xRow_Filial = Declara.xTabFilial.Rows(0)
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_Filial.Item("estado"))
                        End If
                    End If
                End If


                '****************************************************
                '************* CADASTRO ESPECIFICO - LOTACAO
                '****************************************************
                If wCampo = "120" Then
                    Call SubRot.ZeroAntes(Declara.xRow_CAD.Item("localtrabalhow"), 6)
                    Declara.wwsNew(54) = Declara.CampoZero
                    k = 1
                End If

                If wCampo = "121" Or wCampo = "122" Then
                    k = 1
                    ' mLT holds the code in positions 1-6 and the name in positions 14-43. Exit
                    ' For leaves w on the matching entry. With no match, w ends at ELLT + 1.
                    For w = 1 To Declara.ELLT
                        If Declara.xRow_CAD.Item("localtrabalhow") = Val(Mid$(Declara.mLT(w), 1, 6)) Then
                            Exit For
                        End If
                    Next
                    If wCampo = "121" And w <= Declara.ELLT Then
                        ' Positions 14-43 of the matching entry give the lotação name. With no
                        ' match the field stays empty, and because k is already 1 it is still
                        ' padded to the full width.
                        Declara.wwsNew(54) = RTrim$(Mid$(Declara.mLT(w), 14, 30))
                    End If
                    If wCampo = "122" And w <= Declara.ELLT Then
                        ' Code 122 returns the whole mLT entry, code and name together.
                        Declara.wwsNew(54) = Declara.mLT(w)
                    End If
                End If

                If wCampo = "129" Then
                    wMarca = 0
                    ''  = REG1 = (1-Lotacao / 2-LOCAL) 
                    For w = 0 To Declara.xTabREG.Rows.Count - 1
                        Declara.xRow_REG = Declara.xTabREG.Rows(w)
                        ' Rows with op1 = 1 and op2 = 21 carry the employee's lotação code in
                        ' ref2. Only the first such row is used.
                        If Declara.xRow_REG.Item("op1") = 1 And Declara.xRow_REG.Item("op2") = 21 Then
                            wMarca = 1
                            For x = 1 To Declara.ELLT
                                ' The inner scan uses x so the outer w loop over REG rows is not
                                ' disturbed. This Exit For leaves only the inner loop.
                                If Declara.xRow_REG.Item("ref2") = Val(Mid$(Declara.mLT(x), 1, 6)) Then
                                    Exit For
                                End If
                            Next
                            ' When no lotação entry matches, x ends at ELLT + 1 and the field
                            ' stays empty. k is still set, and the outer Exit For ends the row
                            ' scan.
                            If x <= Declara.ELLT Then Declara.wwsNew(54) = RTrim$(Mid$(Declara.mLT(x), 14, 30))
                            k = 1
                            Exit For
                        End If
                    Next
                End If

                '****************************************************
                '****************************************************
                If wCampo = "130" Then
                    Declara.wwsNew(54) = RTrim$(Declara.xRow_CAD.Item("centrocustow"))
                    k = 1
                End If

                If wCampo = "131" Or wCampo = "132" Then
                    k = 1
                    ' The cost centre is looked up by the employee's centrocustow, and only the
                    ' first returned row is used.
                    Call SR_Leitura.Leitura_TabCC("", Declara.xRow_CAD.Item("centrocustow"), "")
                    If Declara.xTabCC.Rows.Count = 0 Then
                        If wCampo = "131" Then
                            ' Both codes print "???" when no cost-centre row is found. Because k
                            ' is already 1, the text is width-fitted like any other value.
                            Declara.wwsNew(54) = "???"
                        End If
                        If wCampo = "132" Then
                            Declara.wwsNew(54) = "???"
                        End If
                    Else
                        Declara.xRow_CC = Declara.xTabCC.Rows(0)
                        If wCampo = "131" Then
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_CC.Item("nome"))
                        End If
                        If wCampo = "132" Then
                            ' The prefix comes from the centrocusto column, while the lookup above
                            ' used centrocustow. The two are joined by a hyphen.
                            Declara.wwsNew(54) = RTrim$(Declara.xRow_CAD.Item("centrocusto")) + "-" + RTrim$(Declara.xRow_CC.Item("nome"))
                        End If
                    End If

                End If

                '****************************************************
                If wCampo = "140" Then
                    Call SubRot.PONTUA(Declara.xRow_CAD.Item("salariow"), 2)
                    ' The value is right-aligned in 13 characters. Example: an 8-character amount
                    ' gets 5 leading spaces. A formatted amount longer than 13 characters would
                    ' give Space$ a negative count, which throws.
                    Declara.wwsNew(54) = Space$(13 - Len(Declara.wwsNew(1))) + Declara.wwsNew(1)
                    k = 1
                End If

                '****************************************************
                If wCampo = "148" Then
                    Call SubRot.Valor_por_Extenso(Declara.xRow_CAD.Item("salariow"))
                    ' Valor_por_Extenso leaves its text in ExtensoFinal, which is wrapped in
                    ' parentheses here.
                    Declara.wwsNew(54) = "(" + Declara.ExtensoFinal + ")"
                End If

                '****************************************************
                If wCampo = "144" Then
                    wMarca = 0
                    'REG1 = (5-Valor do Beneficio) 
                    For w = 0 To Declara.xTabREG.Rows.Count - 1
                        Declara.xRow_REG = Declara.xTabREG.Rows(w)
                        ' Benefit rows have op1 = 5. A positive ref2 takes priority. Otherwise
                        ' campotxt24 is used, provided it is neither empty nor "0".
                        If Declara.xRow_REG.Item("op1") = 5 Then
                            wMarca = 1
                            ' A ref2 above zero is taken as the amount. The campotxt24 test runs
                            ' only when ref2 is zero or negative, and a row failing both tests
                            ' lets the scan move on to the next op1 = 5 row.
                            If Declara.xRow_REG.Item("ref2") > 0 Then
                                ' For F10CliN 690, the amount is not right-aligned. Text chosen by
                                ' the function's CBO code may be appended to it. If the function
                                ' row is missing, the field stays empty, and the Exit For still
                                ' ends the search.
                                If Declara.F10CliN = 690 Then
                                    ' This branch looks up the function by funcaow. Codes 105, 106
                                    ' and 110 use funcao or ref2 instead.
                                    Call Leitura_TabFuncao(Declara.xRow_CAD.Item("funcaow"))
                                    If Declara.xtabFuncao.Rows.Count > 0 Then
                                        Declara.xRow_Funcao = Declara.xtabFuncao.Rows(0)
                                        ' The amount is formatted before the CBO checks, so any
                                        ' added phrase can follow it in wwsNew(1).
                                        Call SubRot.PONTUA(Declara.xRow_REG.Item("ref2"), 2)
                                        If Declara.xRow_Funcao.Item("cbo") = "521110" Then
                                            ' Each CBO match replaces wwsNew(1) with a leading
                                            ' space, the trimmed amount and a fixed phrase. Any
                                            ' other CBO keeps the amount exactly as PONTUA
                                            ' formatted it.
                                            Declara.wwsNew(1) = " " + Trim$(Declara.wwsNew(1)) + " + Comissões s/Vendas Liquidas"
                                        End If

                                        If Declara.xRow_Funcao.Item("cbo") = "421125" Then
                                            Declara.wwsNew(1) = " " + Trim$(Declara.wwsNew(1)) + " + 10% por Mes"
                                        End If

                                        Declara.wwsNew(54) = Declara.wwsNew(1)
                                        k = 1
                                    End If
                                Else
                                    ' Outside client 690, the benefit amount is right-aligned in
                                    ' 13 characters, the same way as the salary in code 140.
                                    Call SubRot.PONTUA(Declara.xRow_REG.Item("ref2"), 2)
                                    Declara.wwsNew(54) = Space$(13 - Len(Declara.wwsNew(1))) + Declara.wwsNew(1)
                                    k = 1
                                End If
                                Exit For
                            ElseIf Declara.xRow_REG.Item("campotxt24") <> "" And Declara.xRow_REG.Item("campotxt24") <> "0" Then
                                ' Val reads the leading numeric part of the text. Example: a
                                ' campotxt24 of "1500" formats as the same amount that a ref2 of
                                ' 1500 would give.
                                Call SubRot.PONTUA(Val(Declara.xRow_REG.Item("campotxt24")), 2)
                                Declara.wwsNew(54) = Space$(13 - Len(Declara.wwsNew(1))) + Declara.wwsNew(1)
                                k = 1
                                Exit For
                            End If
                        End If
                    Next
                End If

                '****************************************************
                If wCampo = "145" Then
                    wMarca = 0
                    ''= REG1 = (5-Valor do Beneficio) 
                    For w = 0 To Declara.xTabREG.Rows.Count - 1
                        Declara.xRow_REG = Declara.xTabREG.Rows(w)
                        If Declara.xRow_REG.Item("op1") = 5 Then
                            wMarca = 1
                            If Declara.xRow_REG.Item("ref2") > 0 Then
                                If Declara.F10CliN = 690 Then
                                    ' For code 145 the function row is checked only for its
                                    ' presence. None of its columns change the amount in words.
                                    Call SR_Leitura.Leitura_TabFuncao(Declara.xRow_CAD.Item("funcaow"))
                                    If Declara.xtabFuncao.Rows.Count > 0 Then
                                        Declara.xRow_Funcao = Declara.xtabFuncao.Rows(0)
                                        Call SubRot.Valor_por_Extenso(Declara.xRow_REG.Item("ref2"))
                                        Declara.wwsNew(54) = "(" + Declara.ExtensoFinal + ")"
                                        k = 1
                                    End If
                                Else
                                    Call SubRot.Valor_por_Extenso(Declara.xRow_REG.Item("ref2"))
                                    Declara.wwsNew(54) = "(" + Declara.ExtensoFinal + ")"
                                    k = 1
                                End If

                                Exit For
                            ElseIf Declara.xRow_REG.Item("campotxt24") <> "" AndAlso Declara.xRow_REG.Item("campotxt24") > 0 Then
                                ' The text value is passed to Valor_por_Extenso unchanged, and its
                                ' result is read from ExtensoFinal.
                                Call SubRot.Valor_por_Extenso(Declara.xRow_REG.Item("campotxt24"))
                                Declara.wwsNew(54) = "(" + Declara.ExtensoFinal + ")"
                                k = 1
                                Exit For
                            End If
                        End If
                    Next
                End If


                '****************************************************
                '************* CAD_FICHA     Variaveis      **********
                '****************************************************
                If wCampo = "146" Then
                    ' Any tiposal other than "M" or "H" leaves k at 0 and the field empty.
                    If Declara.xRow_CAD.Item("tiposal") = "M" Then
                        Declara.wwsNew(54) = "MES"
                        k = 1
                    End If
                    If Declara.xRow_CAD.Item("tiposal") = "H" Then
                        Declara.wwsNew(54) = "HORA"
                        k = 1
                    End If
                End If

                '************************************************
                If wCampo = "150" Then
                    ' BarraData with "I" leaves the slashed date in wd. Every date field in this
                    ' routine reads it from there right after the call.
                    Call SubRot.BarraData(Declara.xRow_CAD.Item("datanascimento"), "I")
                    Declara.wwsNew(54) = Declara.wd
                    k = 1
                End If

                '************************************************
                If wCampo = "152" Then
                    ' The literal "IDADE" is printed. No age is computed in this branch.
                    Declara.wwsNew(54) = "IDADE"
                    k = 1
                End If

                '************************************************
                If wCampo = "154" Then
                    Call SubRot.BarraData(Declara.xRow_CAD.Item("dataadmissao"), "I")
                    Declara.wwsNew(54) = Declara.wd
                    k = 1
                End If

                If wCampo = "155" Then                                  ''^^^^^^alterado em 24/11/2020
                    ' The literal "T.S." is printed. No length of service is computed here.
                    Declara.wwsNew(54) = "T.S."    ''TEMPO DE SERVICO
                    k = 1
                End If


                '************************************************
                If wCampo = "158" Then
                    Call SubRot.BarraData(Declara.xRow_CAD.Item("datademissao"), "I")
                    Declara.wwsNew(54) = Declara.wd
                    k = 1
                End If
                ''===========================================
                If wCampo = "160" Then
                    ' Str puts a leading space before non-negative numbers, for example Str(12345)
                    ' gives " 12345". The final RTrim keeps that space. The same applies to 162
                    ' and 332.
                    Declara.wwsNew(54) = Str(Declara.xRow_CAD.Item("ctps_numero"))
                    k = 1
                End If

                ''===========================================
                If wCampo = "162" Then
                    Declara.wwsNew(54) = Str(Declara.xRow_CAD.Item("ctps_serie"))
                    k = 1
                End If

                If wCampo = "164" Then
                    Call SubRot.BarraData(Declara.xRow_CAD.Item("ctps_data"), "I")
                    Declara.wwsNew(54) = Declara.wd
                    k = 1
                End If

                If wCampo = "166" Then
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("ctps_uf")
                    k = 1
                End If

                '************************************************
                If wCampo = "170" Then
                    ' CPF and PIS are formatted with the fixed labels "CPF" and "PIS" instead of a
                    ' type column.
                    Call SubRot.Pontua_CNPJ_CEI_CPF_PIS(Declara.xRow_CAD.Item("cpf"), "CPF")
                    Declara.wwsNew(54) = Declara.wwsNew(1)
                    k = 1
                End If

                If wCampo = "172" Then
                    Call SubRot.Pontua_CNPJ_CEI_CPF_PIS(Declara.xRow_CAD.Item("pis"), "PIS")
                    Declara.wwsNew(54) = Declara.wwsNew(1)
                    k = 1
                End If


                If wCampo = "174" Then
                    ' The identity number and issuing body are copied as stored, with no
                    ' formatting.
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("id_num")
                    k = 1
                End If

                If wCampo = "175" Then
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("id_orgao")
                    k = 1
                End If

                If wCampo = "176" Then
                    Call SubRot.BarraData(Declara.xRow_CAD.Item("id_data"), "I")
                    Declara.wwsNew(54) = Declara.wd
                    k = 1
                End If

                '************************************************
                If wCampo = "180" Then
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("nomemae")
                    k = 1
                End If

                '************************************************
                If wCampo = "182" Then
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("nomepai")
                    k = 1
                End If

                '************************************************
                If wCampo = "190" Then
                    k = 1
                    ' Any sexo other than "M" or "F" still sets k, so the field prints as blanks.
                    If Declara.xRow_CAD.Item("sexo") = "M" Then
                        Declara.wwsNew(54) = "MASCULINO"
                    End If
                    If Declara.xRow_CAD.Item("sexo") = "F" Then
                        Declara.wwsNew(54) = "FEMININO"
                    End If
                End If

                '************************************************

                If wCampo = "191" Then
                    k = 1
                    ' Values outside 1-5 leave the field blank. Because k is already 1, the field
                    ' still prints at full width.
                    If Declara.xRow_CAD.Item("estadocivil") = "1" Then
                        ' All labels fit in 9 characters. Trailing spaces are removed by the width
                        ' fitting anyway.
                        Declara.wwsNew(54) = "SOLTEIRO "
                    End If
                    If Declara.xRow_CAD.Item("estadocivil") = "2" Then
                        Declara.wwsNew(54) = "CASADO   "
                    End If
                    If Declara.xRow_CAD.Item("estadocivil") = "3" Then
                        Declara.wwsNew(54) = "SEPARADO "
                    End If
                    If Declara.xRow_CAD.Item("estadocivil") = "4" Then
                        Declara.wwsNew(54) = "DIVORCIAD"
                    End If
                    If Declara.xRow_CAD.Item("estadocivil") = "5" Then
                        Declara.wwsNew(54) = "VIUVO"
                    End If
                End If

                '************************************************
                ' Tabela 300<---AQUISITIVO(REG1/OP3) - Período de Aquisição
                If wCampo = "192" Then
                    ' k is set before the read, so both the date range and the not-registered text
                    ' are width-fitted.
                    k = 1
                    ' Rows with op 3 and 1 hold the acquisition period in data1i-data1f and the
                    ' leave period in data2i-data2f. With data2i DESC, row 0 has the latest
                    ' data2i.
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 3, 1, "", "", "", "", "", "", "", "", "", "data2i DESC")

                    ' From here on, xTabREG holds only op 3/1 rows until another read replaces
                    ' them. The rows loaded at entry are no longer available in this call.
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Call SubRot.BarraData(Declara.xRow_REG.Item("data1i"), "I")
                        Declara.wwsNew(11) = Declara.wd
                        Call SubRot.BarraData(Declara.xRow_REG.Item("data1f"), "I")
                        Declara.wwsNew(12) = Declara.wd
                        ' The start and end dates are held in wwsNew(11) and wwsNew(12) because
                        ' each BarraData call overwrites wd, so both must be saved before they can
                        ' be joined.
                        Declara.wwsNew(54) = Declara.wwsNew(11) + " a " + Declara.wwsNew(12)
                    Else
                        Declara.wwsNew(54) = "  FÉRIAS NÃO REGISTRADA  "
                    End If
                End If

                ' Tabela 300<---AQUISITIVO(REG1/OP3) - Período para Gozo de Férias
                If wCampo = "194" Then
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 3, 1, "", "", "", "", "", "", "", "", "", "data2i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        ' Code 194 reads the same latest row as 192 but joins data2i and data2f,
                        ' the leave period, instead.
                        Call SubRot.BarraData(Declara.xRow_REG.Item("data2i"), "I")
                        Declara.wwsNew(11) = Declara.wd
                        Call SubRot.BarraData(Declara.xRow_REG.Item("data2f"), "I")
                        Declara.wwsNew(12) = Declara.wd
                        Declara.wwsNew(54) = Declara.wwsNew(11) + " a " + Declara.wwsNew(12)
                    Else
                        Declara.wwsNew(54) = "  FÉRIAS NÃO REGISTRADA  "
                    End If
                End If

                ' Acesso_TabHORA = Horário 1 = Cadastro de Funcionário
                Declara.Acesso_TabHORA = Declara.xRow_CAD.Item("horario")
                '*************************************************************
                If wCampo >= "211" And wCampo <= "219" Then
                    ' This is a string range test, so it relies on three-digit codes; "2150", for
                    ' instance, would also fall inside it. Leitura_TabHora reads the schedule
                    ' selected by the Acesso_TabHORA value assigned just above.
                    Call SR_Leitura.Leitura_TabHora()
                    If Declara.xTabHora.Rows.Count = 0 Then
                        ' With no schedule row the routine leaves early. wwsNew(54) stays empty,
                        ' no width fitting is applied, and the trace depth is popped here because
                        ' the normal exit is skipped.
                        Call SubRot.MSGBOX_ROTINA("0500", "Atenção:  Horário deste Funcionário")
                        Declara.ELLocal -= 1
                        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
                        Exit Sub
                    Else
                        ' The routines called for 211-219 take no arguments, so what they produce
                        ' comes from shared state, including the schedule row positioned here.
                        Declara.xRow_Hora = Declara.xTabHora.Rows(0)
                    End If
                End If

                If wCampo = "211" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(1)
                End If

                If wCampo = "212" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(2)
                    If RTrim$(Declara.wwsNew(54)) = "" Then
                        Declara.wwsNew(54) = ">> <<"
                    End If
                End If

                If wCampo = "213" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(3)
                    If RTrim$(Declara.wwsNew(54)) = "" Then
                        Declara.wwsNew(54) = ">> <<"
                    End If
                End If

                If wCampo = "214" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(4)
                    If RTrim$(Declara.wwsNew(54)) = "" Then
                        Declara.wwsNew(54) = ">> <<"
                    End If
                End If

                If wCampo = "215" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(5)
                    If RTrim$(Declara.wwsNew(54)) = "" Then
                        Declara.wwsNew(54) = ">> <<"
                    End If
                End If

                If wCampo = "216" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(6)
                    If RTrim$(Declara.wwsNew(54)) = "" Then
                        Declara.wwsNew(54) = ">> <<"
                    End If
                End If

                If wCampo = "217" Then
                    Call SR_Preenche.Preenche_1Horario_Completo()
                    Declara.wwsNew(54) = Declara.mWW(7)
                    If RTrim$(Declara.wwsNew(54)) = "" Then
                        Declara.wwsNew(54) = ">> <<"
                    End If
                End If

                If wCampo = "219" Then
                    ' Code 219 prints the one-line schedule text that
                    ' Imprimir_Linha_Horario_em_1Linha leaves in wwsNew(1).
                    Call SR_Imprimir.Imprimir_Linha_Horario_em_1Linha()
                    Declara.wwsNew(54) = Declara.wwsNew(1)
                End If

                '------------------------------------------------------------------
                '-------- PREENCHIMENTO DO VENCIMENTO DO CONTRATO DE EXPERIENCIA
                '------------------------------------------------------------------
                If wCampo >= "228" And wCampo <= "239" Then
                    ' The day offsets are one less than 20, 15, 30, 40, 45, 55, 60, 70, 80 and 90.
                    ' Note that 238 uses 79 and 237 uses 89.
                    If wCampo = "228" Then
                        ' Example: code 231 passes 29, so if the admission day counts as day one,
                        ' the date given falls on day 30.
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 19, "I")
                    End If
                    If wCampo = "230" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 14, "I")
                    End If
                    If wCampo = "231" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 29, "I")
                    End If
                    If wCampo = "232" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 39, "I")
                    End If
                    If wCampo = "233" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 44, "I")
                    End If
                    If wCampo = "234" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 54, "I")
                    End If
                    If wCampo = "235" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 59, "I")
                    End If
                    If wCampo = "236" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 69, "I")
                    End If
                    If wCampo = "238" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 79, "I")
                    End If
                    If wCampo = "237" Then
                        Call SubRot.Data_Xdias_Data(Declara.xRow_CAD.Item("dataadmissao"), 89, "I")
                    End If
                    ' The date from Data_Xdias_Data arrives in wd. It is copied here because
                    ' BarraData writes its result to wd as well.
                    Declara.wwsNew(1) = Declara.wd
                    Call SubRot.BarraData(Declara.wwsNew(1), "I")
                    Declara.wwsNew(54) = Declara.wd
                End If

                '------------------------------------------------------------------
                '------ LOCALIZA TABREG 7 = ENDERECO DO FUNCIONARIO   -----
                '------------------------------------------------------------------
                If wCampo = "311" Then
                    ' Code 311 takes the whole address as one line, which Linha_Endereco_Tabreg
                    ' leaves in wwsNew(1). Codes 312-318 instead cut single parts out of the
                    ' address record.
                    k = 1
                    Declara.Leitura_Unica_TABREG6 = 2
                    Call SR_Print.Linha_Endereco_Tabreg(2)
                    Declara.wwsNew(54) = Declara.wwsNew(1)
                End If

                If wCampo = "312" Then            '*** Logradouro/Endereço
                    k = 1
                    ' The op 1/61 address record is a fixed-layout comentario. Positions 1-40 hold
                    ' the street, 41-46 the number, 47-66 the complement, 67-72 the neighbourhood
                    ' code, 73-78 the city code, 79-86 the CEP and 87-88 the state. Row 0 is the
                    ' latest record by data1i.
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 1, 40)
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            ' A blank street prints as the not-found text, so code 312 never
                            ' returns an empty field.
                            Declara.wwsNew(54) = "  ??? - NAO ENCONTRADO  "
                        End If
                    Else
                        Declara.wwsNew(54) = "  ??? - NAO ENCONTRADO  "
                    End If
                End If

                If wCampo = "313" Then             '*** Numero
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        ' A blank number gives an empty field, while a missing record gives
                        ' "??????". Example: positions 41-46 holding "   123" print as that
                        ' six-character text.
                        Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 41, 6)
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            Declara.wwsNew(54) = ""
                        End If
                    Else
                        Declara.wwsNew(54) = "??????"
                    End If
                End If

                If wCampo = "314" Then              '*** Complemento
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 47, 20)
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            Declara.wwsNew(54) = ""
                        End If
                    Else
                        Declara.wwsNew(54) = ""
                    End If
                End If

                If wCampo = "315" Then           '*** Bairro
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Declara.wwsNew(54) = "????"
                        For w = 1 To Declara.ELBairros
                            ' The neighbourhood code in positions 67-72 is compared numerically
                            ' with each mBairros entry, so "000045" matches an entry code of 45.
                            ' When no entry matches, "????" stays.
                            If Val(Mid$(Declara.xRow_REG.Item("comentario"), 67, 6)) = Val(Mid$(Declara.mBairros(w), 1, 6)) Then
                                Declara.wwsNew(54) = Mid$(Declara.mBairros(w), 10, 30)
                            End If
                        Next
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            Declara.wwsNew(54) = ""
                        End If
                    Else
                        Declara.wwsNew(54) = ""
                    End If
                End If

                If wCampo = "316" Then           '*** Cidade
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Declara.wwsNew(54) = "????"
                        For w = 1 To Declara.ELCidades
                            ' The city code in positions 73-78 is matched numerically against
                            ' mCidades in the same way. When several entries match, the last one
                            ' wins.
                            If Val(Mid$(Declara.xRow_REG.Item("comentario"), 73, 6)) = Val(Mid$(Declara.mCidades(w), 1, 6)) Then
                                Declara.wwsNew(54) = Mid$(Declara.mCidades(w), 10, 30)
                            End If
                        Next
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            Declara.wwsNew(54) = ""
                        End If
                    Else
                        Declara.wwsNew(54) = ""
                    End If
                End If

                If wCampo = "317" Then          '*** Cep
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        ' Example: positions 79-86 holding "12345678" print as "12345-678". A
                        ' blank CEP still leaves the hyphen, because the blank test checks the
                        ' joined text.
                        Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 79, 5) + "-" + Mid$(Declara.xRow_REG.Item("comentario"), 84, 3)
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            Declara.wwsNew(54) = ""
                        End If
                    Else
                        Declara.wwsNew(54) = ""
                    End If
                End If

                If wCampo = "318" Then            '*** Estado
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 61, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 87, 2)
                        If RTrim$(Declara.wwsNew(54)) = "" Then
                            ' A blank or missing state prints as two spaces, so the field still
                            ' takes up its room.
                            Declara.wwsNew(54) = "  "
                        End If
                    Else
                        Declara.wwsNew(54) = "  "
                    End If
                End If

                '**** Alterado para OPR1 = 123 - Dados Bancarios
                '''' 19-03-2021
                If wCampo = "321" Then            '*** Banco = Cliente
                    k = 1
                    ' The op 1/123 rows hold bank details. With no such row, the text for payment
                    ' at the company cashier is printed instead.
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), 1, 123, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count = 0 Then
                        Declara.wwsNew(54) = "***   Pagamento no Caixa da Empresa"
                    Else
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        ' Preenche_Linha_Banco_Funcionario takes no arguments and runs after
                        ' xRow_REG is set to the latest op 1/123 row. Its bank line is read back
                        ' from wwsNew(1).
                        Call SR_Preenche.Preenche_Linha_Banco_Funcionario()
                        Declara.wwsNew(54) = Declara.wwsNew(1)
                    End If
                End If


                If wCampo = "330" Then           '*** Data Inicial Adiantamento
                    k = 1
                    ' Codes 330-332 each reload the latest op 1/167 row by data1i, so within one
                    ' document they describe the same row.
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), "1", "167", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        ' A data1i of "11110101" makes the field show the admission date instead
                        ' of data1i.
                        If Declara.xRow_REG.Item("data1i") <> "11110101" Then
                            Call SubRot.BarraData(Declara.xRow_REG.Item("data1i"), "I")
                        Else
                            Call SubRot.BarraData(Declara.xRow_CAD.Item("dataadmissao"), "I")
                        End If
                        Declara.wwsNew(54) = Declara.wd
                    Else
                        ' Ten blanks match the length of a dd/mm/yyyy date.
                        Declara.wwsNew(54) = Space$(10)
                    End If
                End If

                If wCampo = "331" Then           '*** Data Final Adiantamento
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), "1", "167", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        ' Code 331 prints data1f of the same latest row, without the data1i marker
                        ' check that code 330 makes.
                        Call SubRot.BarraData(Declara.xRow_REG.Item("data1f"), "I")
                        Declara.wwsNew(54) = Declara.wd
                    Else
                        Declara.wwsNew(54) = Space$(10)
                    End If
                End If

                If wCampo = "332" Then           '*** Percentual de Adiantamento
                    k = 1
                    Call SR_Leitura.Leitura_TabREG(Declara.xRow_CAD.Item("registro"), "1", "167", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        Declara.wwsNew(54) = Str(Declara.xRow_REG.Item("ref1"))
                    Else
                        Declara.wwsNew(54) = Space$(10)
                    End If
                End If

                '------------------------------------------------------------------
                '---------- CARGA LOTACAO CONTRATO SELECIONADO -------------------
                '------------------------------------------------------------------
                If wCampo = "340" Then
                    ' The hour columns are copied as stored, and VB converts them to text on
                    ' assignment.
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("horastrabw")
                    k = 1
                End If
                If wCampo = "341" Then
                    Declara.wwsNew(54) = Declara.xRow_CAD.Item("horastrabsemanaw")
                    k = 1
                End If

                '''******************************************************************
                '''************  (350-399)    --> -Dependentes
                '''******************************************************************
                If wCampo >= "350" And wCampo <= "399" Or wCampo >= "421" And wCampo <= "439" Then
                    ''' CARGA DOS DEPENDENTES  
                    Call Leitura_TabDEP(0, Declara.xRow_CAD.Item("registro"), "datanasc")
                    ' Dependants are ordered by datanasc, so "first" means earliest born. With no
                    ' dependants the field stays empty.
                    Declara.wwsNew(54) = ""
                    If Declara.xTabDEP.Rows.Count = 0 Then
                    Else

                        '-- LOCALIZA 350 A 399
                        If wCampo = "350" Then
                            ' ">>ESPOSA<<" stays when no active dependant with relacao 11 exists.
                            Declara.wwsNew(54) = ">>ESPOSA<<"
                            For w = 0 To Declara.xTabDEP.Rows.Count - 1
                                Declara.xRow_DEP = Declara.xTabDEP.Rows(w)
                                ' Only an active dependant with relacao 11 qualifies, and the
                                ' first one found wins. The name is padded to 30 characters, so a
                                ' name longer than 30 would give Space$ a negative count, which
                                ' throws.
                                If Declara.xRow_DEP.Item("relacao") = 11 And Declara.xRow_DEP.Item("situacao") = "A" Then
                                    ' Unlike codes 351-392, the name here is not trimmed before
                                    ' padding, so any trailing spaces it is stored with remain in
                                    ' addition to the padding.
                                    Declara.wwsNew(54) = Declara.xRow_DEP.Item("nome") + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                    Exit For
                                End If
                            Next
                        End If

                        ' Declara.y counts active dependants with relacao 21 or 22. The nth one
                        ' fills codes 3n1 (name) and 3n2 (birth date), for n from 1 to 5, that is
                        ' 351/352 up to 391/392.
                        If wCampo >= "351" And wCampo <= "392" Then
                            ' The counter restarts on each call, so which dependant is the nth
                            ' depends only on the datanasc order of the loaded rows.
                            Declara.y = 0
                            Declara.wwsNew(54) = ">> <<"
                            For x = 0 To Declara.xTabDEP.Rows.Count - 1
                                Declara.xRow_DEP = Declara.xTabDEP.Rows(x)
                                If Declara.xRow_DEP.Item("situacao") = "A" Then
                                    If Declara.xRow_DEP.Item("relacao") = 21 Or Declara.xRow_DEP.Item("relacao") = 22 Then
                                        Declara.y += 1
                                        ' Example: for code 361, the first qualifying dependant
                                        ' raises y to 1 and is passed over, and the second raises
                                        ' it to 2 and fills the field. With only one qualifying
                                        ' dependant, ">> <<" stays.
                                        If Declara.y = 1 And (wCampo = "351" Or wCampo = "352") Then
                                            If wCampo = "351" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "352" Then
                                                ' The birth date goes through BarraData and is read
                                                ' back from wd.
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 2 And (wCampo = "361" Or wCampo = "362") Then
                                            If wCampo = "361" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "362" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 3 And (wCampo = "371" Or wCampo = "372") Then
                                            If wCampo = "371" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "372" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 4 And (wCampo = "381" Or wCampo = "382") Then
                                            If wCampo = "381" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "382" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 5 And (wCampo = "391" Or wCampo = "392") Then
                                            If wCampo = "391" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "392" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        '''******************************************************************
                        '''************  (421-439)    --> Destaque do 13 Salario -------------
                        '''******************************************************************
                        If wCampo >= "421" And wCampo <= "436" Then
                            ' Declara.y counts active dependants with relacao 98 or 99. The 1st to
                            ' 4th fill 421/422, 425/426, 431/432 and 435/436. Other codes in
                            ' 421-439 keep ">> <<".
                            Declara.y = 0
                            Declara.wwsNew(54) = ">> <<"
                            For x = 0 To Declara.xTabDEP.Rows.Count - 1
                                Declara.xRow_DEP = Declara.xTabDEP.Rows(x)
                                If Declara.xRow_DEP.Item("situacao") = "A" Then
                                    If Declara.xRow_DEP.Item("relacao") = 98 Or Declara.xRow_DEP.Item("relacao") = 99 Then
                                        Declara.y += 1
                                        ' Example: code 431 is filled by the third active
                                        ' dependant with relacao 98 or 99, in datanasc order. With
                                        ' fewer than three, ">> <<" stays.
                                        If Declara.y = 1 And (wCampo = "421" Or wCampo = "422") Then
                                            If wCampo = "421" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "422" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 2 And (wCampo = "425" Or wCampo = "426") Then
                                            If wCampo = "425" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "426" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 3 And (wCampo = "431" Or wCampo = "432") Then
                                            If wCampo = "431" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "432" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If

                                        If Declara.y = 4 And (wCampo = "435" Or wCampo = "436") Then
                                            If wCampo = "435" Then
                                                Declara.wwsNew(54) = RTrim$(Declara.xRow_DEP.Item("nome")) + Space$(30 - Len(RTrim$(Declara.xRow_DEP.Item("nome"))))
                                            End If
                                            If wCampo = "436" Then
                                                Call SubRot.BarraData(Declara.xRow_DEP.Item("datanasc"), "I")
                                                Declara.wwsNew(54) = Declara.wd
                                            End If
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        If wCampo = "900" Then
                            Declara.wwsNew(54) = Declara.Hoje_com_Barras
                            k = 1
                        End If

                    End If

                End If

                '-- 900 - NOME DO FUNCIONARIO 
                If wCampo = "900" Then
                    k = 1
                    ' Names of 39 characters or more are used unchanged. Shorter names are centred
                    ' in 40 characters. Space$ receives a Double that VB rounds half to even.
                    ' Example: a 25-character name gives 7.5, which rounds to 8 spaces, and a
                    ' 27-character name gives 6.5, which rounds to 6.
                    If Len(RTrim$(Declara.xRow_CAD.Item("nome"))) >= 39 Then
                        Declara.wwsNew(54) = Declara.xRow_CAD.Item("nome")
                    Else
                        Declara.wwsNew(54) = Space$((40 - Len(RTrim$(Declara.xRow_CAD.Item("nome")))) / 2) + RTrim$(Declara.xRow_CAD.Item("nome"))
                    End If
                End If

                '----------------------------------------------------------------
                '-------    RESPONSAVEL DA EMPRESA (Reg1, op = 24, cod1 = 1) ----
                '----------------------------------------------------------------
                If wCampo = "910" Or wCampo = "911" Or wCampo = "912" Then
                    k = 1
                    ' "????? ?????" is printed when no op 24/1 row exists. Because k is 1, that
                    ' text is also width-fitted.
                    Declara.wwsNew(54) = "????? ?????"
                    ' Registro 0 selects company-level rows. For op 24, cod1 1 is the company
                    ' responsible, 5 the accountant partner, 3 the director partner and 4 the
                    ' lawyer partner. In comentario, positions 1-30 hold the name and 31-41 the
                    ' CPF. Row 0 is the latest by data1i.
                    Call SR_Leitura.Leitura_TabREG(0, 24, 1, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)

                        If wCampo = "910" Then
                            ' Names of 29 or 30 characters are not centred, because (30 - 29) / 2
                            ' = 0.5 rounds to 0 anyway. Shorter names are centred in 30
                            ' characters.
                            If Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))) >= 29 Then
                                Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)
                            Else
                                Declara.wwsNew(54) = Space$((30 - Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)))) / 2) + RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))
                            End If
                        Else
                            If wCampo = "911" Then
                                ' Code 911 prints the first 30 characters of comentario as stored,
                                ' without centring.
                                Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)
                            Else
                                If wCampo = "912" Then
                                    ' Code 912 formats the 11 characters at positions 31-41 as a
                                    ' CPF and reads the result from wwsNew(1).
                                    Call SubRot.Pontua_CNPJ_CEI_CPF_PIS(Mid$(Declara.xRow_REG.Item("comentario"), 31, 11), "CPF")
                                    Declara.wwsNew(54) = Declara.wwsNew(1)
                                End If
                            End If
                        End If
                    End If
                End If


                '----------------------------------------------------------------
                '-------    SOCIO CONTADOR DA EMPRESA (Reg1, op = 24, cod1 = 5) ----
                '----------------------------------------------------------------
                If wCampo = "920" Then
                    k = 1
                    Declara.wwsNew(54) = "????? ?????"
                    ' Codes 920, 930 and 940 differ only in the cod1 passed to the read. Each
                    ' centres the name the same way code 910 does.
                    Call SR_Leitura.Leitura_TabREG(0, 24, 5, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        If Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))) >= 29 Then
                            Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)
                        Else
                            Declara.wwsNew(54) = Space$((30 - Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)))) / 2) + RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))
                        End If
                    End If
                End If

                '----------------------------------------------------------------
                '-------    SOCIO DIRETOR DA EMPRESA (Reg1, op = 24, cod1 = 3) ----
                '----------------------------------------------------------------
                If wCampo = "930" Then
                    k = 1
                    Declara.wwsNew(54) = "????? ?????"
                    Call SR_Leitura.Leitura_TabREG(0, 24, 3, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        If Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))) >= 29 Then
                            Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)
                        Else
                            Declara.wwsNew(54) = Space$((30 - Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)))) / 2) + RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))
                        End If
                    End If
                End If

                '----------------------------------------------------------------
                '-------    SOCIO ADVOGADO DA EMPRESA (Reg1, op = 24, cod1 = 4)----
                '----------------------------------------------------------------
                If wCampo = "940" Then
                    k = 1
                    Declara.wwsNew(54) = "????? ?????"
                    Call SR_Leitura.Leitura_TabREG(0, 24, 4, "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If Declara.xTabREG.Rows.Count > 0 Then
                        Declara.xRow_REG = Declara.xTabREG.Rows(0)
                        If Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))) >= 29 Then
                            Declara.wwsNew(54) = Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)
                        Else
                            Declara.wwsNew(54) = Space$((30 - Len(RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30)))) / 2) + RTrim$(Mid$(Declara.xRow_REG.Item("comentario"), 1, 30))
                        End If
                    End If
                End If

                If wCampo = "990" Then
                    k = 1
                    ' The razão social is cut to 60 characters and centred in 60. Example: a
                    ' 41-character name gives (60 - 41) / 2 = 9.5, which rounds to 10 leading
                    ' spaces.
                    Declara.wwsNew(54) = Space$((60 - Len(RTrim$(Mid$(Declara.xRow_EMP.Item("razaosocial"), 1, 60)))) / 2) + RTrim$(Mid$(Declara.xRow_EMP.Item("razaosocial"), 1, 60))
                End If

                If wCampo = "991" Then
                    k = 1
                    ' Trim$ removes spaces from both ends of the company telephone.
                    Declara.wwsNew(54) = Trim$(Declara.xRow_EMP.Item("telefone"))
                End If

            End If
            ' Only branches that set k = 1 get width fitting and stop the scan. A branch that
            ' leaves k at 0 (for example 011, 118, 148, 211-219, 228-239, 350-439, 404-411, or 146
            ' with an unknown tiposal) keeps its value exactly as built. In that case the loop
            ' goes on to any later entry with the same code, and that entry rebuilds the value.
            If k = 1 Then
                ' A width of "***" means the field has no fixed width, so only trailing spaces are
                ' removed.
                If Mid$(Declara.mTABTABx(y), 1, 3) = "***" Then
                    Declara.wwsNew(54) = RTrim$(Declara.wwsNew(54))
                Else
                    If Len(RTrim$(Declara.wwsNew(54))) > Val(Mid$(Declara.mTABTABx(y), 1, 3)) Then
                        ' Example: width "005" and value "ABCDEFG" give "ABCDE". The padding on
                        ' the next line then adds nothing.
                        Declara.wwsNew(54) = Mid$(Declara.wwsNew(54), 1, Val(Mid$(Declara.mTABTABx(y), 1, 3)))
                    End If
                    ' Positions 1-3 hold the width, so the value is cut to it and then padded with
                    ' spaces to exactly that length. Example: width "020" and value "ABC" give
                    ' "ABC" followed by 17 spaces. Leading spaces, such as those added by centring
                    ' or by Str, count toward the width.
                    Declara.wwsNew(54) = RTrim$(Declara.wwsNew(54)) + Space$(Val(Mid$(Declara.mTABTABx(y), 1, 3)) - Len(RTrim$(Declara.wwsNew(54))))
                End If
                ' The scan stops at the first fitted entry, so later entries with the same code
                ' are not visited.
                Exit For
            End If
        Next

        ' Pops the trace entry pushed at entry. The early exit for a missing schedule pops it too,
        ' so the depth stays balanced on both paths.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then
            Declara.ELLocal = 0
        End If

    End Sub

End Module
