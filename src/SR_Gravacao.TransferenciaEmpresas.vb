' Copies one employee from the payroll database now open into another company's database, together
' with their dependents, payroll events, monthly movement, monthly totals and alimony rows, and
' gives every copied row the new registration number typed on Declara.Frm400x; the original
' employee row is then updated with situacao 'D' and dismissal and transfer data. Each table
' follows the same cycle: read the rows while Declara.NomeBaseFOLHA names the source base, close,
' point NomeBaseFOLHA at the target base, reconnect, run one INSERT per row, close, then restore
' the saved name and reconnect. Each INSERT is assembled into Declara.SQLTEXTO column by column
' from the DataTable schema, so it follows whatever columns the read returns. All state passes
' through shared fields of Declara, so the order of the nTab flags, the base name changes and the
' connection calls matters. Progress bar 1 advances once per stage, six times in all, which
' matches Pbar1_Prepara(6).
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Partial Module SR_Gravacao
    '
    Public Sub Gravacao_Transferencia_Funcionario_Entre_Empresas()
        '
        Dim Registro_Empresa As Integer
        ' Registro_Empresa is the employee's number in the source base and Registro_Novo the
        ' number it receives in the target base; every copied row gets Registro_Novo in its
        ' registro column.
        Dim Registro_Novo As Integer
        '
        Dim Contador_Coluna As Short
        ' DimCampo holds the column names of the table being copied, at indices from 1 upward, and
        ' is rebuilt for each table and each row; DimCampo2 receives each formatted value followed
        ' by its separator.
        Dim DimCampo() As String
        Dim DimCampo2() As String
        ' Despite its name, Registro_Dependente is the row index in every copy loop: dependents,
        ' events, movement, totals and alimony.
        Dim Registro_Dependente As Integer
        '
        Declara.ELLocal = Declara.ELLocal + 1
        ' Pushes this routine's name onto Declara.LocalPro at the next Declara.ELLocal slot; the
        ' decrement at the end pops it and keeps the index from going below zero.
        Declara.LocalPro(Declara.ELLocal) = "Gravacao: Gravacao_Transferencia_Funcionario_Entre_Empresas"
        '
        Registro_Empresa = 0
        Registro_Novo = 0
        ' Both arrays run from 0 to 999 and column counting starts at 1, so tables with up to 999
        ' columns fit.
        ReDim DimCampo(999)
        ReDim DimCampo2(999)
        ' Val takes the leading digits of the first 8 characters and gives 0 when there are none,
        ' so a blank label yields registro 0; Registro_Novo is read the same way from only 6
        ' characters.
        Registro_Empresa = Val(Mid(Declara.Frm400x.lbl402b.Text, 1, 8))
        Registro_Novo = Val(Mid(Declara.Frm400x.lbl407b.Text, 1, 6))
        '
        '   SALVA NOME DO BANCO ATUAL
        Declara.wwsNew(133) = Declara.NomeBaseFOLHA
        '
        SubRot.Pbar1_Prepara(6)
        '
        '   LE REGISTRO DA EMPRESA DO NOVO FUNCIONARIO
        Declara.nTabEMP = 2
        ' With Declara.nTabEMP at 2, the company read is expected in Declara.xTabEmpresas2, the
        ' table tested next. The target company code is the first four characters of lbl405b, and
        ' CShort throws if they are not numeric.
        SR_Leitura.Leitura_TabEmpresas(CShort(Mid(Declara.Frm400x.lbl405b.Text, 1, 4)), "")
        ' The first row found becomes Declara.xRow_EMP2, whose codigo and cnpj later feed the
        ' UPDATE of the copied employee.
        If Declara.xTabEmpresas2.Rows.Count > 0 Then
            'MOVER CAMPOS DA TELA
            Declara.xRow_EMP2 = Declara.xTabEmpresas2.Rows(0)
        End If
        ' The flag goes back to 0 once the row is captured; every nTab flag in this routine
        ' follows the same set, use and reset pattern.
        Declara.nTabEMP = 0
        '
        '   LE FUNCIONARIOS
        SubRot.Frm200_Mensagem1("Aguarde:  Convertendo o Cadastro")
        ' Stage 1 of 6 on progress bar 1: the employee row itself.
        SubRot.Pbar1_Rotina()
        Declara.nTabCAD = 0
        ' With nTabCAD at 0, this read is expected to leave the source employee in Declara.xTabCAD
        ' and Declara.xRow_CAD, which the INSERT below walks column by column.
        SR_Leitura.Leitura_TABCAD_1REG(Registro_Empresa)
        '
        '   ALTERA REGISTRO NO BANCO NOVO
        Declara.nTabCAD = 2
        ' The target base name is "F", then six characters of NomeBaseFIX starting at position 10,
        ' an underscore and the four-character target company code. The source name was saved in
        ' wwsNew(133) just before, so it can be restored after each write phase.
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        ' Closing and reopening makes the new NomeBaseFOLHA take effect, so every source read for
        ' this stage has to finish before this point.
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        'ADICIONADO DB.EXECUTE PARA GRAVAR OUTRAS TABELAS
        Declara.SQLTEXTO = "INSERT INTO tabcad ("
        Contador_Coluna = 0
        '
        For Each xCampo As DataColumn In Declara.xTabCAD.Columns
            Contador_Coluna = Contador_Coluna + 1
            DimCampo(Contador_Coluna) = xCampo.ColumnName
            Declara.SQLTEXTO += DimCampo(Contador_Coluna) & ", "
        Next
        ' RTrim drops the trailing space and Mid drops the last character, which removes the final
        ' comma: "a, b, " becomes "a, b".
        Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 1)
        Declara.SQLTEXTO += ") VALUES ('"
        Contador_Coluna = 0
        ' The second pass walks the same columns in the same order, so value n lines up with
        ' DimCampo(n) and with the n-th name in the column list.
        For Each xCampo As DataColumn In Declara.xTabCAD.Columns
            Contador_Coluna = Contador_Coluna + 1
            ' Every value, string or not, goes inside single quotes, and a null in any column
            ' becomes '0'. Strings have each quote doubled so they stay inside the literal; other
            ' types go through Str, which puts a leading space before non-negative numbers.
            If xCampo.DataType.FullName = "System.String" Then
                If Declara.xRow_CAD.IsNull(DimCampo(Contador_Coluna)) Then
                    Declara.wwsNew(1) = "0"
                Else
                    Declara.wwsNew(1) = Replace(CStr(Declara.xRow_CAD(DimCampo(Contador_Coluna))), "'", "''")
                End If
            Else
                If Declara.xRow_CAD.IsNull(DimCampo(Contador_Coluna)) Then
                    Declara.wwsNew(1) = "0"
                Else
                    Declara.wwsNew(1) = Str(Declara.xRow_CAD(DimCampo(Contador_Coluna)))
                End If
            End If
            ' The registro column is always replaced with the new number; for example, Str(345)
            ' gives " 345".
            If DimCampo(Contador_Coluna) = "registro" Then
                Declara.wwsNew(1) = Str(Registro_Novo)
            End If
            DimCampo2(Contador_Coluna) = Declara.wwsNew(1) & "','"
            Declara.SQLTEXTO += Declara.wwsNew(1) & "','"
        Next
        ' Each value was followed by "','", so the text ends like 'v1','v2',' and cutting the last
        ' two characters leaves 'v1','v2' before the closing parenthesis. Example: columns
        ' registro and nome holding 12 and a'b, with Registro_Novo 345, give INSERT INTO tabcad
        ' (registro, nome) VALUES (' 345','a''b').
        Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 2)
        Declara.SQLTEXTO += ")"
        '
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        ' The INSERT runs against the target base opened above, and the connection is closed on
        ' both sides of the write.
        SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabcad", "FOLHAnnn")
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        '
        '   LE FUNCIONARIOS
        Declara.nTabCAD = 2
        ' Re-reads the employee just inserted, from the target base and by Registro_Novo; with
        ' nTabCAD at 2 it is expected in Declara.xTabCAD2, and when nothing comes back the UPDATE
        ' below is skipped.
        SR_Leitura.Leitura_TABCAD_1REG(Registro_Novo)
        If Declara.xTabCAD2.Rows.Count > 0 Then
            Declara.xRow_CAD2 = Declara.xTabCAD2.Rows(0)
            'ATUALIZA DATA DO MOVIMENTO NO CADASTRO
            '
            Declara.wwsNew(1) = Declara.Frm400x.lbl406b.Text
            ' The movement date typed in lbl406b is turned into a numeric string in
            ' Declara.CampoNumero by SubRot.Texto_NumeroTotal.
            SubRot.Texto_NumeroTotal(Declara.wwsNew(1))
            ' Reorders the characters as positions 5-8, then 3-4, then 1-2, so a DDMMYYYY string
            ' becomes YYYYMMDD; wwsNew(21) keeps the result for the UPDATE.
            Declara.CampoNumero = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)
            Declara.wwsNew(21) = Declara.CampoNumero
            'UPDATE:
            Declara.SQLTEXTO = "UPDATE tabcad SET empresa = " & Str(Declara.xRow_EMP2.Item("codigo")) & " , filial = '" & Mid(CStr(Declara.xRow_EMP2.Item("cnpj")), 9, 6) & "' , filialw = '" & Mid(CStr(Declara.xRow_EMP2.Item("cnpj")), 9, 6) & "' , datatransf = '" & Declara.wwsNew(21) & "' ,  empresatransf = '" & Declara.Empresa_Codigo & "' ,  registrotransf = " & Str(Registro_Empresa) & " WHERE registro = " & Str(Registro_Novo)
            ' The UPDATE above sets empresa to the target company's codigo and sets filial and
            ' filialw to the six cnpj characters from position 9. It also sets datatransf to the
            ' converted date, empresatransf to the source company code and registrotransf to the
            ' old registro, so the copy points back at its origin.
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
            SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabcad", "FOLHAnnn")
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        End If
        ' The flag is cleared and the saved source name restored before the full close and
        ' reconnect below.
        Declara.nTabCAD = 0
        '
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        '   LE DEPENDENTES
        SubRot.Pbar1_Rotina()
        ' Stage 2 of 6: dependents.
        SubRot.Frm200_Mensagem1("Aguarde:  Convertendo os Dependentes")
        Declara.wwsNew(100) = ""
        'SEGUNDO PARAMETRO USADO PARA BUSCAR EM OUTRO BANCO
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        ' NomeBaseFOLHA was set back to the source name just before, so the dependents of the old
        ' registro are selected from the source base; the close that follows releases that
        ' connection before the switch.
        SR_Leitura.Leitura_TabDEP(0, Registro_Empresa, "acesso")
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        'APONTAR PARA NOVO BANCO DEPOIS DO SELECT
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        ' The name points at the target base only after the SELECT, and the connection then
        ' reopens there.
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '   ALTERA REGISTRO NO BANCO NOVO
        Declara.nTabDEP = 2
        ' The target name is set again so it holds for the whole insert loop; nTabDEP, set to 2
        ' just above, is cleared after the loop.
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        '
        For Registro_Dependente = 0 To Declara.xTabDEP.Rows.Count - 1
            'ADICIONANDO DEPENDENTES DO FUNCIONARIO CONVERTIDO NO NOVO CADASTRO
            Declara.SQLTEXTO = "INSERT INTO tabdep ("
            '
            Contador_Coluna = 0
            ' One INSERT per dependent row, with DimCampo rebuilt for each row from the same
            ' schema.
            Declara.xRow_DEP = Declara.xTabDEP.Rows(Registro_Dependente)
            For Each xCampo As DataColumn In Declara.xTabDEP.Columns
                Contador_Coluna = Contador_Coluna + 1
                DimCampo(Contador_Coluna) = xCampo.ColumnName
                ' The columns acesso and natural are left out of both the column list and the
                ' value list. Both loops must skip exactly the same names, or the number of
                ' columns and values would no longer match.
                If DimCampo(Contador_Coluna) = "acesso" Or DimCampo(Contador_Coluna) = "natural" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    Declara.SQLTEXTO += DimCampo(Contador_Coluna) & ", "
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 1)
            Declara.SQLTEXTO += ") VALUES ('"
            '
            Declara.wwsNew(100) = ""
            '20220220 ADICIONADO LAÇO DE DEPENDENTES PARA RECUPERAR CAMPOS
            Contador_Coluna = 0
            ' Contador_Coluna still advances for skipped columns, so DimCampo(n) stays paired with
            ' the n-th DataColumn even where the SQL text leaves it out.
            For Each xCampo As DataColumn In Declara.xTabDEP.Columns
                Contador_Coluna = Contador_Coluna + 1
                If DimCampo(Contador_Coluna) = "acesso" Or DimCampo(Contador_Coluna) = "natural" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    If xCampo.DataType.FullName = "System.String" Then
                        If Declara.xRow_DEP.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Replace(CStr(Declara.xRow_DEP(DimCampo(Contador_Coluna))), "'", "''")
                        End If
                    Else
                        If Declara.xRow_DEP.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Str(Declara.xRow_DEP(DimCampo(Contador_Coluna)))
                        End If
                    End If
                    ' Dependents are linked to the copied employee by setting registro to
                    ' Registro_Novo.
                    If DimCampo(Contador_Coluna) = "registro" Then
                        Declara.wwsNew(1) = Str(Registro_Novo)
                    End If
                    DimCampo2(Contador_Coluna) = Declara.wwsNew(1) & "','"

                    Declara.SQLTEXTO += Declara.wwsNew(1) & "','"
                End If
            Next
            ' The same trim of the trailing "','" as for the employee row.
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 2)
            Declara.SQLTEXTO += ")"
            '
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
            ' One write per row, with the connection closed before and after it.
            SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabdep", "FOLHAnnn")
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Next Registro_Dependente
        Declara.nTabDEP = 0
        ' Back to the source base before the events are read.
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        '   LE EVENTOS
        SubRot.Pbar1_Rotina()
        Declara.wwsNew(100) = ""
        ' Stage 3 of 6: payroll events, selected from the source base by the old registro passed
        ' as text.
        SubRot.Frm200_Mensagem1("Aguarde:  Convertendo os Eventos")
        SR_Leitura.Leitura_TabREG(CStr(Registro_Empresa), "", "", "", "", "", "", "", "", "", "", "", "acesso")
        '   ALTERA REGISTRO NO BANCO NOVO
        Declara.nTabREG = 2
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        ' Events are written to the target base; progress bar 2 is sized to their row count and
        ' moves once per inserted row.
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        SubRot.Pbar2_Prepara(Declara.xTabREG.Rows.Count)
        'ADICIONANDO EVENTOS DO FUNCIONARIO CONVERTIDO NO NOVO CADASTRO
        For Registro_Dependente = 0 To Declara.xTabREG.Rows.Count - 1
            SubRot.Pbar2_Rotina()
            Declara.SQLTEXTO = "INSERT INTO tabreg ("
            '
            Contador_Coluna = 0
            Declara.xRow_REG = Declara.xTabREG.Rows(Registro_Dependente)
            For Each xCampo As DataColumn In Declara.xTabREG.Columns
                Contador_Coluna = Contador_Coluna + 1
                DimCampo(Contador_Coluna) = xCampo.ColumnName
                ' For events, movement, totals and alimony, only acesso is excluded from both
                ' lists; natural is copied.
                If DimCampo(Contador_Coluna) = "acesso" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    Declara.SQLTEXTO += DimCampo(Contador_Coluna) & ", "
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 1)
            Declara.SQLTEXTO += ") VALUES ('"
            '
            Declara.wwsNew(100) = ""
            '20220220 ADICIONADO LAÇO DE EVENTOS PARA RECUPERAR CAMPOS
            Contador_Coluna = 0
            For Each xCampo As DataColumn In Declara.xTabREG.Columns
                Contador_Coluna = Contador_Coluna + 1
                If DimCampo(Contador_Coluna) = "acesso" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    If xCampo.DataType.FullName = "System.String" Then
                        If Declara.xRow_REG.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Replace(CStr(Declara.xRow_REG(DimCampo(Contador_Coluna))), "'", "''")
                        End If
                    Else
                        If Declara.xRow_REG.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Str(Declara.xRow_REG(DimCampo(Contador_Coluna)))
                        End If
                    End If
                    ' Events are linked to the new employee through registro, just like the
                    ' dependents.
                    If DimCampo(Contador_Coluna) = "registro" Then
                        Declara.wwsNew(1) = Str(Registro_Novo)
                    End If
                    DimCampo2(Contador_Coluna) = Declara.wwsNew(1) & "','"

                    Declara.SQLTEXTO += Declara.wwsNew(1) & "','"
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 2)
            Declara.SQLTEXTO += ")"
            '
            SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabreg", "FOLHAnnn")
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Next Registro_Dependente
        ' The flag is cleared and the source base restored for the next read.
        Declara.nTabREG = 0
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        '   LE MOVIMENTO MENSAL
        SubRot.Pbar1_Rotina()
        Declara.wwsNew(100) = ""
        ' Stage 4 of 6: monthly movement, selected from the source base by the old registro.
        SubRot.Frm200_Mensagem1("Aguarde:  Convertendo o Movimento")
        SR_Leitura.Leitura_TABMOV(0, 0, Registro_Empresa, 0, 0, 0, "", 0, "", -1, "acesso")
        SubRot.Pbar2_Prepara(Declara.xTabMOV.Rows.Count)
        '   ALTERA REGISTRO NO BANCO NOVO
        Declara.nTabMOV = 2
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        ' Switch to the target base after the read, then reconnect.
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        'ADICIONANDO MOVIMENTO DO FUNCIONARIO CONVERTIDO NO NOVO CADASTRO
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        For Registro_Dependente = 0 To Declara.xTabMOV.Rows.Count - 1
            SubRot.Pbar2_Rotina()
            Declara.SQLTEXTO = "INSERT INTO tabmov ("
            '
            Contador_Coluna = 0
            ' Same two-pass column and value build as for events, with acesso skipped in both
            ' passes.
            Declara.xRow_MOV = Declara.xTabMOV.Rows(Registro_Dependente)
            For Each xCampo As DataColumn In Declara.xTabMOV.Columns
                Contador_Coluna = Contador_Coluna + 1
                DimCampo(Contador_Coluna) = xCampo.ColumnName
                If DimCampo(Contador_Coluna) = "acesso" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    Declara.SQLTEXTO += DimCampo(Contador_Coluna) & ", "
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 1)
            Declara.SQLTEXTO += ") VALUES ('"
            '
            Declara.wwsNew(100) = ""
            '20220220 ADICIONADO LAÇO DE MOVIMENTO PARA RECUPERAR CAMPOS
            Contador_Coluna = 0
            For Each xCampo As DataColumn In Declara.xTabMOV.Columns
                Contador_Coluna = Contador_Coluna + 1
                If DimCampo(Contador_Coluna) = "acesso" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    If xCampo.DataType.FullName = "System.String" Then
                        If Declara.xRow_MOV.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Replace(CStr(Declara.xRow_MOV(DimCampo(Contador_Coluna))), "'", "''")
                        End If
                    Else
                        If Declara.xRow_MOV.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Str(Declara.xRow_MOV(DimCampo(Contador_Coluna)))
                        End If
                    End If
                    ' Movement rows take the new registro.
                    If DimCampo(Contador_Coluna) = "registro" Then
                        Declara.wwsNew(1) = Str(Registro_Novo)
                    End If
                    DimCampo2(Contador_Coluna) = Declara.wwsNew(1) & "','"
                    Declara.SQLTEXTO += Declara.wwsNew(1) & "','"
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 2)
            Declara.SQLTEXTO += ")"
            '
            SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabmov", "FOLHAnnn")
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Next Registro_Dependente
        ' Back to the source base.
        Declara.nTabMOV = 0
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        '   LE TOTAIS MENSAIS
        SubRot.Pbar1_Rotina()
        Declara.wwsNew(100) = ""
        ' Stage 5 of 6: monthly totals of the old registro, copied with the same pattern.
        SubRot.Frm200_Mensagem1("Aguarde:  Convertendo os Totais")
        SR_Leitura.Leitura_TabTotal(Registro_Empresa, 0, 0, "", "acesso")
        SubRot.Pbar2_Prepara(Declara.xTabTOTAL.Rows.Count)
        '   ALTERA REGISTRO NO BANCO NOVO
        Declara.nTabTOTAL = 2
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        'ADICIONANDO TOTAIS MENSAIS DO FUNCIONARIO CONVERTIDO NO NOVO CADASTRO
        For Registro_Dependente = 0 To Declara.xTabTOTAL.Rows.Count - 1
            SubRot.Pbar2_Rotina()
            Declara.SQLTEXTO = "INSERT INTO tabtotal ("
            '
            Contador_Coluna = 0
            ' Each totals row becomes one INSERT into tabtotal.
            Declara.xRow_TOTAL = Declara.xTabTOTAL.Rows(Registro_Dependente)
            For Each xCampo As DataColumn In Declara.xTabTOTAL.Columns
                Contador_Coluna = Contador_Coluna + 1
                DimCampo(Contador_Coluna) = xCampo.ColumnName
                If DimCampo(Contador_Coluna) = "acesso" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    Declara.SQLTEXTO += DimCampo(Contador_Coluna) & ", "
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 1)
            Declara.SQLTEXTO += ") VALUES ('"
            '
            Declara.wwsNew(100) = ""
            '
            '20220220 ADICIONADO LAÇO DE TOTAIS PARA RECUPERAR CAMPOS
            Contador_Coluna = 0
            For Each xCampo As DataColumn In Declara.xTabTOTAL.Columns
                Contador_Coluna = Contador_Coluna + 1
                If DimCampo(Contador_Coluna) = "acesso" Then
                    'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                Else
                    If xCampo.DataType.FullName = "System.String" Then
                        If Declara.xRow_TOTAL.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Replace(CStr(Declara.xRow_TOTAL(DimCampo(Contador_Coluna))), "'", "''")
                        End If
                    Else
                        If Declara.xRow_TOTAL.IsNull(DimCampo(Contador_Coluna)) Then
                            Declara.wwsNew(1) = "0"
                        Else
                            Declara.wwsNew(1) = Str(Declara.xRow_TOTAL(DimCampo(Contador_Coluna)))
                        End If
                    End If
                    If DimCampo(Contador_Coluna) = "registro" Then
                        Declara.wwsNew(1) = Str(Registro_Novo)
                    End If
                    DimCampo2(Contador_Coluna) = Declara.wwsNew(1) & "','"

                    Declara.SQLTEXTO += Declara.wwsNew(1) & "','"
                End If
            Next
            Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 2)
            Declara.SQLTEXTO += ")"
            '
            SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabtotal", "FOLHAnnn")
            SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Next Registro_Dependente
        ' Back to the source base.
        Declara.nTabTOTAL = 0
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        '   LE PENSAO ALIMENTIA
        SubRot.Pbar1_Rotina()
        Declara.wwsNew(100) = ""
        ' Stage 6 of 6: alimony. This read is not given the registration number, so the loop below
        ' filters the rows itself.
        SR_Leitura.Leitura_TabPensao("A")
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.nTabPensao = 2
        Declara.NomeBaseFOLHA = "F" & Mid(Declara.NomeBaseFIX, 10, 6) & "_" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        For Registro_Dependente = 0 To Declara.xTabPensao.Rows.Count - 1
            Declara.xRow_Pensao = Declara.xTabPensao.Rows(Registro_Dependente)
            ' Only rows whose registro equals the old number are copied; other rows are passed
            ' over. Item returns an Object, and the comparison relies on Option Strict Off.
            If Declara.xRow_Pensao.Item("registro") = Registro_Empresa Then
                Declara.SQLTEXTO = "INSERT INTO tabpensao ("
                '
                Contador_Coluna = 0
                For Each xCampo As DataColumn In Declara.xTabPensao.Columns
                    Contador_Coluna = Contador_Coluna + 1
                    DimCampo(Contador_Coluna) = xCampo.ColumnName
                    If DimCampo(Contador_Coluna) = "acesso" Then
                        'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                    Else
                        Declara.SQLTEXTO += DimCampo(Contador_Coluna) & ", "
                    End If
                Next
                Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 1)
                Declara.SQLTEXTO += ") VALUES ('"
                '
                Declara.wwsNew(100) = ""
                Contador_Coluna = 0
                For Each xCampo As DataColumn In Declara.xTabPensao.Columns
                    Contador_Coluna = Contador_Coluna + 1
                    If DimCampo(Contador_Coluna) = "acesso" Then
                        'TRATAMENTO: CAUSARIA ESTOURO NA GERAÇÃO DO COMANDO
                    Else
                        If xCampo.DataType.FullName = "System.String" Then
                            If Declara.xRow_Pensao.IsNull(DimCampo(Contador_Coluna)) Then
                                Declara.wwsNew(1) = "0"
                            Else
                                Declara.wwsNew(1) = Replace(CStr(Declara.xRow_Pensao(DimCampo(Contador_Coluna))), "'", "''")
                            End If
                        Else
                            If Declara.xRow_Pensao.IsNull(DimCampo(Contador_Coluna)) Then
                                Declara.wwsNew(1) = "0"
                            Else
                                Declara.wwsNew(1) = Str(Declara.xRow_Pensao(DimCampo(Contador_Coluna)))
                            End If
                        End If
                        If DimCampo(Contador_Coluna) = "registro" Then
                            Declara.wwsNew(1) = Str(Registro_Novo)
                        End If
                        ' pensionista_codigo is rebuilt: its first two characters are kept and
                        ' Declara.CampoZero is appended, as left by SubRot.ZeroAntes for
                        ' Registro_Novo with width 6. This check comes after the registro override
                        ' and replaces the row value without going through the quote doubling of
                        ' the string branch.
                        If DimCampo(Contador_Coluna) = "pensionista_codigo" Then
                            Declara.wwsNew(1) = Declara.xRow_Pensao(DimCampo(Contador_Coluna))
                            SubRot.ZeroAntes(Registro_Novo, 6)
                            Declara.wwsNew(1) = Mid(Declara.wwsNew(1), 1, 2) & Declara.CampoZero
                        End If
                        DimCampo2(Contador_Coluna) = Declara.wwsNew(1) & "','"

                        Declara.SQLTEXTO += Declara.wwsNew(1) & "','"
                    End If
                Next
                Declara.SQLTEXTO = Mid(RTrim(Declara.SQLTEXTO), 1, Len(RTrim(Declara.SQLTEXTO)) - 2)
                Declara.SQLTEXTO += ")"
                '
                SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabpensao", "FOLHAnnn")
                SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
            End If
        Next Registro_Dependente
        ' The flag is cleared and the source base reopened for the final update of the original
        ' employee.
        Declara.nTabPensao = 0
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        Declara.NomeBaseFOLHA = Declara.wwsNew(133)
        SR_BancoDados_2022.BANCODADOS_CONEXAO_NNN_2022()
        '
        Declara.wwsNew(1) = Declara.Frm400x.lbl406b.Text
        ' The movement date is converted again the same way, to YYYYMMDD in wwsNew(21).
        SubRot.Texto_NumeroTotal(Declara.wwsNew(1))
        Declara.CampoNumero = Mid(Declara.CampoNumero, 5, 4) & Mid(Declara.CampoNumero, 3, 2) & Mid(Declara.CampoNumero, 1, 2)
        Declara.wwsNew(21) = Declara.CampoNumero
        '
        Declara.SQLTEXTO = "UPDATE tabcad SET situacao = 'D' , datademissao  = '" & Declara.wwsNew(21) & "' ,  dataavisoprevio = '" & Declara.wwsNew(21) & "' ,  motivodemissao = 31 ,  codigosaque = 0 ,  datatransf = '" & Declara.wwsNew(21) & "' ,  empresatransf = '" & Mid(Declara.Frm400x.lbl405b.Text, 1, 4) & "' ,  registrotransf = " & Str(Registro_Novo) & " WHERE registro = " & Str(Registro_Empresa)
        ' The UPDATE above changes the original row in the source base. It sets situacao 'D';
        ' datademissao, dataavisoprevio and datatransf all get the movement date; motivodemissao
        ' gets 31 and codigosaque 0; empresatransf gets the target company code and registrotransf
        ' the new registro. This mirrors the back reference written into the copy.
        SR_BancoDados_2022.Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabcad", "FOLHAnnn")
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        ' The log text names both companies and both registration numbers; Gravacao_LOG stores it
        ' with Declara.wwTimer3x and the old registro.
        Declara.ww1s = "Transferencia de Funcionario: da Empresa " & Declara.Empresa_Atual & "  Registro:" & Str(Registro_Empresa) & " para Empresa " & Declara.Frm400x.lbl405b.Text & "  Registro:" & Str(Registro_Novo)
        Gravacao_LOG(Declara.wwTimer3x, Registro_Empresa, Declara.ww1s)
        SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "N", "N")
        '
        MsgBox("Transferencia de Funcionário Concluida com Sucesso" & vbLf & vbLf & "da Empresa " & Declara.Empresa_Atual & "  Registro:" & Str(Registro_Empresa) & vbLf & " para Empresa " & Declara.Frm400x.lbl405b.Text & "  Registro:" & Str(Registro_Novo), MsgBoxStyle.Information, "Mensagem 10401:  Final da Transferencia de um Funcionário")
        ' MsgBox blocks, so SR_LOAD.Load_Frm200 runs only after the user dismisses the message.
        SR_LOAD.Load_Frm200()
        ' Pops the LocalPro entry pushed at the start.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub
    '
End Module
