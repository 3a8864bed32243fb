' Stand-in for Excel's automation objects (not the vendor's code): Application, Workbooks, Workbook,
' Worksheets, Worksheet, Shapes and PageSetup, written from what the parts call late-bound after
' CreateObject("excel.application") / ("excel.application.15"). Mono's CreateObject finds the classes
' by their ProgId attribute in any dll of the exe folder. A plain workbook model: the cells live in
' ExcelRange.vb, the files are read and written by ExcelFile.vb (Office Open XML workbooks, whatever
' the file's extension) and sheets are printed or previewed by ExcelPrint.vb.
Namespace ExcelStandIn

    <ProgId("Excel.Application")>
    Public Class XlApplication
        Private ReadOnly mWorkbooks As XlWorkbooks

        Public Sub New()
            mWorkbooks = New XlWorkbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As XlWorkbooks
            Get
                Return mWorkbooks
            End Get
        End Property

        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean = False

        ' The workbook files are Office Open XML, the format of version 12 and later.
        Public ReadOnly Property Version As String
            Get
                ' Always 16.0 in this stub, whatever is installed; Excel reports its own version
                ' number here.
                Return "16.0"
            End Get
        End Property

        Public Function CentimetersToPoints(ByVal Centimeters As Double) As Double
            Return Centimeters * 72.0 / 2.54
        End Function

        ' Closes every open workbook without saving it.
        Public Sub Quit()
            mWorkbooks.List.Clear()
        End Sub
    End Class

    <ProgId("Excel.Application.15")>
    Public Class XlApplication15
        Inherits XlApplication
    End Class

    Public Class XlWorkbooks
        Private ReadOnly mApp As XlApplication
        Friend ReadOnly List As New List(Of XlWorkbook)

        Friend Sub New(ByVal app As XlApplication)
            mApp = app
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As XlWorkbook
            Get
                ' Only a position is taken here: a workbook name reaches CInt and fails, unlike
                ' Excel, which also finds a workbook by its name.
                Return List(XlIndex(Index, List.Count))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Open(ByVal FileName As String) As XlWorkbook
            Dim book As New XlWorkbook(mApp, FileName)
            XlsxFile.Load(book, FileName)
            List.Add(book)
            Return book
        End Function

        ' A new workbook with one empty sheet; SaveAs gives it a file (used to make template files).
        Public Function Add() As XlWorkbook
            Dim book As New XlWorkbook(mApp, "")
            book.Sheets.List.Add(New XlWorksheet(book, "Sheet1"))
            List.Add(book)
            Return book
        End Function
    End Class

    Public Class XlWorkbook
        Private ReadOnly mApp As XlApplication
        Friend ReadOnly Sheets As New XlSheets()
        Friend strFullName As String
        Friend intActiveSheet As Integer = 0

        Friend Sub New(ByVal app As XlApplication, ByVal strFile As String)
            mApp = app
            strFullName = strFile
        End Sub

        Public ReadOnly Property Application As XlApplication
            Get
                Return mApp
            End Get
        End Property

        Public ReadOnly Property WorkSheets As XlSheets
            Get
                Return Sheets
            End Get
        End Property

        Public Sub Save()
            XlsxFile.Save(Me, strFullName)
        End Sub

        Public Sub SaveAs(ByVal FileName As String)
            XlsxFile.Save(Me, FileName)
            strFullName = FileName
        End Sub

        ' Changes are kept only when SaveChanges is True.
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
            mApp.Workbooks.List.Remove(Me)
        End Sub

        Friend Function FindSheet(ByVal strName As String) As XlWorksheet
            For Each sheet As XlWorksheet In Sheets.List
                If String.Equals(sheet.Name, strName, StringComparison.OrdinalIgnoreCase) Then Return sheet
            Next
            Return Nothing
        End Function
    End Class

    Public Class XlSheets
        Implements IEnumerable
        Friend ReadOnly List As New List(Of XlWorksheet)

        ' By position from 1 or by sheet name.
        Default Public ReadOnly Property Item(ByVal Index As Object) As XlWorksheet
            Get
                If TypeOf Index Is String Then
                    For Each sheet As XlWorksheet In List
                        If String.Equals(sheet.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return sheet
                    Next
                    Throw New IndexOutOfRangeException("No sheet named " & CStr(Index))
                End If
                Return List(XlIndex(Index, List.Count))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub PrintOut(Optional ByVal Preview As Object = False)
            XlPrinter.PrintSheets(List, CBool(Preview))
        End Sub

        Public Sub PrintPreview()
            XlPrinter.PrintSheets(List, True)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class XlWorksheet
        Friend ReadOnly Book As XlWorkbook
        Private strName As String
        Friend CellMap As New Dictionary(Of Point, XlCell)     ' X = column, Y = row, both from 1
        Friend RowHeights As New Dictionary(Of Integer, Double)
        Friend ColWidths As New Dictionary(Of Integer, Double)
        Friend Merges As New List(Of Rectangle)                ' X/Y = first column/row, Right/Bottom = last + 1
        Friend ReadOnly ShapeList As New XlShapes()
        Friend Setup As New XlPageSetup()
        Friend strProtectHash As String = Nothing              ' Nothing = not protected

        Friend Sub New(ByVal owner As XlWorkbook, ByVal strSheetName As String)
            Book = owner
            strName = strSheetName
        End Sub

        Public Property Name As String
            Get
                Return strName
            End Get
            Set(ByVal value As String)
                Dim other As XlWorksheet = Book.FindSheet(value)
                If other IsNot Nothing AndAlso other IsNot Me Then Throw New ArgumentException("Sheet name already used: " & value)
                ' Only a name already used by another sheet is refused here; Excel also refuses
                ' empty names, names longer than 31 characters and names holding : \ / ? * [ or ].
                strName = value
            End Set
        End Property

        Public ReadOnly Property Cells As XlRange
            Get
                Return New XlRange(Me, 1, 1, XlRange.MaxRow, XlRange.MaxCol)
            End Get
        End Property

        ' "A1" or "A1:B2".
        Public ReadOnly Property Range(ByVal Cell1 As Object) As XlRange
            Get
                ' Takes one address only; Excel's Range also accepts a second corner cell as
                ' Cell2.
                Return XlRange.Parse(Me, CStr(Cell1))
            End Get
        End Property

        Public ReadOnly Property Shapes As XlShapes
            Get
                Return ShapeList
            End Get
        End Property

        Public ReadOnly Property PageSetup As XlPageSetup
            Get
                Return Setup
            End Get
        End Property

        Public Sub Activate()
            Book.intActiveSheet = Book.Sheets.List.IndexOf(Me)
        End Sub

        Public Sub [Select]()
            Activate()
        End Sub

        Public Sub Delete()
            If Book.Sheets.List.Count = 1 Then Throw New InvalidOperationException("A workbook must keep one sheet.")
            Book.Sheets.List.Remove(Me)
            Book.intActiveSheet = 0
        End Sub

        ' A copy named "Name (2)" ("(3)"... while taken) goes before or after the given sheet, in
        ' that sheet's workbook; in another workbook it keeps its name if it is free there.
        Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            ' With neither Before nor After the target is Nothing and the next line fails here;
            ' Excel instead copies the sheet into a new workbook.
            Dim target As XlWorksheet = CType(If(Before, After), XlWorksheet)
            Dim strNew As String = strName
            Dim n As Integer = 1
            Do While target.Book.FindSheet(strNew) IsNot Nothing
                n += 1
                strNew = strName & " (" & n & ")"
            Loop
            Dim copy As New XlWorksheet(target.Book, strNew)
            For Each kv As KeyValuePair(Of Point, XlCell) In CellMap
                copy.CellMap(kv.Key) = kv.Value.Clone()
            Next
            copy.RowHeights = New Dictionary(Of Integer, Double)(RowHeights)
            copy.ColWidths = New Dictionary(Of Integer, Double)(ColWidths)
            copy.Merges = New List(Of Rectangle)(Merges)
            For Each shp As XlShape In ShapeList.List
                copy.ShapeList.List.Add(shp.Clone())
            Next
            copy.Setup = Setup.Clone()
            copy.strProtectHash = strProtectHash
            Dim intAt As Integer = target.Book.Sheets.List.IndexOf(target) + If(Before IsNot Nothing, 0, 1)
            target.Book.Sheets.List.Insert(intAt, copy)
            target.Book.intActiveSheet = intAt
        End Sub

        Public Sub PrintOut(Optional ByVal Preview As Object = False)
            XlPrinter.PrintSheets(New XlWorksheet() {Me}, CBool(Preview))
        End Sub

        ' The file keeps the password as the sheet-protection hash of the Office Open XML format.
        Public Sub Protect(Optional ByVal Password As Object = Nothing)
            Dim strPass As String = If(Password Is Nothing, "", CStr(Password))
            Dim intHash As Integer = 0
            If strPass <> "" Then
                For i As Integer = strPass.Length - 1 To 0 Step -1
                    intHash = ((intHash >> 14) And 1) Or ((intHash << 1) And &H7FFF)
                    intHash = intHash Xor AscW(strPass(i))
                Next
                intHash = ((intHash >> 14) And 1) Or ((intHash << 1) And &H7FFF)
                intHash = intHash Xor strPass.Length Xor &HCE4B
            End If
            strProtectHash = If(strPass = "", "", intHash.ToString("X4"))
        End Sub

        Friend Function GetCell(ByVal intRow As Integer, ByVal intCol As Integer, ByVal bCreate As Boolean) As XlCell
            Dim cell As XlCell = Nothing
            If Not CellMap.TryGetValue(New Point(intCol, intRow), cell) AndAlso bCreate Then
                cell = New XlCell()
                CellMap(New Point(intCol, intRow)) = cell
            End If
            Return cell
        End Function

        ' Heights and widths in points; the defaults are those of a new Japanese workbook
        ' (13.5 pt rows, 8.38-character columns).
        Friend Function RowHeight(ByVal intRow As Integer) As Double
            Dim dbl As Double
            Return If(RowHeights.TryGetValue(intRow, dbl), dbl, 13.5)
        End Function

        Friend Function ColWidth(ByVal intCol As Integer) As Double
            Dim dbl As Double
            If Not ColWidths.TryGetValue(intCol, dbl) Then dbl = 8.38
            Return (dbl * 7 + 5) * 0.75
        End Function

        Friend Function RowTop(ByVal intRow As Integer) As Double
            Dim dbl As Double = 0
            For r As Integer = 1 To intRow - 1
                dbl += RowHeight(r)
            Next
            Return dbl
        End Function

        Friend Function ColLeft(ByVal intCol As Integer) As Double
            Dim dbl As Double = 0
            For c As Integer = 1 To intCol - 1
                dbl += ColWidth(c)
            Next
            Return dbl
        End Function
    End Class

    Public Class XlShapes
        Implements IEnumerable
        Friend ReadOnly List As New List(Of XlShape)

        ' The picture is read at once (callers delete the file after adding it). A width or height
        ' of 0 stays 0 until ScaleWidth/ScaleHeight set it.
        Public Function AddPicture(ByVal FileName As String, ByVal LinkToFile As Object, ByVal SaveWithDocument As Object,
                                   ByVal Left As Object, ByVal Top As Object, ByVal Width As Object, ByVal Height As Object) As XlShape
            ' LinkToFile and SaveWithDocument are ignored here, so the picture is always embedded,
            ' while Excel can link to the file. A width or height of -1, which Excel takes as the
            ' picture's own size, is stored as -1 here.
            Dim shp As New XlShape()
            shp.Picture = File.ReadAllBytes(FileName)
            shp.Left = CDbl(Left)
            shp.Top = CDbl(Top)
            shp.Width = CDbl(Width)
            shp.Height = CDbl(Height)
            List.Add(shp)
            Return shp
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class XlShape
        Friend Picture As Byte()
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Locked As Object = True

        ' RelativeToOriginalSize True (msoTrue = -1): Factor times the picture's own size.
        Public Sub ScaleHeight(ByVal Factor As Single, ByVal RelativeToOriginalSize As Object)
            Height = If(CBool(RelativeToOriginalSize), OwnSize().Height, Height) * Factor
        End Sub

        Public Sub ScaleWidth(ByVal Factor As Single, ByVal RelativeToOriginalSize As Object)
            Width = If(CBool(RelativeToOriginalSize), OwnSize().Width, Width) * Factor
        End Sub

        Friend Function OwnSize() As SizeF
            Using img As Image = Image.FromStream(New MemoryStream(Picture))
                Return PointSize(img)
            End Using
        End Function

        ' An image's size in points, at 96 dpi where the file names no resolution.
        Friend Shared Function PointSize(ByVal img As Image) As SizeF
            Dim sngX As Single = If(img.HorizontalResolution > 0, img.HorizontalResolution, 96)
            Dim sngY As Single = If(img.VerticalResolution > 0, img.VerticalResolution, 96)
            Return New SizeF(img.Width * 72 / sngX, img.Height * 72 / sngY)
        End Function

        Friend Function Clone() As XlShape
            Return CType(MemberwiseClone(), XlShape)
        End Function
    End Class

    ' Page settings kept for printing. Margins in points; PaperSize 8 = A3, 9 = A4; Orientation
    ' 1 = portrait, 2 = landscape; Zoom False = fit to FitToPagesWide x FitToPagesTall pages.
    Public Class XlPageSetup
        Public Property PaperSize As Object = 9
        Public Property Orientation As Object = 1
        ''' <summary>
        ''' Any value is kept here; Excel accepts only False or a percentage from 10 to 400.
        ''' </summary>
        Public Property Zoom As Object = 100
        Public Property FitToPagesTall As Object = 1
        Public Property FitToPagesWide As Object = 1
        Public Property PrintArea As Object = ""
        Public Property LeftMargin As Object = 50.4
        Public Property RightMargin As Object = 50.4
        Public Property TopMargin As Object = 54.0
        Public Property BottomMargin As Object = 54.0
        Public Property HeaderMargin As Object = 21.6
        Public Property FooterMargin As Object = 21.6
        Public Property LeftHeader As String = ""
        Public Property LeftHeaderPicture As New XlHeaderPicture()

        Friend Function Clone() As XlPageSetup
            Dim copy As XlPageSetup = CType(MemberwiseClone(), XlPageSetup)
            copy.LeftHeaderPicture = New XlHeaderPicture() With {.Filename = LeftHeaderPicture.Filename}
            Return copy
        End Function
    End Class

    Public Class XlHeaderPicture
        Public Property Filename As String = ""
    End Class

    Friend Module XlIndexes
        ' A 1-based index as Excel takes it; out of range raises error 9 as Excel does.
        Friend Function XlIndex(ByVal Index As Object, ByVal intCount As Integer) As Integer
            Dim i As Integer = CInt(Index)
            If i < 1 OrElse i > intCount Then Throw New IndexOutOfRangeException("Index " & i & " out of range")
            Return i - 1
        End Function
    End Module
End Namespace
