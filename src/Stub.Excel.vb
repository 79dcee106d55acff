'==================================================================================================
' STAND-IN for Microsoft Excel (COM "Excel.Application"), used where there is no COM (Mono/Linux).
' Under Mono, CreateObject("Excel.Application") makes the class of the program whose ProgId
' attribute is "Excel.Application" (GetObject(, "Excel.Application") always fails there, so the
' callers' Try ... CreateObject lands here).  Only the members the program calls: Workbooks.Open /
' Add, Worksheets(name or number), Range("A2:A2") / Cells(row, col) with Value and Text, SaveAs,
' Save, Close, Quit, Visible, DisplayAlerts.  The cells it is given are kept in memory and SaveAs
' writes them as SpreadsheetML (Excel's "XML Spreadsheet 2003", which Excel opens); Open reads
' that form back, one worksheet per ss:Worksheet.
'==================================================================================================

<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class Excel_Stub_Application
    Public Visible As Boolean
    Public DisplayAlerts As Boolean = True
    ''' <summary>
    ''' The application's only workbook collection; Quit empties it and every workbook it held goes
    ''' with it.
    ''' </summary>
    Private ReadOnly mWorkbooks As New Excel_Stub_Workbooks

    Public ReadOnly Property Workbooks As Excel_Stub_Workbooks
        Get
            Return mWorkbooks
        End Get
    End Property

    Public Sub Quit()
        ' Drops all workbooks without saving them, so any cells not written by SaveAs or Save are
        ' lost.
        mWorkbooks.Lista.Clear()
    End Sub
End Class

