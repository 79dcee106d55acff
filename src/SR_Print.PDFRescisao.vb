' Prints report content to PDF files and moves the results into folders named by company and by
' month. Impressora_Nova_PDF writes the mLinhas buffer to a text file and prints it through a
' PDF-capable printer into a work file. It then renames the first all-digit file in the WORK
' folder and opens the printed file. Impressora_PDF_Salvar prints FrmPRINTx.PrintDoc1 and polls
' the configured printer folder until a new, stable PDF appears, then moves it. Frm400_PDF_Direto
' waits for the WORK folder to fill, merges its PDFs into LANNELORPDF.PDF with an external
' program, renames the result with the report title and time, and empties WORK;
' Print_LineRetTXT_Rescisao fills the fixed line table mPrtLineXY. All of them work through shared
' module state such as wwsNew, ELLocal/LocalPro, FolhaUSU_DataF and Empresa_Codigo.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.IO

Partial Module SR_Print

    ''' <summary>
    ''' Flow: dump mLinhas to a text file, reopen it as StreamPdf, print it to file, rename a
    ''' digit-named output in WORK, then open the print-to-file path.
    ''' </summary>
    Sub Impressora_Nova_PDF()
        Dim sFicheiroTXT As String = "c:\001\PDF.txt"
        ' Append is False, so each call overwrites the previous text file. The folder in the path
        ' has to exist already, or the StreamWriter constructor throws.
        Dim sw As New StreamWriter(sFicheiroTXT, False)

        ' Indexes run from 1 to ELmLinhas, so mLinhas(0) is never written. With ELmLinhas at 0 the
        ' file is created empty and nothing is printed.
        For Z = 1 To ELmLinhas
            sw.WriteLine(mLinhas(Z))
        Next

        sw.Close()

        ' StreamPdf is module-level because the PrintPage handler reads it across page events. It
        ' has to be open before doc.Print and is closed only after Print returns.
        StreamPdf = New StreamReader(sFicheiroTXT)

        ' -----------------------------------------------------------------------------------------------
        ' SETTINGS
        ' Identificar a impressora a utilizar
        Dim pgSetting As New System.Drawing.Printing.PageSettings
        ' The scan below reads this snapshot of installed printer names once. Printers added later
        ' are not seen until the next call.
        Dim prnSetting As System.Drawing.Printing.PrinterSettings.StringCollection = System.Drawing.Printing.PrinterSettings.InstalledPrinters
        ' With none of the PDF printers below installed, the default printer prints it.
        Printer_Padrao = New System.Drawing.Printing.PrinterSettings().PrinterName

        For z1 = 0 To (prnSetting.Count - 1)
            ' The match ignores case. A later match among the listed PDF printers replaces an
            ' earlier one, but "MICROSOFT PRINT TO PDF" stops the scan, so it wins whenever it is
            ' installed. If none match, Printer_Padrao stays the default printer.
            If UCase(prnSetting.Item(z1)) = "MICROSOFT PRINT TO PDF" Or UCase(prnSetting.Item(z1)) = "PDFCREATOR" Or UCase(prnSetting.Item(z1)) = "PDF CREATOR" Or UCase(prnSetting.Item(z1)) = "PDF CREATOR2" Or UCase(prnSetting.Item(z1)) = "PDFCREATOR2" Or UCase(prnSetting.Item(z1)) = "DOROPDFWRITER" Then
                Printer_Padrao = prnSetting.Item(z1)

                If UCase(prnSetting.Item(z1)) = "MICROSOFT PRINT TO PDF" Then
                    Exit For
                End If
            End If
        Next

        ' -----------------------------------------------------------------------------------------------
        ' DOCUMENT
        ' Objeto de Impressão - Carregar Definições da Impressora
        Dim doc As New PrintDocument
        ' PrintToFile with PrintFileName asks the chosen driver to write its output to that path
        ' instead of a device. The kind of file produced depends on which printer was chosen
        ' above.
        With doc.PrinterSettings
            ' --------------------------------------
            .PrinterName = Printer_Padrao
            .PrintToFile = True
            .PrintFileName = "C:\Lannelor-Relatorios-emPDF\WORK\PDF.PDF"
        End With
        ' Each page draws the lines of the text file, one under the other, as they were prepared.
        AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                      ' A fixed-width font keeps the columns of the prepared text
                                      ' aligned exactly as they were laid out in mLinhas.
                                      Dim wFonte As New Font("Courier New", 7)
                                      Dim wY As Single = e.MarginBounds.Top
                                      ' A line is drawn only if its top is still above the bottom
                                      ' margin. For example, with a line height of 10 and margins
                                      ' from 100 to 1000, lines go at 100, 110 … 990, which is 90
                                      ' per page, and the rest carries over to the next page.
                                      Do While StreamPdf.Peek() >= 0 And wY < e.MarginBounds.Bottom
                                          e.Graphics.DrawString(StreamPdf.ReadLine(), wFonte, Brushes.Black, e.MarginBounds.Left, wY)
                                          wY += wFonte.GetHeight(e.Graphics)
                                      Loop
                                      ' While unread lines remain, the event is raised again and
                                      ' continues from the reader's current position, so pages
                                      ' never repeat lines.
                                      e.HasMorePages = StreamPdf.Peek() >= 0
                                  End Sub

        doc.Print()
        ' Closing after Print is safe because Print returns only after all PrintPage events have
        ' run.
        StreamPdf.Close()

        ' apagar os ex-TXTs
        If Dir("C:\Lannelor-Relatorios-emPDF\WORK\*.TXT") <> "" Then Kill("C:\Lannelor-Relatorios-emPDF\WORK\*.TXT")

        ' Pasta IMPRESSORA_PDF, a partir do PrintToFile
        Dim oDir As New IO.DirectoryInfo("C:\Lannelor-Relatorios-emPDF\WORK\")
        ' The listing below is taken after the old TXT files are removed, so it reflects WORK as
        ' left by this print job.
        If Not oDir.Exists Then oDir.Create()
        Dim aryFi As IO.FileInfo() = oDir.GetFiles()

        ' ZeroAntes is called for its effect on CampoZero, which is read right after each call.
        ' The target name becomes registro_first six characters of
        ' FolhaUSU_DataI_FolhaUSU_Tipo_sequence.PDF under the TXT reports work folder.
        ZeroAntes(xRow_CAD("registro"), 6)
        wwsNew(11) = CampoZero
        ZeroAntes(FolhaUSU_SEQ, 3)
        wwsNew(12) = CampoZero
        wwsNew(2) = "C:\Lannelor-Relatorios-emTXT\Work\" & wwsNew(11) & "_" & Mid(FolhaUSU_DataI, 1, 6) & "_" & FolhaUSU_Tipo & "_" & wwsNew(12) & ".PDF"

        ' Depois tros o nome pelo nome desejado
        Resposta = 6
        ' Resposta is set to 6 just above, so this block always runs.
        If Resposta = 6 Then ' YES
            Dim fiCurrent As IO.FileInfo
            Dim zContaFile As Int16
            For Each fiCurrent In aryFi
                zContaFile = 1
                ' Any character outside ASCII 48–57 ('0'–'9') clears the flag. A name like
                ' "PDF.PDF" fails on its first letter, and any name with an extension fails on the
                ' '.', so only extensionless all-digit names qualify.
                For z1 = 1 To Len(fiCurrent.Name)
                    If Asc(Mid(fiCurrent.Name, z1, 1)) < 48 Or Asc(Mid(fiCurrent.Name, z1, 1)) > 57 Then
                        zContaFile = 0
                    End If
                Next
                If zContaFile = 1 Then
                    wwsNew(1) = fiCurrent.FullName
                    ' Only the first qualifying file in GetFiles order is renamed. Any other
                    ' digit-named files stay in WORK.
                    Rename(wwsNew(1), wwsNew(2))
                    Exit For
                End If
            Next
        End If

        ' ----------------------------------------------------------------------
        ' GaranLinhase a abertura de uma janela para indicar o nome e local do PDF 
        Dim psi As New ProcessStartInfo
        With psi
            .WindowStyle = ProcessWindowStyle.Hidden
            ' ShellExecute opens the PrintFileName path set above with whatever application is
            ' associated with it, in a hidden window.
            .FileName = doc.PrinterSettings.PrintFileName
            .UseShellExecute = True
        End With

        Process.Start(psi)

    End Sub

    ''' <summary>
    ''' "Salvar Impressão PDF por Nome de Arquivo" (chkPDF do Frm400): as linhas da janela de
    ''' impressão vão para a impressora PDF (a impressora padrão), e o PDF que ela grava na sua pasta
    ''' (Impressora_PDF_Pasta do Lannelor.exe.config) vai para a pasta da empresa e do mês em
    ''' C:\Lannelor-Relatorios-emPDF, com o título do relatório, como Frm400_PDF_Direto o nomeia.
    ''' </summary>
    Sub Impressora_PDF_Salvar(ByVal wTitulo As String)
        ' When the key is missing, the relative folder "PDF" is used, resolved against the
        ' process's current directory.
        Dim wPasta As String = If(System.Configuration.ConfigurationManager.AppSettings("Impressora_PDF_Pasta"), "PDF")
        If Not Directory.Exists(wPasta) Then Directory.CreateDirectory(wPasta)
        ' Snapshot of the PDFs already present, so the poll below can tell the file produced by
        ' this job apart from older ones.
        Dim wAntes As New HashSet(Of String)(Directory.GetFiles(wPasta, "*.pdf"))
        FrmPRINTx.PrintDoc1.Print()

        ' The PDF printer writes the file a moment after the job is sent: taken once its size holds.
        Dim wNovo As String = Nothing
        Dim wTamanho As Long = 0
        ' At most 120 polls with Pausa(0.5) between them. If nothing stable appears, the routine
        ' reports the folder and exits without moving anything.
        For wEspera As Integer = 1 To 120
            Pausa(0.5)
            ' When more than one new PDF exists, the first one in the order GetFiles returns it is
            ' taken.
            Dim wArquivo As String = Directory.GetFiles(wPasta, "*.pdf").FirstOrDefault(Function(f) Not wAntes.Contains(f))
            ' A file is accepted only when its size is non-zero and equal to the size seen on the
            ' previous poll. Example: poll 1 sees 0 bytes, poll 2 sees 4000 and stores it, poll 3
            ' sees 4000 again and accepts the file.
            If wArquivo IsNot Nothing AndAlso New FileInfo(wArquivo).Length > 0 AndAlso New FileInfo(wArquivo).Length = wTamanho Then wNovo = wArquivo : Exit For
            If wArquivo IsNot Nothing Then wTamanho = New FileInfo(wArquivo).Length
        Next
        If wNovo Is Nothing Then
            MSGBOX_ROTINA("0102", "ERRO - Arquivo PDF NÃO Encontrado" & vbCrLf & wPasta)
            Exit Sub
        End If

        Dim NomeX As String = Empresa_Codigo & "-" & RTrim(xRow_EMP("nomefantasia"))
        ' The month folder is the first four characters of FolhaUSU_DataF, a dash, then characters
        ' 5–6. It sits under a folder named by the company code and trimmed trade name.
        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\" & NomeX & "\" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2)
        If Not Directory.Exists(wwsNew(1)) Then Directory.CreateDirectory(wwsNew(1))
        ' Final name: title - company  em dd-MM-yyyy as HHhMMmSSs.PDF. The seconds keep repeated
        ' saves of the same title apart.
        wwsNew(1) = wwsNew(1) & "\" & RTrim(wTitulo) & " - " & NomeX & "  em " & Format(Now, "dd-MM-yyyy") & " as " & Format(Now, "HH") & "h" & Format(Now, "mm") & "m" & Format(Now, "ss") & "s" & ".PDF"
        ' File.Move throws if the destination already exists, or if the printer still holds the
        ' file open.
        System.IO.File.Move(wNovo, wwsNew(1))
    End Sub

    ''' <summary>
    ''' Requires Pagina_PDF, FolhaUSU_DataF, xRow_EMP and FrmPRINTx to be set by the caller.
    ''' ELLocal/LocalPro are pushed here and popped at the end.
    ''' </summary>
    Sub Frm400_PDF_Direto()
        Const NomeRotina = "srPRINT"
        '---------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "srPRINT = Frm400_PDF_Direto"
        '----------------------------------------------------------

        ' Conta as paginas, tantas quanto maior, mais paginas foi imprimido
        Dim PDF_In As Short = 0

        ' Nome da Empresa
        Dim NomeX As String = Empresa_Codigo & "-" & RTrim(xRow_EMP("nomefantasia"))

 
        ' Each folder level is created in order, from the root through WORK, the company folder
        ' and the month folder, so the later FileCopy and Rename have a place to go.
        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF"
        If Not System.IO.Directory.Exists(wwsNew(1)) Then
            System.IO.Directory.CreateDirectory(wwsNew(1))
        End If

        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\WORK"
        If Not System.IO.Directory.Exists(wwsNew(1)) Then
            System.IO.Directory.CreateDirectory(wwsNew(1))
        End If
        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\" & NomeX
        If Not System.IO.Directory.Exists(wwsNew(1)) Then
            System.IO.Directory.CreateDirectory(wwsNew(1))
        End If

        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\" & NomeX & "\" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2)
        If Not System.IO.Directory.Exists(wwsNew(1)) Then
            System.IO.Directory.CreateDirectory(wwsNew(1))
        End If

        k = 0
        ERRO = ""

        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\WORK\" & "LANNELORPDF.PDF"

        ' Mensagem no Formulário a dizer o que esta a ser feito
        EvitaDUP_Aviso_em_Processamento(1, "Gravando os PDF")

        ' Waits until WORK holds at least Pagina_PDF files, checking up to 10 times with Pausa(2)
        ' between. On timeout it continues anyway, with no error raised.
        Do Until 1 = 2

            PDF_In = 0
            ' Every file in WORK is counted, not only PDFs. For example, with Pagina_PDF = 5 and 3
            ' files present, it pauses and retries.
            For Each Ficheiro As String In My.Computer.FileSystem.GetFiles("C:\Lannelor-Relatorios-emPDF\WORK")
                PDF_In = PDF_In + 1
            Next

            If PDF_In < Pagina_PDF Then ' ELEMENTO+1  A
                k = k + 1
                If k >= 10 Then
                    Exit Do
                End If
                Pausa(2)
            Else
                Exit Do
            End If

        Loop

        '' Juntar os PDF Individuais no Ficheiro Unico PDF
        Shell("C:\Lannelor\Programa\Lannelor\bin\pmcmd.exe C:\Lannelor-Relatorios-emPDF\WORK\LANNELORPDF.PDF C:\Lannelor-Relatorios-emPDF\WORK\*.PDF", AppWinStyle.MinimizedFocus, False)
        ' Shell is called with Wait False and returns at once. This pause and the loop below give
        ' the merge time to write LANNELORPDF.PDF.
        Pausa(3)

        wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\WORK\" & "LANNELORPDF.PDF"

        k = 0
        ERRO = ""

        ' Mensagem no Formulário a dizer o que esta a ser feito
        EvitaDUP_Aviso_em_Processamento(1, "Juntando as Páginas dos PDF")

        ' Up to 10 existence checks with Pausa(1) between. On the tenth miss the user is told and
        ' ERRO is set to "E", which skips all the copying and renaming below.
        Do Until 1 = 2

            If Not System.IO.File.Exists(wwsNew(1)) Then
                k = k + 1
                If k >= 10 Then
                    MSGBOX_ROTINA("0102", "ERRO - Arquivo PDF NÃO Encontrado" & vbCrLf & wwsNew(1))
                    ERRO = "E"
                    Exit Do
                End If
                Pausa(1)
            Else
                Exit Do
            End If

        Loop

        EvitaDUP_Aviso_em_Processamento(0, "")

        If ERRO = "E" Then
            ' On failure, control goes to Load_Frm200 and WORK is left as it is.
            Load_Frm200()
        Else

            ' Copiar o ficheiro Único para a Pasta correta
            FileCopy("C:\Lannelor-Relatorios-emPDF\WORK\" & "LANNELORPDF.PDF", "C:\Lannelor-Relatorios-emPDF\" & NomeX & "\" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "\LANNELORPDF.PDF")

            ' Caminho
            wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\" & Empresa_Codigo & "\" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2)

            y = 0

            If Opcao = "LISTAGEM_FUNCIONARIOS" Then
                wwsNew(1) = wwsNew(1) & "\" & "Listagem Simples dos Funcionarios"
                y = 1
            End If

            If Opcao = "RELATO_FOLHA" Then
                wwsNew(1) = wwsNew(1) & "\" & "Folha de Pagamento"
                y = 1
            End If

            If Opcao = "RELATO_CONTRACHEQUE" Then
                wwsNew(1) = wwsNew(1) & "\" & "ContraCheque"
                y = 1
            End If

            If Opcao = "RELATO_RESUMO" Then
                wwsNew(1) = wwsNew(1) & "\" & "Resumo da Folha"
                y = 1
            End If

            If Opcao = "RELATO_nVERBAS" Then
                wwsNew(1) = wwsNew(1) & "\" & "Relacao "
                y = 1

                If RTrim(Frm400x.lbl410b.Text) <> "" Then
                    wwsNew(1) = wwsNew(1) & " Verba(s) -" & RTrim(Frm400x.lbl410b.Text)
                End If

                If RTrim(Frm400x.lbl412b.Text) <> "" Then
                    wwsNew(1) = wwsNew(1) & " Total - " & RTrim(Frm400x.lbl412b.Text)
                End If

            End If

            If Opcao = "RELATO_LIQUIDOS" Then
                wwsNew(1) = wwsNew(1) & "\" & "Relacao dos Liquidos"
                y = 1
            End If

            If Opcao = "RELATO_FF" Then
                ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(1) = wwsNew(1) & "\" & "Ficha Financeira Ano " & Frm400x.lbl405b.Text & "  Registro " & CampoZero & "-" & Mid(xRow_CAD("nome"), 1, 20)
                y = 1
            End If

            If Opcao = "GERADOR_RELATORIOS" Then
                ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(1) = wwsNew(1) & "\" & FrmGeraRx.txtCabecalho.Text
                y = 1
            End If


            ' Será que voltou a ser alterado??
            If y = 0 Then
                wwsNew(1) = wwsNew(1) & Frm200x.LBLOperacao.Text
            End If

            ' The final name uses characters 11–70 of FrmPRINTx's caption, trimmed, followed by
            ' the company name. This replaces whatever the Opcao checks above built.
            wwsNew(1) = "C:\Lannelor-Relatorios-emPDF\" & NomeX & "\" & "\" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "\" & RTrim(Mid(DirectCast(FrmPRINTx, Form).Text, 11, 60)) & " - " & NomeX

            ' Date parts come from HojeInvertido characters 1–2, 3–4 and 5–8. Time parts come from
            ' TimeOfDay characters 1–2, 4–5 and 7–8.
            wwsNew(1) = wwsNew(1) & "  em " & Mid(HojeInvertido, 1, 2) & "-" & Mid(HojeInvertido, 3, 2) & "-" & Mid(HojeInvertido, 5, 4) & " as " & Mid(TimeOfDay, 1, 2) & "h" & Mid(TimeOfDay, 4, 2) & "m" & Mid(TimeOfDay, 7, 2) & "s" & ".PDF"
            ' Rename moves the merged file out of WORK to its dated name, so the wipe below does
            ' not remove it.
            Rename("C:\Lannelor-Relatorios-emPDF\WORK" & "\LANNELORPDF.PDF", wwsNew(1))

            Pausa(1)
            ' Opens the dated file with its associated application. The pause that follows gives
            ' the viewer time to start before the cleanup.
            Process.Start(wwsNew(1))
            Pausa(3)
            ' Empties WORK entirely, so the file count at the next run's wait loop starts from
            ' zero.
            Kill("C:\Lannelor-Relatorios-emPDF\WORK\*.*")


            ' Removes the copy of LANNELORPDF.PDF that FileCopy put in the month folder. The dated
            ' file from the Rename stays.
            Kill("C:\Lannelor-Relatorios-emPDF\" & NomeX & "\" & "\" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "\LANNELORPDF.PDF")

            On Error GoTo 0

            z1 = 0

            wwsNew(100) = "PDF"

            ' Restores PrintDoc1's printer to the name saved in Printer_PadraoW.
            FrmPRINTx.PrintDoc1.PrinterSettings.PrinterName = Printer_PadraoW

        End If

        ' Pops the LocalPro level pushed at entry and clamps it at 0. This also runs on the error
        ' path.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds mPrtLineXY from row 1 and leaves Print_LINE at 30, the number of filled rows. The
    ''' array must allow at least 30 rows, and rows above 30 left from earlier calls are not
    ''' cleared.
    ''' </summary>
    Sub Print_LineRetTXT_Rescisao()
        Const NomeRotina = "srPRINT"
        '---------------------------------------------------------
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "srPRINT = Print_LineRetTXT_Rescisao()"
        '----------------------------------------------------------

        ' Recibo de Pagamento
        ' Line
        Print_LINE = 0

        ' Each row holds four numbers. In every row here, column 1 equals column 3 and column 2 is
        ' less than column 4.
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 192 : mPrtLineXY(Print_LINE, 2) = 60 : mPrtLineXY(Print_LINE, 3) = 192 : mPrtLineXY(Print_LINE, 4) = 106
        Print_LINE = Print_LINE + 1
        ' Direita
        mPrtLineXY(Print_LINE, 1) = 570 : mPrtLineXY(Print_LINE, 2) = 106 : mPrtLineXY(Print_LINE, 3) = 570 : mPrtLineXY(Print_LINE, 4) = 126


        Print_LINE = Print_LINE + 1
        ' Cabecalho
        mPrtLineXY(Print_LINE, 1) = 250 : mPrtLineXY(Print_LINE, 2) = 126 : mPrtLineXY(Print_LINE, 3) = 250 : mPrtLineXY(Print_LINE, 4) = 160
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 310 : mPrtLineXY(Print_LINE, 2) = 126 : mPrtLineXY(Print_LINE, 3) = 310 : mPrtLineXY(Print_LINE, 4) = 160
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 410 : mPrtLineXY(Print_LINE, 2) = 126 : mPrtLineXY(Print_LINE, 3) = 410 : mPrtLineXY(Print_LINE, 4) = 160
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 508 : mPrtLineXY(Print_LINE, 2) = 126 : mPrtLineXY(Print_LINE, 3) = 508 : mPrtLineXY(Print_LINE, 4) = 160

        ' tp codigo
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 192 : mPrtLineXY(Print_LINE, 2) = 170 : mPrtLineXY(Print_LINE, 3) = 192 : mPrtLineXY(Print_LINE, 4) = 205
        Print_LINE = Print_LINE + 1
        ' Direita
        mPrtLineXY(Print_LINE, 1) = 570 : mPrtLineXY(Print_LINE, 2) = 206 : mPrtLineXY(Print_LINE, 3) = 570 : mPrtLineXY(Print_LINE, 4) = 226

        ' PD
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 228 : mPrtLineXY(Print_LINE, 2) = 226 : mPrtLineXY(Print_LINE, 3) = 228 : mPrtLineXY(Print_LINE, 4) = 256
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 274 : mPrtLineXY(Print_LINE, 2) = 226 : mPrtLineXY(Print_LINE, 3) = 274 : mPrtLineXY(Print_LINE, 4) = 256
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 380 : mPrtLineXY(Print_LINE, 2) = 226 : mPrtLineXY(Print_LINE, 3) = 380 : mPrtLineXY(Print_LINE, 4) = 256
        Print_LINE = Print_LINE + 1
        ' Direita
        mPrtLineXY(Print_LINE, 1) = 570 : mPrtLineXY(Print_LINE, 2) = 226 : mPrtLineXY(Print_LINE, 3) = 570 : mPrtLineXY(Print_LINE, 4) = 256

        ' Base PD
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 228 : mPrtLineXY(Print_LINE, 2) = 256 : mPrtLineXY(Print_LINE, 3) = 228 : mPrtLineXY(Print_LINE, 4) = 288


        ' PD
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 210 : mPrtLineXY(Print_LINE, 2) = 346 : mPrtLineXY(Print_LINE, 3) = 210 : mPrtLineXY(Print_LINE, 4) = 376
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 340 : mPrtLineXY(Print_LINE, 2) = 346 : mPrtLineXY(Print_LINE, 3) = 340 : mPrtLineXY(Print_LINE, 4) = 376
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 484 : mPrtLineXY(Print_LINE, 2) = 346 : mPrtLineXY(Print_LINE, 3) = 484 : mPrtLineXY(Print_LINE, 4) = 376
        Print_LINE = Print_LINE + 1
        ' Direita
        mPrtLineXY(Print_LINE, 1) = 626 : mPrtLineXY(Print_LINE, 2) = 346 : mPrtLineXY(Print_LINE, 3) = 626 : mPrtLineXY(Print_LINE, 4) = 376


        ' Mensagem PD
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 190 : mPrtLineXY(Print_LINE, 2) = 376 : mPrtLineXY(Print_LINE, 3) = 190 : mPrtLineXY(Print_LINE, 4) = 406
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 400 : mPrtLineXY(Print_LINE, 2) = 376 : mPrtLineXY(Print_LINE, 3) = 400 : mPrtLineXY(Print_LINE, 4) = 406

        ' Recibo
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 220 : mPrtLineXY(Print_LINE, 2) = 406 : mPrtLineXY(Print_LINE, 3) = 220 : mPrtLineXY(Print_LINE, 4) = 436


        ' Rodape
        Print_LINE = Print_LINE + 1
        ' These four footer rows span two ranges of column 2 and 4, 506–746 and 766–926, at column
        ' values 273 and 525.
        mPrtLineXY(Print_LINE, 1) = 273 : mPrtLineXY(Print_LINE, 2) = 506 : mPrtLineXY(Print_LINE, 3) = 273 : mPrtLineXY(Print_LINE, 4) = 746

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 525 : mPrtLineXY(Print_LINE, 2) = 506 : mPrtLineXY(Print_LINE, 3) = 525 : mPrtLineXY(Print_LINE, 4) = 746

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 273 : mPrtLineXY(Print_LINE, 2) = 766 : mPrtLineXY(Print_LINE, 3) = 273 : mPrtLineXY(Print_LINE, 4) = 926

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 525 : mPrtLineXY(Print_LINE, 2) = 766 : mPrtLineXY(Print_LINE, 3) = 525 : mPrtLineXY(Print_LINE, 4) = 926

        ' Horizontal
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 160 : mPrtLineXY(Print_LINE, 2) = 506 : mPrtLineXY(Print_LINE, 3) = 160 : mPrtLineXY(Print_LINE, 4) = 746
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 410 : mPrtLineXY(Print_LINE, 2) = 506 : mPrtLineXY(Print_LINE, 3) = 410 : mPrtLineXY(Print_LINE, 4) = 746
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 670 : mPrtLineXY(Print_LINE, 2) = 506 : mPrtLineXY(Print_LINE, 3) = 670 : mPrtLineXY(Print_LINE, 4) = 766

        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 180 : mPrtLineXY(Print_LINE, 2) = 766 : mPrtLineXY(Print_LINE, 3) = 180 : mPrtLineXY(Print_LINE, 4) = 926
        Print_LINE = Print_LINE + 1
        mPrtLineXY(Print_LINE, 1) = 450 : mPrtLineXY(Print_LINE, 2) = 766 : mPrtLineXY(Print_LINE, 3) = 450 : mPrtLineXY(Print_LINE, 4) = 926
        Print_LINE = Print_LINE + 1
        ' This last row ends at 946 in column 4, while its neighbours in the same group end at
        ' 926.
        mPrtLineXY(Print_LINE, 1) = 694 : mPrtLineXY(Print_LINE, 2) = 766 : mPrtLineXY(Print_LINE, 3) = 694 : mPrtLineXY(Print_LINE, 4) = 946

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
