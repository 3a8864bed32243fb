' Workbook files of the Excel stand-in (not the vendor's code). Every workbook is read and written as an
' Office Open XML spreadsheet (.xlsx: a zip of XML parts, System.IO.Compression), whatever the file's
' extension, so the .XLS names the code uses hold that format too; Excel and LibreOffice open them by
' content. Saved: sheet names and order, the active sheet, cell values (text as inline strings,
' numbers, booleans), merged areas, row heights, column widths, sheet protection, the pictures (each
' at its place and size on the sheet) and the page setup's paper, orientation and zoom or fit to pages.
' Format settings, margins and headers live only in memory (used when printing). Read: the same, plus
' text from a shared-string table, so a workbook saved by Excel as .xlsx opens too.
Namespace ExcelStandIn

    Friend Module XlsxFile
        Private ReadOnly nsMain As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Private ReadOnly nsRel As XNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Private ReadOnly nsPkg As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"
        Private ReadOnly nsTypes As XNamespace = "http://schemas.openxmlformats.org/package/2006/content-types"
        Private ReadOnly nsXdr As XNamespace = "http://schemas.openxmlformats.org/drawingml/2006/spreadsheetDrawing"
        Private ReadOnly nsA As XNamespace = "http://schemas.openxmlformats.org/drawingml/2006/main"
        Private Const lngEmu As Long = 12700   ' drawing units (EMU) in a point
        Private Const strTypeBase As String = "application/vnd.openxmlformats-officedocument.spreadsheetml."
        Private ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

        Friend Sub Save(ByVal book As XlWorkbook, ByVal strPath As String)
            Dim types As New XElement(nsTypes + "Types",
                TypeEl("Default", "Extension", "rels", "application/vnd.openxmlformats-package.relationships+xml"),
                TypeEl("Default", "Extension", "xml", "application/xml"),
                TypeEl("Override", "PartName", "/xl/workbook.xml", strTypeBase & "sheet.main+xml"))
            Dim sheets As New XElement(nsMain + "sheets")
            Dim rels As New XElement(nsPkg + "Relationships")
            Dim parts As New List(Of XElement)
            For i As Integer = 1 To book.Sheets.List.Count
                types.Add(TypeEl("Override", "PartName", "/xl/worksheets/sheet" & i & ".xml", strTypeBase & "worksheet+xml"))
                sheets.Add(New XElement(nsMain + "sheet", New XAttribute("name", book.Sheets.List(i - 1).Name),
                                        New XAttribute("sheetId", i), New XAttribute(nsRel + "id", "rId" & i)))
                rels.Add(RelEl("rId" & i, "worksheet", "worksheets/sheet" & i & ".xml"))
                parts.Add(SheetXml(book.Sheets.List(i - 1), i - 1 = book.intActiveSheet))
            Next
            Dim workbook As New XElement(nsMain + "workbook", New XAttribute(XNamespace.Xmlns + "r", nsRel.NamespaceName),
                New XElement(nsMain + "bookViews", New XElement(nsMain + "workbookView", New XAttribute("activeTab", book.intActiveSheet))),
                sheets)

            Using fs As New FileStream(strPath, FileMode.Create), zip As New ZipArchive(fs, ZipArchiveMode.Create)
                For i As Integer = 1 To parts.Count
                    Put(zip, "xl/worksheets/sheet" & i & ".xml", parts(i - 1))
                    PutPictures(zip, types, book.Sheets.List(i - 1), i, parts(i - 1))
                Next
                Put(zip, "[Content_Types].xml", types)
                Put(zip, "_rels/.rels", New XElement(nsPkg + "Relationships", RelEl("rId1", "officeDocument", "xl/workbook.xml")))
                Put(zip, "xl/workbook.xml", workbook)
                Put(zip, "xl/_rels/workbook.xml.rels", rels)
            End Using
        End Sub

        ' A sheet's pictures: one drawing part holding each picture where it lies (in points, as EMU), the image files beside it.
        Private Sub PutPictures(ByVal zip As ZipArchive, ByVal types As XElement, ByVal sheet As XlWorksheet, ByVal i As Integer, ByVal sheetXml As XElement)
            If sheet.ShapeList.List.Count = 0 Then Return
            Dim drawing As New XElement(nsXdr + "wsDr", New XAttribute(XNamespace.Xmlns + "xdr", nsXdr.NamespaceName),
                                        New XAttribute(XNamespace.Xmlns + "a", nsA.NamespaceName), New XAttribute(XNamespace.Xmlns + "r", nsRel.NamespaceName))
            Dim rels As New XElement(nsPkg + "Relationships")
            For n As Integer = 1 To sheet.ShapeList.List.Count
                Dim shp As XlShape = sheet.ShapeList.List(n - 1)
                Dim strExt As String = ImageExtension(shp.Picture)
                Dim strMedia As String = "image" & i & "_" & n & "." & strExt
                Using s As Stream = zip.CreateEntry("xl/media/" & strMedia).Open()
                    s.Write(shp.Picture, 0, shp.Picture.Length)
                End Using
                If Not types.Elements(nsTypes + "Default").Any(Function(d) d.@Extension = strExt) Then types.AddFirst(TypeEl("Default", "Extension", strExt, "image/" & strExt))
                rels.Add(RelEl("rId" & n, "image", "../media/" & strMedia))
                drawing.Add(New XElement(nsXdr + "absoluteAnchor",
                    New XElement(nsXdr + "pos", New XAttribute("x", CLng(shp.Left * lngEmu)), New XAttribute("y", CLng(shp.Top * lngEmu))),
                    New XElement(nsXdr + "ext", New XAttribute("cx", CLng(shp.Width * lngEmu)), New XAttribute("cy", CLng(shp.Height * lngEmu))),
                    New XElement(nsXdr + "pic",
                        New XElement(nsXdr + "nvPicPr", New XElement(nsXdr + "cNvPr", New XAttribute("id", n + 1), New XAttribute("name", "Picture " & n)), New XElement(nsXdr + "cNvPicPr")),
                        New XElement(nsXdr + "blipFill", New XElement(nsA + "blip", New XAttribute(nsRel + "embed", "rId" & n)), New XElement(nsA + "stretch", New XElement(nsA + "fillRect"))),
                        New XElement(nsXdr + "spPr", New XElement(nsA + "prstGeom", New XAttribute("prst", "rect"), New XElement(nsA + "avLst")))),
                    New XElement(nsXdr + "clientData")))
            Next
            types.Add(TypeEl("Override", "PartName", "/xl/drawings/drawing" & i & ".xml", "application/vnd.openxmlformats-officedocument.drawing+xml"))
            Put(zip, "xl/drawings/drawing" & i & ".xml", drawing)
            Put(zip, "xl/drawings/_rels/drawing" & i & ".xml.rels", rels)
            Put(zip, "xl/worksheets/_rels/sheet" & i & ".xml.rels", New XElement(nsPkg + "Relationships", RelEl("rId1", "drawing", "../drawings/drawing" & i & ".xml")))
        End Sub

        Private Function ImageExtension(ByVal bytes As Byte()) As String
            If bytes.Length > 3 AndAlso bytes(0) = &HFF AndAlso bytes(1) = &HD8 Then Return "jpeg"
            If bytes.Length > 3 AndAlso bytes(0) = &H42 AndAlso bytes(1) = &H4D Then Return "bmp"
            If bytes.Length > 3 AndAlso bytes(0) = &H47 AndAlso bytes(1) = &H49 Then Return "gif"
            Return "png"
        End Function

        Private Function SheetXml(ByVal sheet As XlWorksheet, ByVal bActive As Boolean) As XElement
            Dim xml As New XElement(nsMain + "worksheet",
                New XElement(nsMain + "sheetViews", New XElement(nsMain + "sheetView",
                    New XAttribute("tabSelected", If(bActive, 1, 0)), New XAttribute("workbookViewId", 0))))
            If sheet.ColWidths.Count > 0 Then
                Dim cols As New XElement(nsMain + "cols")
                For Each c As Integer In sheet.ColWidths.Keys.OrderBy(Function(k) k)
                    cols.Add(New XElement(nsMain + "col", New XAttribute("min", c), New XAttribute("max", c),
                                          New XAttribute("width", sheet.ColWidths(c).ToString(Inv)), New XAttribute("customWidth", 1)))
                Next
                xml.Add(cols)
            End If

            Dim data As New XElement(nsMain + "sheetData")
            Dim rows = sheet.CellMap.Where(Function(kv) kv.Value.Value IsNot Nothing).Select(Function(kv) kv.Key.Y) _
                       .Union(sheet.RowHeights.Keys).Distinct().OrderBy(Function(r) r)
            For Each r As Integer In rows
                Dim row As New XElement(nsMain + "row", New XAttribute("r", r))
                If sheet.RowHeights.ContainsKey(r) Then
                    row.Add(New XAttribute("ht", sheet.RowHeights(r).ToString(Inv)), New XAttribute("customHeight", 1))
                    If sheet.RowHeights(r) = 0 Then row.Add(New XAttribute("hidden", 1))
                End If
                Dim intRow As Integer = r
                For Each kv In sheet.CellMap.Where(Function(x) x.Key.Y = intRow AndAlso x.Value.Value IsNot Nothing).OrderBy(Function(x) x.Key.X)
                    row.Add(CellXml(XlRange.ColName(kv.Key.X) & r, kv.Value.Value))
                Next
                data.Add(row)
            Next
            xml.Add(data)

            If sheet.strProtectHash IsNot Nothing Then
                Dim prot As New XElement(nsMain + "sheetProtection", New XAttribute("sheet", 1), New XAttribute("objects", 1), New XAttribute("scenarios", 1))
                If sheet.strProtectHash <> "" Then prot.Add(New XAttribute("password", sheet.strProtectHash))
                xml.Add(prot)
            End If
            If sheet.Merges.Count > 0 Then
                xml.Add(New XElement(nsMain + "mergeCells", New XAttribute("count", sheet.Merges.Count),
                    sheet.Merges.Select(Function(rc) New XElement(nsMain + "mergeCell", New XAttribute("ref",
                        XlRange.ColName(rc.Left) & rc.Top & ":" & XlRange.ColName(rc.Right - 1) & (rc.Bottom - 1))))))
            End If
            Dim setup As XlPageSetup = sheet.Setup
            Dim bFit As Boolean = TypeOf setup.Zoom Is Boolean AndAlso Not CBool(setup.Zoom)
            xml.Add(New XElement(nsMain + "pageSetup", New XAttribute("paperSize", CInt(setup.PaperSize)),
                New XAttribute("orientation", If(CInt(setup.Orientation) = 2, "landscape", "portrait")),
                If(bFit, {New XAttribute("fitToWidth", CInt(setup.FitToPagesWide)), New XAttribute("fitToHeight", CInt(setup.FitToPagesTall))},
                         {New XAttribute("scale", CInt(setup.Zoom))})))
            If bFit Then xml.AddFirst(New XElement(nsMain + "sheetPr", New XElement(nsMain + "pageSetUpPr", New XAttribute("fitToPage", 1))))
            If sheet.ShapeList.List.Count > 0 Then xml.Add(New XElement(nsMain + "drawing", New XAttribute(nsRel + "id", "rId1")))
            Return xml
        End Function

        Private Function CellXml(ByVal strRef As String, ByVal v As Object) As XElement
            Dim cell As New XElement(nsMain + "c", New XAttribute("r", strRef))
            If TypeOf v Is Double Then
                cell.Add(New XElement(nsMain + "v", CDbl(v).ToString("R", Inv)))
            ElseIf TypeOf v Is Boolean Then
                cell.Add(New XAttribute("t", "b"), New XElement(nsMain + "v", If(CBool(v), 1, 0)))
            Else
                cell.Add(New XAttribute("t", "inlineStr"), New XElement(nsMain + "is",
                    New XElement(nsMain + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), CStr(v))))
            End If
            Return cell
        End Function

        Friend Sub Load(ByVal book As XlWorkbook, ByVal strPath As String)
            Using fs As FileStream = File.OpenRead(strPath), zip As New ZipArchive(fs, ZipArchiveMode.Read)
                Dim sst As New List(Of String)
                If zip.GetEntry("xl/sharedStrings.xml") IsNot Nothing Then
                    For Each si As XElement In ReadXml(zip, "xl/sharedStrings.xml").Elements(nsMain + "si")
                        sst.Add(TextOf(si))
                    Next
                End If
                Dim rels As New Dictionary(Of String, String)
                For Each rel As XElement In ReadXml(zip, "xl/_rels/workbook.xml.rels").Elements(nsPkg + "Relationship")
                    rels(rel.@Id) = rel.@Target
                Next
                Dim workbook As XElement = ReadXml(zip, "xl/workbook.xml")
                For Each s As XElement In workbook.Element(nsMain + "sheets").Elements(nsMain + "sheet")
                    Dim strTarget As String = rels(s.Attribute(nsRel + "id").Value)
                    strTarget = If(strTarget.StartsWith("/"), strTarget.Substring(1), "xl/" & strTarget)
                    ' The sheet element's state attribute is not read, so a sheet hidden in Excel
                    ' loads as an ordinary visible one.
                    Dim sheet As New XlWorksheet(book, s.@name)
                    LoadSheet(sheet, ReadXml(zip, strTarget), sst)
                    LoadPictures(zip, sheet, strTarget)
                    book.Sheets.List.Add(sheet)
                Next
                Dim view As XElement = workbook.Descendants(nsMain + "workbookView").FirstOrDefault()
                If view IsNot Nothing AndAlso view.@activeTab IsNot Nothing Then book.intActiveSheet = CInt(view.@activeTab)
            End Using
        End Sub

        Private Sub LoadSheet(ByVal sheet As XlWorksheet, ByVal xml As XElement, ByVal sst As List(Of String))
            For Each col As XElement In xml.Elements(nsMain + "cols").Elements(nsMain + "col")
                If col.@width Is Nothing Then Continue For
                For c As Integer = CInt(col.@min) To CInt(col.@max)
                    sheet.ColWidths(c) = Double.Parse(col.@width, Inv)
                Next
            Next
            For Each row As XElement In xml.Elements(nsMain + "sheetData").Elements(nsMain + "row")
                ' A row's hidden flag is not read, only its height, so a row hidden in Excel at a
                ' nonzero height comes back visible.
                If row.@ht IsNot Nothing AndAlso row.@customHeight IsNot Nothing Then sheet.RowHeights(CInt(row.@r)) = Double.Parse(row.@ht, Inv)
                For Each c As XElement In row.Elements(nsMain + "c")
                    Dim v As Object = Nothing
                    Dim xv As XElement = c.Element(nsMain + "v")
                    ' Any formula (the f element) is left out: a formula cell keeps only its
                    ' cached value, and an error value becomes plain text. Excel keeps both the
                    ' formula and the error.
                    Select Case c.@t
                        Case "inlineStr"
                            v = TextOf(c.Element(nsMain + "is"))
                        Case "s"
                            v = sst(CInt(xv.Value))
                        Case "b"
                            v = (xv.Value = "1")
                        Case "str", "e"
                            If xv IsNot Nothing Then v = xv.Value
                        Case Else
                            If xv IsNot Nothing Then v = Double.Parse(xv.Value, Inv)
                    End Select
                    If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then Continue For
                    Dim p As Point = XlRange.ParseCell(c.@r)
                    sheet.GetCell(p.Y, p.X, True).Value = v
                Next
            Next
            Dim prot As XElement = xml.Element(nsMain + "sheetProtection")
            If prot IsNot Nothing Then sheet.strProtectHash = If(prot.@password, "")
            For Each m As XElement In xml.Elements(nsMain + "mergeCells").Elements(nsMain + "mergeCell")
                sheet.Merges.Add(XlRange.Parse(sheet, m.@ref).Bounds)
            Next
            Dim ps As XElement = xml.Element(nsMain + "pageSetup")
            If ps Is Nothing Then Return
            If ps.@paperSize IsNot Nothing Then sheet.Setup.PaperSize = CInt(ps.@paperSize)
            If ps.@orientation = "landscape" Then sheet.Setup.Orientation = 2
            If ps.@scale IsNot Nothing Then sheet.Setup.Zoom = CInt(ps.@scale)
            If xml.Elements(nsMain + "sheetPr").Elements(nsMain + "pageSetUpPr").Any(Function(e) e.@fitToPage = "1" OrElse e.@fitToPage = "true") Then
                sheet.Setup.Zoom = False
                sheet.Setup.FitToPagesWide = CInt(If(ps.@fitToWidth, "1"))
                sheet.Setup.FitToPagesTall = CInt(If(ps.@fitToHeight, "1"))
            End If
        End Sub

        ' The pictures of a sheet's drawing part, each placed by its absolute anchor (as Save writes them).
        Private Sub LoadPictures(ByVal zip As ZipArchive, ByVal sheet As XlWorksheet, ByVal strSheetPart As String)
            Dim strRels As String = PartPath(strSheetPart, "_rels/" & Path.GetFileName(strSheetPart) & ".rels")
            If zip.GetEntry(strRels) Is Nothing Then Return
            For Each rel As XElement In ReadXml(zip, strRels).Elements(nsPkg + "Relationship").Where(Function(r) r.@Type.EndsWith("/drawing"))
                Dim strDrawing As String = PartPath(strSheetPart, rel.@Target)
                Dim strDrawingRels As String = PartPath(strDrawing, "_rels/" & Path.GetFileName(strDrawing) & ".rels")
                If zip.GetEntry(strDrawing) Is Nothing OrElse zip.GetEntry(strDrawingRels) Is Nothing Then Continue For
                Dim media As New Dictionary(Of String, String)
                For Each r As XElement In ReadXml(zip, strDrawingRels).Elements(nsPkg + "Relationship")
                    media(r.@Id) = PartPath(strDrawing, r.@Target)
                Next
                ' Only absolute anchors are read. Pictures that Excel anchors to cells
                ' (twoCellAnchor or oneCellAnchor, the way it usually places them) are skipped.
                For Each anchor As XElement In ReadXml(zip, strDrawing).Elements(nsXdr + "absoluteAnchor")
                    Dim blip As XElement = anchor.Descendants(nsA + "blip").FirstOrDefault()
                    If blip Is Nothing OrElse Not media.ContainsKey(blip.Attribute(nsRel + "embed").Value) Then Continue For
                    Dim entry As ZipArchiveEntry = zip.GetEntry(media(blip.Attribute(nsRel + "embed").Value))
                    If entry Is Nothing Then Continue For
                    Dim shp As New XlShape()
                    Using s As Stream = entry.Open(), m As New MemoryStream()
                        s.CopyTo(m)
                        shp.Picture = m.ToArray()
                    End Using
                    shp.Left = CLng(anchor.Element(nsXdr + "pos").@x) / lngEmu
                    shp.Top = CLng(anchor.Element(nsXdr + "pos").@y) / lngEmu
                    shp.Width = CLng(anchor.Element(nsXdr + "ext").@cx) / lngEmu
                    shp.Height = CLng(anchor.Element(nsXdr + "ext").@cy) / lngEmu
                    sheet.ShapeList.List.Add(shp)
                Next
            Next
        End Sub

        ' A part's name from the part it is named in and the target written there ("../media/x.png").
        Private Function PartPath(ByVal strFrom As String, ByVal strTarget As String) As String
            If strTarget.StartsWith("/") Then Return strTarget.Substring(1)
            Dim lstParts As New List(Of String)(strFrom.Split("/"c))
            lstParts.RemoveAt(lstParts.Count - 1)
            For Each strPart As String In strTarget.Split("/"c)
                If strPart = ".." Then lstParts.RemoveAt(lstParts.Count - 1) Else lstParts.Add(strPart)
            Next
            Return String.Join("/", lstParts)
        End Function

        ' The text of a string item: its own <t>, or the <t> of its runs (phonetic runs left out).
        Private Function TextOf(ByVal si As XElement) As String
            Return String.Concat(si.Elements(nsMain + "t").Concat(si.Elements(nsMain + "r").Elements(nsMain + "t")).Select(Function(t) t.Value))
        End Function

        Private Function ReadXml(ByVal zip As ZipArchive, ByVal strName As String) As XElement
            Dim entry As ZipArchiveEntry = zip.GetEntry(strName)
            If entry Is Nothing Then Throw New InvalidDataException("Not a workbook file (no " & strName & ")")
            Using s As Stream = entry.Open()
                Return XElement.Load(s)
            End Using
        End Function

        Private Sub Put(ByVal zip As ZipArchive, ByVal strName As String, ByVal xml As XElement)
            Using s As Stream = zip.CreateEntry(strName).Open(), w As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(s, New System.Xml.XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
                Call New XDocument(New XDeclaration("1.0", "UTF-8", "yes"), xml).Save(w)
            End Using
        End Sub

        Private Function TypeEl(ByVal strKind As String, ByVal strKeyName As String, ByVal strKey As String, ByVal strType As String) As XElement
            Return New XElement(nsTypes + strKind, New XAttribute(strKeyName, strKey), New XAttribute("ContentType", strType))
        End Function

        Private Function RelEl(ByVal strId As String, ByVal strType As String, ByVal strTarget As String) As XElement
            Return New XElement(nsPkg + "Relationship", New XAttribute("Id", strId),
                                New XAttribute("Type", nsRel.NamespaceName & "/" & strType), New XAttribute("Target", strTarget))
        End Function
    End Module
End Namespace
