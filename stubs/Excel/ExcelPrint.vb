' Printing for the Excel stand-in (not the vendor's code): PrintOut and PrintPreview draw the sheets with
' System.Drawing.Printing on the default printer, or show them in a preview window. Each sheet is laid out
' from its page setup (paper, orientation, margins, zoom or fit to one page wide/tall, a left header
' picture), scaled to the page width at most and split into pages by rows; drawn are the cell values
' (number formats, font, alignment, shrink to fit, merged areas, text running on over empty neighbours),
' the cell borders and the pictures.
Namespace ExcelStandIn

    Friend Module XlPrinter
        Private Class PageJob
            Public Sheet As XlWorksheet
            Public FirstRow, LastRow, LastCol As Integer
            Public Scale As Double
        End Class

        Friend Sub PrintSheets(ByVal sheets As IList(Of XlWorksheet), ByVal bPreview As Boolean)
            Dim pages As New List(Of PageJob)
            For Each sheet As XlWorksheet In sheets
                pages.AddRange(Paginate(sheet))
            Next
            If pages.Count = 0 Then Return
            If bPreview Then
                ShowPreview(pages)
                Return
            End If
            Dim intPage As Integer = 0
            Using doc As New PrintDocument()
                ' Mono lays the whole job on the paper of the default page settings (it takes no orientation per
                ' page): the job is turned as its first page; a page of the other orientation is drawn turned on it.
                doc.DefaultPageSettings.Landscape = (CInt(pages(0).Sheet.Setup.Orientation) = 2)
                AddHandler doc.BeginPrint, Sub(s, e) intPage = 0
                AddHandler doc.QueryPageSettings,
                    Sub(s, e)
                        Dim setup As XlPageSetup = pages(intPage).Sheet.Setup
                        e.PageSettings.PaperSize = If(CInt(setup.PaperSize) = 8, New PaperSize("A3", 1169, 1654), New PaperSize("A4", 827, 1169))
                    End Sub
                AddHandler doc.PrintPage,
                    Sub(s, e)
                        DrawPage(e.Graphics, pages(intPage), True, (CInt(pages(intPage).Sheet.Setup.Orientation) = 2) <> doc.DefaultPageSettings.Landscape)
                        intPage += 1
                        e.HasMorePages = intPage < pages.Count
                    End Sub
                doc.Print()
            End Using
        End Sub

        ' The preview is a window of page images drawn at 96 dpi (Mono's print preview needs an
        ' installed printer); it is modal, as the code waits for it.
        Private Sub ShowPreview(ByVal pages As List(Of PageJob))
            Using frm As New Form()
                frm.Text = "印刷プレビュー"
                frm.AutoScroll = True
                frm.BackColor = Drawing.Color.Gray
                frm.Size = New Size(900, 700)
                frm.StartPosition = FormStartPosition.CenterScreen
                Dim intY As Integer = 10
                For Each page As PageJob In pages
                    Dim paper As SizeF = PaperPoints(page.Sheet.Setup)
                    Dim bmp As New Bitmap(CInt(paper.Width * 96 / 72), CInt(paper.Height * 96 / 72))
                    bmp.SetResolution(96, 96)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Drawing.Color.White)
                        DrawPage(g, page)
                    End Using
                    frm.Controls.Add(New PictureBox With {.Image = bmp, .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(10, intY)})
                    intY += bmp.Height + 10
                Next
                frm.ShowDialog()
                For Each ctl As Control In frm.Controls
                    CType(ctl, PictureBox).Image.Dispose()
                Next
            End Using
        End Sub

        ' Page size in points from the page setup.
        Private Function PaperPoints(ByVal setup As XlPageSetup) As SizeF
            Dim size As SizeF = If(CInt(setup.PaperSize) = 8, New SizeF(842, 1191), New SizeF(595, 842))
            Return If(CInt(setup.Orientation) = 2, New SizeF(size.Height, size.Width), size)
        End Function

        Private Function Paginate(ByVal sheet As XlWorksheet) As List(Of PageJob)
            Dim pages As New List(Of PageJob)
            Dim intLastRow As Integer = 0, intLastCol As Integer = 0
            For Each kv As KeyValuePair(Of Point, XlCell) In sheet.CellMap
                If kv.Value.Value IsNot Nothing OrElse kv.Value.Fmt IsNot Nothing Then
                    intLastRow = Math.Max(intLastRow, kv.Key.Y)
                    intLastCol = Math.Max(intLastCol, kv.Key.X)
                End If
            Next
            For Each rc As Rectangle In sheet.Merges
                intLastRow = Math.Max(intLastRow, rc.Bottom - 1)
                intLastCol = Math.Max(intLastCol, rc.Right - 1)
            Next
            For Each shp As XlShape In sheet.ShapeList.List
                Do While sheet.RowTop(intLastRow + 1) < shp.Top + shp.Height
                    intLastRow += 1
                Loop
                Do While sheet.ColLeft(intLastCol + 1) < shp.Left + shp.Width
                    intLastCol += 1
                Loop
            Next
            If intLastRow = 0 Then Return pages

            Dim setup As XlPageSetup = sheet.Setup
            Dim paper As SizeF = PaperPoints(setup)
            Dim dblWidth As Double = paper.Width - CDbl(setup.LeftMargin) - CDbl(setup.RightMargin)
            Dim dblHeight As Double = paper.Height - CDbl(setup.TopMargin) - CDbl(setup.BottomMargin)
            Dim dblScale As Double = 1
            If TypeOf setup.Zoom Is Boolean AndAlso Not CBool(setup.Zoom) Then
                If CInt(setup.FitToPagesTall) = 1 Then dblScale = Math.Min(dblScale, dblHeight / sheet.RowTop(intLastRow + 1))
            Else
                dblScale = CDbl(setup.Zoom) / 100
            End If
            dblScale = Math.Min(dblScale, dblWidth / sheet.ColLeft(intLastCol + 1))

            Dim intFirst As Integer = 1
            Do While intFirst <= intLastRow
                Dim intLast As Integer = intFirst
                Do While intLast < intLastRow AndAlso (sheet.RowTop(intLast + 2) - sheet.RowTop(intFirst)) * dblScale <= dblHeight
                    intLast += 1
                Loop
                pages.Add(New PageJob With {.Sheet = sheet, .FirstRow = intFirst, .LastRow = intLast, .LastCol = intLastCol, .Scale = dblScale})
                intFirst = intLast + 1
            Loop
            Return pages
        End Function

        Private Sub DrawPage(ByVal g As Graphics, ByVal page As PageJob, Optional ByVal bPrinter As Boolean = False, Optional ByVal bTurn As Boolean = False)
            Dim sheet As XlWorksheet = page.Sheet
            Dim setup As XlPageSetup = sheet.Setup
            ' A printer's pages share one Graphics (Mono keeps its transform from page to page): each page starts from the state it was given.
            Dim state As Drawing2D.GraphicsState = g.Save()
            ' Everything below is in points: on a printer by the page unit; on a picture through the world
            ' transform (libgdiplus lays a bitmap's text out in pixels when the page unit is Point, and a
            ' printer's text 300/72 too large under a pixel transform).
            If bPrinter Then
                g.PageUnit = GraphicsUnit.Point
                If bTurn Then
                    g.TranslateTransform(PaperPoints(setup).Height, 0)
                    g.RotateTransform(90)
                End If
            Else
                g.PageUnit = GraphicsUnit.Pixel
                g.ScaleTransform(g.DpiX / 72, g.DpiY / 72)
            End If
            If setup.LeftHeader.Contains("&G") AndAlso File.Exists(setup.LeftHeaderPicture.Filename) Then
                ' Through a stream: MONO_IOMAP maps the caller's backslash path for File, not for libgdiplus.
                Using fs As Stream = File.OpenRead(setup.LeftHeaderPicture.Filename), img As Image = Image.FromStream(fs)
                    Dim size As SizeF = XlShape.PointSize(img)
                    g.DrawImage(img, CSng(setup.LeftMargin), CSng(setup.HeaderMargin), size.Width, size.Height)
                End Using
            End If
            g.TranslateTransform(CSng(setup.LeftMargin), CSng(setup.TopMargin))
            g.ScaleTransform(CSng(page.Scale), CSng(page.Scale))
            Dim dblTop As Double = sheet.RowTop(page.FirstRow)
            g.TranslateTransform(0, CSng(-dblTop))
            ' Clipped to the paper above the page's last row: libgdiplus holds the clip of a turned page as a bitmap and
            ' fails (OutOfMemoryException) on one much larger than the paper.
            Dim dblLeft As Double = CDbl(setup.LeftMargin) / page.Scale, dblAbove As Double = CDbl(setup.TopMargin) / page.Scale
            g.SetClip(New RectangleF(CSng(-dblLeft), CSng(dblTop - dblAbove), CSng(PaperPoints(setup).Width / page.Scale), CSng(sheet.RowTop(page.LastRow + 1) - dblTop + dblAbove)))

            For Each kv As KeyValuePair(Of Point, XlCell) In sheet.CellMap
                Dim p As Point = kv.Key
                If p.Y < page.FirstRow OrElse p.Y > page.LastRow Then Continue For
                Dim rc As New RectangleF(CSng(sheet.ColLeft(p.X)), CSng(sheet.RowTop(p.Y)), CSng(sheet.ColWidth(p.X)), CSng(sheet.RowHeight(p.Y)))
                DrawBorders(g, kv.Value, rc)
                If kv.Value.Value Is Nothing Then Continue For
                Dim bHidden As Boolean = False
                Dim area As New Rectangle(p, New Size(1, 1))
                For Each m As Rectangle In sheet.Merges
                    If m.Contains(p) Then
                        If m.Location <> p Then bHidden = True
                        area = m
                        rc = New RectangleF(CSng(sheet.ColLeft(m.Left)), CSng(sheet.RowTop(m.Top)),
                                            CSng(sheet.ColLeft(m.Right) - sheet.ColLeft(m.Left)), CSng(sheet.RowTop(m.Bottom) - sheet.RowTop(m.Top)))
                    End If
                Next
                If Not bHidden AndAlso rc.Height > 0 Then DrawText(g, kv.Value, rc, sheet, area)
            Next
            For Each shp As XlShape In sheet.ShapeList.List
                Using img As Image = Image.FromStream(New MemoryStream(shp.Picture))
                    g.DrawImage(img, CSng(shp.Left), CSng(shp.Top), CSng(shp.Width), CSng(shp.Height))
                End Using
            Next
            g.Restore(state)
        End Sub

        Private Function Fmt(ByVal cell As XlCell, ByVal strKey As String) As Object
            Dim v As Object = Nothing
            If cell.Fmt IsNot Nothing Then cell.Fmt.TryGetValue(strKey, v)
            Return v
        End Function

        Private Sub DrawText(ByVal g As Graphics, ByVal cell As XlCell, ByVal rc As RectangleF, ByVal sheet As XlWorksheet, ByVal area As Rectangle)
            Dim strText As String
            Dim strFormat As String = CStr(Fmt(cell, "NumberFormatLocal"))
            If TypeOf cell.Value Is Double AndAlso strFormat <> "" AndAlso strFormat <> "@" AndAlso strFormat <> "G/標準" AndAlso strFormat <> "General" Then
                strText = Format(cell.Value, strFormat)
            Else
                strText = CStr(cell.Value)
            End If
            ' A string that reads as a number is a number to Excel (unless the cell is formatted as text): it is shown
            ' without its padding and right-aligned.
            Dim blnNumber As Boolean = TypeOf cell.Value Is Double OrElse (TypeOf cell.Value Is String AndAlso strFormat <> "@" AndAlso
                Double.TryParse(strText, Globalization.NumberStyles.Number Or Globalization.NumberStyles.AllowCurrencySymbol, Nothing, Nothing))
            If blnNumber Then strText = strText.Trim()
            Dim style As FontStyle = FontStyle.Regular
            If CBool(If(Fmt(cell, "Font.Bold"), False)) Then style = style Or FontStyle.Bold
            If CBool(If(Fmt(cell, "Font.Italic"), False)) Then style = style Or FontStyle.Italic
            Dim intUnderline As Integer = CInt(If(Fmt(cell, "Font.Underline"), 0))      ' True (-1) or a style; -4142 is none
            If intUnderline <> 0 AndAlso intUnderline <> -4142 Then style = style Or FontStyle.Underline
            Dim sngSize As Single = CSng(If(Fmt(cell, "Font.Size"), 11))
            Dim colorObj As Object = Fmt(cell, "Font.Color")
            Dim color As Color = If(colorObj Is Nothing, Drawing.Color.Black, If(TypeOf colorObj Is Color, CType(colorObj, Color), ColorTranslator.FromOle(CInt(colorObj))))

            Dim sf As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            sf.Trimming = StringTrimming.None
            Select Case CInt(If(Fmt(cell, "HorizontalAlignment"), 1))
                Case -4108, 7
                    sf.Alignment = StringAlignment.Center
                Case -4152
                    sf.Alignment = StringAlignment.Far
                Case -4131
                    sf.Alignment = StringAlignment.Near
                Case Else
                    sf.Alignment = If(blnNumber, StringAlignment.Far, StringAlignment.Near)
            End Select
            Dim font As New Font("IPAGothic", sngSize, style, GraphicsUnit.World)
            ' Text keeps Excel's inner margin (2 px at 100 %) from the sides of its cell.
            Dim sngPad As Single = 1.5F
            If CBool(If(Fmt(cell, "ShrinkToFit"), False)) Then
                Dim sngWidth As Single = g.MeasureString(strText, font).Width
                If sngWidth > rc.Width - 2 * sngPad AndAlso sngWidth > 0 Then
                    font.Dispose()
                    font = New Font("IPAGothic", Math.Max(1, sngSize * (rc.Width - 2 * sngPad) / sngWidth), style, GraphicsUnit.World)
                End If
            End If
            ' Set on the cell's bottom line, as Excel does by default.
            Dim sngHeight As Single = font.Size * 1.3F
            ' Text runs on over the empty cells on its side (left-aligned to the right, right-aligned to the left,
            ' centred both ways) and is cut at the first cell there that holds a value.
            Dim sngText As Single = g.MeasureString(strText, font).Width + sngPad
            Dim intRight As Integer = area.Right
            Do While sf.Alignment <> StringAlignment.Far AndAlso sheet.ColLeft(intRight) < rc.Left + sngText AndAlso sheet.GetCell(area.Top, intRight, False)?.Value Is Nothing
                intRight += 1
            Loop
            Dim intLeft As Integer = area.Left - 1
            Do While sf.Alignment <> StringAlignment.Near AndAlso intLeft >= 1 AndAlso sheet.ColLeft(intLeft + 1) > rc.Right - sngText AndAlso sheet.GetCell(area.Top, intLeft, False)?.Value Is Nothing
                intLeft -= 1
            Loop
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.IntersectClip(RectangleF.FromLTRB(CSng(sheet.ColLeft(intLeft + 1)), rc.Top - sngHeight, CSng(sheet.ColLeft(intRight)), rc.Bottom + sngHeight))
            Using brush As New SolidBrush(color)
                Dim sngWidth As Single = If(sf.Alignment = StringAlignment.Near, 10000, rc.Width - 2 * sngPad)
                g.DrawString(strText, font, brush, New RectangleF(rc.X + sngPad, rc.Bottom - sngHeight, sngWidth, sngHeight), sf)
            End Using
            g.Restore(state)
            font.Dispose()
        End Sub

        ' Border weights: 1 hairline, 2 thin, 3 or -4138 medium, 4 thick; LineStyle -4142 is none.
        Private Sub DrawBorders(ByVal g As Graphics, ByVal cell As XlCell, ByVal rc As RectangleF)
            For i As Integer = 1 To 4
                Dim style As Object = Fmt(cell, "Border" & i & ".LineStyle")
                If style Is Nothing OrElse CInt(style) = -4142 Then Continue For
                Dim sngWidth As Single
                Select Case CInt(If(Fmt(cell, "Border" & i & ".Weight"), 2))
                    Case 1 : sngWidth = 0.25F
                    Case 3, -4138 : sngWidth = 1.5F
                    Case 4 : sngWidth = 2.25F
                    Case Else : sngWidth = 0.75F
                End Select
                Using pen As New Pen(Drawing.Color.Black, sngWidth)
                    Select Case i
                        Case 1 : g.DrawLine(pen, rc.Left, rc.Top, rc.Left, rc.Bottom)
                        Case 2 : g.DrawLine(pen, rc.Right, rc.Top, rc.Right, rc.Bottom)
                        Case 3 : g.DrawLine(pen, rc.Left, rc.Top, rc.Right, rc.Top)
                        Case 4 : g.DrawLine(pen, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
                    End Select
                End Using
            Next
        End Sub
    End Module
End Namespace