Public Class Excel_Stub_Workbooks
    ''' <summary>
    ''' Every workbook made by Add or Open, in call order; Count reports its size.
    ''' </summary>
    Friend ReadOnly Lista As New List(Of Excel_Stub_Workbook)

    ''' <summary>
    ''' A new workbook gets one empty sheet named "Planilha1", so ActiveSheet and Worksheets(1) work
    ''' at once; its FullName stays "" until SaveAs.
    ''' </summary>
    Public Function Add() As Excel_Stub_Workbook
        Dim wLivro As New Excel_Stub_Workbook
        wLivro.Planilhas.Add(New Excel_Stub_Worksheet("Planilha1"))
        Lista.Add(wLivro)
        Return wLivro
    End Function

    Public Function Open(Filename As String) As Excel_Stub_Workbook
        Dim wLivro As New Excel_Stub_Workbook
        ' The file is read before the workbook joins the list, so a missing file or bad XML throws
        ' out of Open and leaves Lista unchanged.
        wLivro.Ler(Filename)
        Lista.Add(wLivro)
        Return wLivro
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Lista.Count
        End Get
    End Property
End Class

Public Class Excel_Stub_Workbook
    ''' <summary>
    ''' SaveAs writes and Ler looks up every element and attribute in this namespace, so a file
    ''' using another namespace opens with zero worksheets.
    ''' </summary>
    Private Const NS As String = "urn:schemas-microsoft-com:office:spreadsheet"
    ''' <summary>
    ''' Sheets in order; a sheet's position plus one is its Worksheets number.
    ''' </summary>
    Friend ReadOnly Planilhas As New List(Of Excel_Stub_Worksheet)
    Public FullName As String = ""

    ' A worksheet by its name (any case) or its number from 1; an unknown one fails as in Excel.
    Public ReadOnly Property Worksheets(Index As Object) As Excel_Stub_Worksheet
        Get
            If TypeOf Index Is String Then
                For Each wPlanilha As Excel_Stub_Worksheet In Planilhas
                    ' A name is matched by a linear scan, first hit wins; for example "planilha1"
                    ' finds "Planilha1".
                    If String.Equals(wPlanilha.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return wPlanilha
                Next
            ElseIf CInt(Index) >= 1 And CInt(Index) <= Planilhas.Count Then
                Return Planilhas(CInt(Index) - 1)
            End If
            ' Both an unmatched name and a number out of range end here; with two sheets,
            ' Worksheets(0) and Worksheets(3) both throw.
            Throw New System.Runtime.InteropServices.COMException("Índice fora do intervalo: " & CStr(Index), &H8002000B)
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Excel_Stub_Worksheet
        Get
            ' Always the first sheet; a workbook read from a file with no Worksheet element has
            ' none, and this index then throws.
            Return Planilhas(0)
        End Get
    End Property

    Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing)
        Dim ss As System.Xml.Linq.XNamespace = NS
        Dim wXML As New System.Xml.Linq.XElement(ss + "Workbook",
            New System.Xml.Linq.XAttribute(System.Xml.Linq.XNamespace.Xmlns + "ss", NS), New System.Xml.Linq.XAttribute("xmlns", NS))
        For Each wPlanilha As Excel_Stub_Worksheet In Planilhas
            Dim wTabela As New System.Xml.Linq.XElement(ss + "Table")
            ' Distinct row numbers, ascending; for cells (3,2), (1,1) and (3,1), row 1 is written
            ' first, then row 3 with column 1 before column 2.
            For Each wLinha As Integer In wPlanilha.Celulas.Keys.Select(Function(k) k.Item1).Distinct().OrderBy(Function(r) r)
                ' Rows and cells always carry an explicit ss:Index, so gaps between filled cells
                ' survive a round trip through Ler.
                Dim wRow As New System.Xml.Linq.XElement(ss + "Row", New System.Xml.Linq.XAttribute(ss + "Index", wLinha))
                For Each wCel As KeyValuePair(Of (Integer, Integer), Object) In wPlanilha.Celulas.Where(Function(c) c.Key.Item1 = wLinha).OrderBy(Function(c) c.Key.Item2)
                    ' Only these six numeric types are typed Number, and Ler reads them back as
                    ' Double, so an Integer 5 reopens as Double 5; a Date or Boolean is stored as
                    ' String text.
                    Dim wNumero As Boolean = TypeOf wCel.Value Is Double Or TypeOf wCel.Value Is Integer Or TypeOf wCel.Value Is Long Or
                                             TypeOf wCel.Value Is Decimal Or TypeOf wCel.Value Is Short Or TypeOf wCel.Value Is Single
                    wRow.Add(New System.Xml.Linq.XElement(ss + "Cell", New System.Xml.Linq.XAttribute(ss + "Index", wCel.Key.Item2),
                        New System.Xml.Linq.XElement(ss + "Data", New System.Xml.Linq.XAttribute(ss + "Type", If(wNumero, "Number", "String")),
                            System.Convert.ToString(wCel.Value, System.Globalization.CultureInfo.InvariantCulture))))
                Next
                wTabela.Add(wRow)
            Next
            wXML.Add(New System.Xml.Linq.XElement(ss + "Worksheet", New System.Xml.Linq.XAttribute(ss + "Name", wPlanilha.Name), wTabela))
        Next
        Dim wDoc As New System.Xml.Linq.XDocument(New System.Xml.Linq.XDeclaration("1.0", "utf-8", Nothing),
            New System.Xml.Linq.XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""), wXML)
        wDoc.Save(Filename)
        ' Set only after the file is written, so a failed save keeps the old path for Save.
        FullName = Filename
    End Sub

    Public Sub Save()
        ' A workbook from Add that was never saved has FullName "", and saving to an empty path
        ' throws.
        SaveAs(FullName)
    End Sub

    Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
        ' Saves only when SaveChanges is given and true, using Filename in place of FullName if
        ' given; the workbook is not removed from Workbooks.
        If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then SaveAs(If(Filename Is Nothing, FullName, CStr(Filename)))
    End Sub

    ' Reads a SpreadsheetML file: ss:Index on Row and Cell when present, else the next one.
    Friend Sub Ler(Filename As String)
        Dim ss As System.Xml.Linq.XNamespace = NS
        Dim wDoc As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Load(Filename)
        For Each wPlan As System.Xml.Linq.XElement In wDoc.Root.Elements(ss + "Worksheet")
            ' A sheet without ss:Name gets a Nothing name and can then be reached only by number.
            Dim wPlanilha As New Excel_Stub_Worksheet(CStr(wPlan.Attribute(ss + "Name")))
            Dim wLinha As Integer = 0
            For Each wRow As System.Xml.Linq.XElement In wPlan.Elements(ss + "Table").Elements(ss + "Row")
                ' An unindexed row follows the previous one, e.g. ss:Index 5 then a bare Row gives
                ' row 6; the first bare row is 1.
                wLinha = If(wRow.Attribute(ss + "Index") Is Nothing, wLinha + 1, CInt(wRow.Attribute(ss + "Index")))
                ' Columns restart for each row and advance the same way as rows.
                Dim wColuna As Integer = 0
                For Each wCel As System.Xml.Linq.XElement In wRow.Elements(ss + "Cell")
                    wColuna = If(wCel.Attribute(ss + "Index") Is Nothing, wColuna + 1, CInt(wCel.Attribute(ss + "Index")))
                    Dim wData As System.Xml.Linq.XElement = wCel.Element(ss + "Data")
                    ' A Cell without Data still advances the column but stores nothing.
                    If wData IsNot Nothing Then
                        If CStr(wData.Attribute(ss + "Type")) = "Number" Then
                            ' A malformed number throws here and the whole Open fails.
                            wPlanilha.Celulas((wLinha, wColuna)) = Double.Parse(wData.Value, System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            wPlanilha.Celulas((wLinha, wColuna)) = wData.Value
                        End If
                        ' The raw text is kept so Text returns it unchanged, e.g. a Number "1.50"
                        ' shows "1.50" while Value is 1.5.
                        wPlanilha.Textos((wLinha, wColuna)) = wData.Value
                    End If
                Next
            Next
            Planilhas.Add(wPlanilha)
        Next
        FullName = Filename
    End Sub
End Class

Public Class Excel_Stub_Worksheet
    Public Name As String
    ''' <summary>
    ''' Keyed by (row, column) from 1; a missing key is an empty cell.
    ''' </summary>
    Friend ReadOnly Celulas As New Dictionary(Of (Integer, Integer), Object)
    Friend ReadOnly Textos As New Dictionary(Of (Integer, Integer), String)

    Friend Sub New(wNome As String)
        Name = wNome
    End Sub

    Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Excel_Stub_Range
        Get
            ' A Range holds no value of its own, only its sheet and position, so several ranges on
            ' one cell all see the same data.
            Return New Excel_Stub_Range(Me, RowIndex, ColumnIndex)
        End Get
    End Property

    ' "B7" or "B7:B7": the range's first cell.
    Public ReadOnly Property Range(Cell1 As String) As Excel_Stub_Range
        Get
            ' Only the part before the first colon counts, in any case; "ab12" gives column 1*26+2
            ' = 28 and row 12, and a non-numeric rest makes CInt throw.
            Dim wRef As String = UCase(Trim(Split(Cell1, ":")(0)))
            Dim wColuna As Integer = 0
            Dim i As Integer = 0
            Do While i < wRef.Length AndAlso Char.IsLetter(wRef(i))
                wColuna = wColuna * 26 + (AscW(wRef(i)) - AscW("A"c) + 1)
                i += 1
            Loop
            Return New Excel_Stub_Range(Me, CInt(wRef.Substring(i)), wColuna)
        End Get
    End Property
End Class

Public Class Excel_Stub_Range
    Private ReadOnly mWS As Excel_Stub_Worksheet
    Public ReadOnly Row As Integer
    Public ReadOnly Column As Integer

    Friend Sub New(wWS As Excel_Stub_Worksheet, wLinha As Integer, wColuna As Integer)
        mWS = wWS : Row = wLinha : Column = wColuna
    End Sub

    Public Property Value As Object
        Get
            Dim wV As Object = Nothing
            mWS.Celulas.TryGetValue((Row, Column), wV)
            Return wV
        End Get
        Set(wValor As Object)
            ' Any write drops the file text first, so Text then reflects the new value.
            mWS.Textos.Remove((Row, Column))
            ' Nothing or "" deletes the cell, so SaveAs skips it and Value reads Nothing.
            If wValor Is Nothing OrElse (TypeOf wValor Is String AndAlso CStr(wValor) = "") Then
                mWS.Celulas.Remove((Row, Column))
            Else
                mWS.Celulas((Row, Column)) = wValor
            End If
        End Set
    End Property

    Public Property Value2 As Object
        Get
            ' Shares the same store as Value, with no difference between the two.
            Return Value
        End Get
        Set(wValor As Object)
            Value = wValor
        End Set
    End Property

    ' The cell as shown: the text read from the file, or the value given.
    Public ReadOnly Property Text As String
        Get
            Dim wT As String = Nothing
            If mWS.Textos.TryGetValue((Row, Column), wT) Then Return wT
            ' An empty cell gives "", and a number is shown in invariant form, e.g. 2.5 as "2.5".
            Return System.Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture) & ""
        End Get
    End Property
End Class
