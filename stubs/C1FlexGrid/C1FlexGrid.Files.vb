' Stand-in for the C1FlexGrid grid control (not the vendor's code): saving and loading cells.
' SaveExcel writes one sheet of an Office Open XML workbook (the format the project's Excel stand-in reads,
' whatever the file's extension): text, numbers and Booleans, with the fixed rows and columns saved as a
' frozen pane (left out with NoFreezing). LoadGrid reads such a sheet back (Excel), or comma-separated
' text (TextComma). With IncludeFixedCells the file's first cell goes to grid(0, 0); without it the
' file's frozen cells are skipped and the rest goes below and right of the grid's fixed cells. The grid
' takes the file's row and column counts. Merged ranges are not saved.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Private Shared ReadOnly nsMain As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Private Shared ReadOnly nsRel As XNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Private Shared ReadOnly nsPkg As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"
        Private Const strTypes As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
            "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types"">" &
            "<Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/>" &
            "<Default Extension=""xml"" ContentType=""application/xml""/>" &
            "<Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/>" &
            "<Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/>" &
            "</Types>"
        Private Const strRootRels As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
            "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" &
            "<Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/>" &
            "</Relationships>"
        Private Const strBookRels As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
            "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" &
            "<Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/>" &
            "</Relationships>"

        ' One cell read from a file.
        Private Structure FileCell
            Public Row As Integer
            Public Col As Integer
            Public Value As Object
        End Structure

        Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String)
            SaveExcel(fileName, sheetName, FileFlags.None)
        End Sub

        Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String, ByVal flags As FileFlags)
            Dim blnFixed As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim blnVisible As Boolean = (flags And FileFlags.VisibleOnly) <> 0
            Dim rows As New List(Of Integer)
            Dim cols As New List(Of Integer)
            For r As Integer = 0 To mRows.Count - 1
                If (blnFixed OrElse r >= mRows.Fixed) AndAlso (Not blnVisible OrElse mRows.List(r).Visible) Then rows.Add(r)
            Next
            For c As Integer = 0 To mCols.Count - 1
                If (blnFixed OrElse c >= mCols.Fixed) AndAlso (Not blnVisible OrElse mCols.List(c).Visible) Then cols.Add(c)
            Next
            Dim intFixedR As Integer = rows.Where(Function(r) r < mRows.Fixed).Count()
            Dim intFixedC As Integer = cols.Where(Function(c) c < mCols.Fixed).Count()

            Dim sheet As New XElement(nsMain + "worksheet")
            ' The size, so that empty rows and columns at the end come back too.
            If rows.Count > 0 AndAlso cols.Count > 0 Then
                sheet.Add(New XElement(nsMain + "dimension", New XAttribute("ref", "A1:" & CellName(rows.Count - 1, cols.Count - 1))))
            End If
            Dim view As New XElement(nsMain + "sheetView", New XAttribute("workbookViewId", 0))
            If (intFixedR > 0 OrElse intFixedC > 0) AndAlso (flags And FileFlags.NoFreezing) = 0 Then
                Dim pane As New XElement(nsMain + "pane")
                If intFixedC > 0 Then pane.Add(New XAttribute("xSplit", intFixedC))
                If intFixedR > 0 Then pane.Add(New XAttribute("ySplit", intFixedR))
                pane.Add(New XAttribute("topLeftCell", CellName(intFixedR, intFixedC)),
                         New XAttribute("activePane", If(intFixedR > 0, If(intFixedC > 0, "bottomRight", "bottomLeft"), "topRight")),
                         New XAttribute("state", "frozen"))
                view.Add(pane)
            End If
            sheet.Add(New XElement(nsMain + "sheetViews", view))
            If cols.Count > 0 Then
                sheet.Add(New XElement(nsMain + "cols", cols.Select(Function(c, j) New XElement(nsMain + "col",
                    New XAttribute("min", j + 1), New XAttribute("max", j + 1),
                    New XAttribute("width", Math.Round(ColW(c) / 7.0, 2).ToString(CultureInfo.InvariantCulture)), New XAttribute("customWidth", 1)))))
            End If
            Dim data As New XElement(nsMain + "sheetData")
            For i As Integer = 0 To rows.Count - 1
                Dim xrow As New XElement(nsMain + "row", New XAttribute("r", i + 1))
                For j As Integer = 0 To cols.Count - 1
                    Dim value As Object = GetData(rows(i), cols(j))
                    If value Is Nothing Then Continue For
                    ' Each cell is written with its value alone and no style part is added to the
                    ' workbook, so fonts, colors and number formats are lost in this stub, unlike
                    ' C1FlexGrid, whose SaveExcel also writes cell formatting.
                    Dim xc As New XElement(nsMain + "c", New XAttribute("r", CellName(i, j)))
                    If TypeOf value Is Boolean Then
                        xc.Add(New XAttribute("t", "b"), New XElement(nsMain + "v", If(CBool(value), 1, 0)))
                    ElseIf IsNumber(value) Then
                        xc.Add(New XElement(nsMain + "v", Convert.ToString(value, CultureInfo.InvariantCulture)))
                    Else
                        xc.Add(New XAttribute("t", "inlineStr"), New XElement(nsMain + "is",
                            New XElement(nsMain + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), CStr(value))))
                    End If
                    xrow.Add(xc)
                Next
                data.Add(xrow)
            Next
            sheet.Add(data)

            Dim book As New XElement(nsMain + "workbook", New XAttribute(XNamespace.Xmlns + "r", nsRel.NamespaceName),
                New XElement(nsMain + "sheets", New XElement(nsMain + "sheet", New XAttribute("name", sheetName),
                    New XAttribute("sheetId", 1), New XAttribute(nsRel + "id", "rId1"))))
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                WritePart(zip, "[Content_Types].xml", strTypes)
                WritePart(zip, "_rels/.rels", strRootRels)
                WritePart(zip, "xl/workbook.xml", book.ToString(SaveOptions.DisableFormatting))
                WritePart(zip, "xl/_rels/workbook.xml.rels", strBookRels)
                WritePart(zip, "xl/worksheets/sheet1.xml", sheet.ToString(SaveOptions.DisableFormatting))
            End Using
        End Sub

        Private Shared Sub WritePart(ByVal zip As ZipArchive, ByVal strName As String, ByVal strXml As String)
            If Not strXml.StartsWith("<?xml") Then strXml = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & strXml
            Using w As New StreamWriter(zip.CreateEntry(strName).Open(), New UTF8Encoding(False))
                w.Write(strXml)
            End Using
        End Sub

        ' "A1" style name of a 0-based cell.
        Private Shared Function CellName(ByVal r As Integer, ByVal c As Integer) As String
            Dim s As String = ""
            Dim n As Integer = c + 1
            While n > 0
                s = ChrW(AscW("A"c) + (n - 1) Mod 26) & s
                n = (n - 1) \ 26
            End While
            Return s & (r + 1).ToString()
        End Function

        Public Sub LoadGrid(ByVal fileName As String, ByVal format As FileFormatEnum, ByVal flags As FileFlags)
            LoadGrid(fileName, format, flags, Encoding.Default)
        End Sub

        Public Sub LoadGrid(ByVal fileName As String, ByVal format As FileFormatEnum, ByVal flags As FileFlags, ByVal encoding As Encoding)
            Dim cells As New List(Of FileCell)
            Dim intFixedR As Integer = 0
            Dim intFixedC As Integer = 0
            Dim nRows As Integer = 0
            Dim nCols As Integer = 0
            If format = FileFormatEnum.Excel Then
                ReadSheet(fileName, cells, intFixedR, intFixedC, nRows, nCols)
            Else
                Dim lines As List(Of List(Of String)) = ParseCsv(File.ReadAllText(fileName, encoding))
                For r As Integer = 0 To lines.Count - 1
                    For c As Integer = 0 To lines(r).Count - 1
                        cells.Add(New FileCell With {.Row = r, .Col = c, .Value = lines(r)(c)})
                    Next
                Next
            End If
            If cells.Count > 0 Then
                nRows = Math.Max(nRows, cells.Max(Function(fc) fc.Row) + 1)
                nCols = Math.Max(nCols, cells.Max(Function(fc) fc.Col) + 1)
            End If
            Dim blnFixed As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim skipR As Integer = If(blnFixed, 0, intFixedR)
            Dim skipC As Integer = If(blnFixed, 0, intFixedC)
            Dim baseR As Integer = If(blnFixed, 0, mRows.Fixed)
            Dim baseC As Integer = If(blnFixed, 0, mCols.Fixed)
            mRows.Count = Math.Max(mRows.Fixed, baseR + Math.Max(0, nRows - skipR))
            mCols.Count = Math.Max(mCols.Fixed, baseC + Math.Max(0, nCols - skipC))
            For r As Integer = baseR To mRows.Count - 1
                mRows.List(r).Cells = Nothing
            Next
            For Each fc As FileCell In cells
                If fc.Row >= skipR AndAlso fc.Col >= skipC Then SetData(fc.Row - skipR + baseR, fc.Col - skipC + baseC, fc.Value)
            Next
            LayoutChanged()
        End Sub

        ' Reads the first sheet of a workbook file: its cells, its frozen pane and its size.
        Private Shared Sub ReadSheet(ByVal fileName As String, ByVal cells As List(Of FileCell), ByRef fixedRows As Integer, ByRef fixedCols As Integer,
                                     ByRef nRows As Integer, ByRef nCols As Integer)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read), zip As New ZipArchive(fs, ZipArchiveMode.Read)
                Dim book As XDocument = LoadPart(zip, "xl/workbook.xml")
                Dim strId As String = book.Descendants(nsMain + "sheet").First().Attribute(nsRel + "id").Value
                Dim strTarget As String = LoadPart(zip, "xl/_rels/workbook.xml.rels").Descendants(nsPkg + "Relationship").
                    First(Function(x) x.Attribute("Id").Value = strId).Attribute("Target").Value
                strTarget = If(strTarget.StartsWith("/"), strTarget.Substring(1), "xl/" & strTarget)
                Dim sharedStrings As New List(Of String)
                If zip.GetEntry("xl/sharedStrings.xml") IsNot Nothing Then
                    For Each si As XElement In LoadPart(zip, "xl/sharedStrings.xml").Root.Elements(nsMain + "si")
                        sharedStrings.Add(String.Concat(si.Descendants(nsMain + "t").Select(Function(t) t.Value)))
                    Next
                End If
                Dim sheet As XDocument = LoadPart(zip, strTarget)
                Dim pane As XElement = sheet.Descendants(nsMain + "pane").FirstOrDefault()
                If pane IsNot Nothing AndAlso CStr(pane.Attribute("state")) = "frozen" Then
                    fixedCols = CInt(Val(CStr(pane.Attribute("xSplit"))))
                    fixedRows = CInt(Val(CStr(pane.Attribute("ySplit"))))
                End If
                Dim dimension As XElement = sheet.Descendants(nsMain + "dimension").FirstOrDefault()
                If dimension IsNot Nothing Then
                    Dim strRef As String = CStr(dimension.Attribute("ref"))
                    ParseCellName(strRef.Substring(strRef.IndexOf(":"c) + 1), nRows, nCols)
                End If
                For Each xc As XElement In sheet.Descendants(nsMain + "c")
                    Dim r, c As Integer
                    ParseCellName(xc.Attribute("r").Value, r, c)
                    Dim strV As String = CStr(xc.Element(nsMain + "v"))
                    Dim value As Object
                    Select Case CStr(xc.Attribute("t"))
                        Case "inlineStr" : value = String.Concat(xc.Descendants(nsMain + "t").Select(Function(t) t.Value))
                        Case "s" : value = sharedStrings(Integer.Parse(strV))
                        Case "b" : value = (strV = "1")
                        Case "str" : value = strV
                        Case Else : value = If(strV Is Nothing, Nothing, CObj(Double.Parse(strV, CultureInfo.InvariantCulture)))
                    End Select
                    If value IsNot Nothing Then cells.Add(New FileCell With {.Row = r - 1, .Col = c - 1, .Value = value})
                Next
            End Using
        End Sub

        ' "B3" gives row 3, column 2 (1-based).
        Private Shared Sub ParseCellName(ByVal strRef As String, ByRef r As Integer, ByRef c As Integer)
            Dim p As Integer = 0
            c = 0
            While p < strRef.Length AndAlso Char.IsLetter(strRef(p))
                c = c * 26 + (AscW(Char.ToUpperInvariant(strRef(p))) - AscW("A"c) + 1)
                p += 1
            End While
            r = Integer.Parse(strRef.Substring(p))
        End Sub

        Private Shared Function LoadPart(ByVal zip As ZipArchive, ByVal strName As String) As XDocument
            Using s As Stream = zip.GetEntry(strName).Open()
                Return XDocument.Load(s)
            End Using
        End Function

        ' Comma-separated lines; a field in double quotes may hold commas, line breaks and "" for a quote.
        Private Shared Function ParseCsv(ByVal text As String) As List(Of List(Of String))
            Dim lines As New List(Of List(Of String))
            Dim line As New List(Of String)
            Dim field As New StringBuilder
            Dim blnQuoted As Boolean = False
            Dim i As Integer = 0
            If text.Length > 0 AndAlso text(0) = ChrW(&HFEFF) Then i = 1
            While i < text.Length
                Dim ch As Char = text(i)
                If blnQuoted Then
                    If ch = """"c Then
                        If i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                            field.Append(""""c)
                            i += 1
                        Else
                            blnQuoted = False
                        End If
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    blnQuoted = True
                ElseIf ch = ","c Then
                    line.Add(field.ToString())
                    field.Clear()
                ElseIf ch = ControlChars.Lf Then
                    line.Add(field.ToString())
                    field.Clear()
                    lines.Add(line)
                    line = New List(Of String)
                ElseIf ch <> ControlChars.Cr Then
                    field.Append(ch)
                End If
                i += 1
            End While
            If field.Length > 0 OrElse line.Count > 0 Then
                line.Add(field.ToString())
                lines.Add(line)
            End If
            Return lines
        End Function

    End Class

End Namespace
