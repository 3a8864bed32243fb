' Holds the shared Excel automation state (application, workbook, current sheet, sheet count) and
' helpers that clone a template worksheet under a new name, either from the open workbook or from
' an undo workbook in the work folder, and a check for whether a sheet name is free. The clone
' helpers need gintSheetCnt to be current on entry, refresh it afterwards, and leave xlsSheet on
' the new, activated sheet. Separate helpers read room names from the database and join them into
' one shortened string for the eco sheet, filtered by the module's area number.
Option Strict Off
Option Explicit On
Module basExcel

    Public gXls_Row As Short
    Public gXls_Col As Short
    Public xlsApp As Object
    Public xlsBook As Object
    ''' <summary>
    ''' Reassigned by every sheet search loop below, so after a successful ExSheetOpen* call it
    ''' refers to the sheet that was created and activated.
    ''' </summary>
    Public xlsSheet As Object
    Public gintExcelMode As Short
    Public gstrExcelFile As String
    Public gintXls_S As Short
    Public gintXls_P As Short
    Public gstrXls_END As String
    ''' <summary>
    ''' Sheet count of xlsBook. The first search loop in each ExSheetOpen* function only goes up to
    ''' this value, so it must be current before the call; those functions and CkExSheetName refresh
    ''' it from WorkSheets.Count.
    ''' </summary>
    Public gintSheetCnt As Short
    Public gstrBookName As String
    Public gstrBookNameSave As String

    '定数定義-------------------------------------------------------------------------------
    '   Xls出力項目定義
    Public Const X_Kei As Short = 1
	Public Const X_Hin As Short = 2
	Public Const X_Bhi As Short = 2
    Public Const X_Frm As Short = 3
	Public Const X_Hnm As Short = 3
    Public Const X_Bnm As Short = 3
    Public Const X_OP1 As Short = 3
    Public Const X_OP2 As Short = 4
	Public Const X_OPD As Short = 6
    Public Const X_Suu As Short = 7
	Public Const X_Tan As Short = 8
	Public Const X_Kin As Short = 9
	Public Const X_End As Short = 10

	Public Const X_NOTPRINT As Short = 99
	'エクセルＶＢCONST
	Public Const xlEdgeTop As Short = 3
	Public Const xlEdgeBottom As Short = 4
	Public Const xlEdgeLeft As Short = 1
	Public Const xlEdgeRight As Short = 2
	Public Const xlContinuous As Short = 1
	Public Const xlDash As Short = 2
	Public Const xlHairline As Short = 1
	Public Const xlThin0 As Short = 2
	Public Const xlThin As Short = 3
	Public Const xlThick As Short = 4

	Public Const xlPaperA3 As Short = 8
	Public Const xlPaperA4 As Short = 9
	Public Const xlPortrait As Short = 1
	Public Const xlLandscape As Short = 2
    '----------------------------------------------------------------------------------------------------
    Private strFormat_0 As String = ""
    Private strFormat_1 As String = ""

    ''' <summary>
    ''' Filters both tblRoom queries, so it must be set before getOutRoom_Room or getOutRoom_RoomAll
    ''' is called.
    ''' </summary>
    Private mintAreaNo As Short = 0 'エリア番号
    Private mintPQLocalSw As Short = 0
    Private mintLocalPQPageNo As Short = 0 'Local-PQ用開始ページ№
    Private mintPQPageNo As Short = 0 'PQ用開始ページ№
    Private mintPQPageAll_0 As Short = 0
    Private mintPQPageAll_1 As Short = 0
    Private mstrPQKaisyaName As String = ""       'PQエコシート用会社名
    Private mintKankiSyu_No As Short = 0         'PQエコシート用換気装置№
    Private mintEcoOut As Short = 0              'エコシート出力１(通常出力)/２(概略仕様項目出力)
    Public gintPQ_NG As Short = 0
    ''' <summary>
    ''' Joins the non-null RoomName values of the room's tblRoomCalc rows with ApplyKbn 1, in
    ''' SeqNumber order, and returns how many names were joined; with no rows it returns an empty
    ''' string and 0.
    ''' </summary>
    Private Function getOutRoom_Syousai(ByVal intRoomID As Short, ByRef strRoomSyousai As String) As Short
        Dim intOutCnt As Short = 0

        getOutRoom_Syousai = 0
        strRoomSyousai = ""

        Dim dbCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader

        dbCmd.Connection = gcnDatabase
        'tblRoomCalc側で適用区分を制御
        dbCmd.CommandText = "select * from tblRoomCalc WHERE RoomID=" & CStr(intRoomID) & " AND ApplyKbn=1 ORDER BY SeqNumber"

        objDr = dbCmd.ExecuteReader()

        '室名称見つからない時
        If objDr.HasRows = False Then
            'do nothing
        Else
            Do While objDr.Read()
                If IsDBNull(objDr("RoomName")) = False Then
                    If strRoomSyousai <> "" Then
                        strRoomSyousai = strRoomSyousai & "、"
                    End If

                    'PQエコシートに印字する室名は２３文字（２行）まで
                    If strRoomSyousai.Length > 27 Then
                        strRoomSyousai = strRoomSyousai & "・・・"
                        Exit Do
                    End If

                    strRoomSyousai = strRoomSyousai & objDr("RoomName")

                    intOutCnt += 1
                End If
            Loop
        End If
        objDr.Close()

        getOutRoom_Syousai = intOutCnt

    End Function

    ''' <summary>
    ''' Joins names the same way as getOutRoom_Syousai, but over the tblRoom rows of one floor that
    ''' have ApplyKbn 1 and are in the current area.
    ''' </summary>
    Private Function getOutRoom_Room(ByVal intFloorID As Short, ByRef strRoomSyousai As String) As Short
        Dim intOutCnt As Short = 0

        getOutRoom_Room = 0
        strRoomSyousai = ""

        Dim dbCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader

        dbCmd.Connection = gcnDatabase
        'tblRoomCalc側で適用区分を制御
        dbCmd.CommandText = "select * from tblRoom WHERE FloorID=" & CStr(intFloorID + 1) & " AND ApplyKbn=1 AND AreaNo=" & CStr(mintAreaNo) & " ORDER BY SeqNumber"

        objDr = dbCmd.ExecuteReader()

        '室名称見つからない時
        If objDr.HasRows = False Then
            'do nothing
        Else
            Do While objDr.Read()
                If IsDBNull(objDr("RoomName")) = False Then
                    If strRoomSyousai <> "" Then
                        strRoomSyousai = strRoomSyousai & "、"
                    End If

                    'PQエコシートに印字する室名は２３文字（２行）まで
                    If strRoomSyousai.Length > 27 Then
                        strRoomSyousai = strRoomSyousai & "・・・"
                        Exit Do
                    End If

                    strRoomSyousai = strRoomSyousai & objDr("RoomName")

                    intOutCnt += 1
                End If
            Loop
        End If
        objDr.Close()

        getOutRoom_Room = intOutCnt

    End Function

    ''' <summary>
    ''' Takes the first tblRoom row of the floor with ApplyKbn 3 in the current area and returns
    ''' that room's names from getOutRoom_Syousai; with no such row, or a RoomID not above 0, it
    ''' returns 0 and an empty string.
    ''' </summary>
    Private Function getOutRoom_RoomAll(ByVal intFloorID As Short, ByRef strRoomSyousai As String) As Short
        Dim intOutCnt As Short = 0

        getOutRoom_RoomAll = 0
        strRoomSyousai = ""

        Dim dbCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader
        Dim intRoomId As Short = 0

        dbCmd.Connection = gcnDatabase
        'tblRoomCalc側で適用区分を制御
        dbCmd.CommandText = "select * from tblRoom WHERE FloorID=" & CStr(intFloorID + 1) & " AND ApplyKbn=3 AND AreaNo=" & CStr(mintAreaNo) & " ORDER BY SeqNumber"

        objDr = dbCmd.ExecuteReader()

        '室名称見つからない時
        If objDr.HasRows = False Then
            'do nothing
        Else
            Do While objDr.Read()
                intRoomId = CIntSafty(objDr("RoomID").ToString)
                Exit Do
            Loop
        End If
        objDr.Close()

        If intRoomId > 0 Then
            intOutCnt = getOutRoom_Syousai(intRoomId, strRoomSyousai)
        End If

        getOutRoom_RoomAll = intOutCnt

    End Function

    ''' <summary>
    ''' Copies the sheet named strName right after itself, renames the original to strTaName, and
    ''' restores the template name on the copy, so the template stays available for the next call.
    ''' Returns True, with xlsSheet on the activated strTaName sheet, when that sheet exists.
    ''' </summary>
    Public Function ExSheetOpen(ByRef strName As String, ByRef strTaName As String) As Boolean
        Dim i As Short

        'エクセルシート検索
        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            If xlsSheet.Name = strName Then
                'エクセルシートコピー
                xlsSheet.Copy(After:=xlsSheet)
                xlsSheet.Name = strTaName
                Exit For
            End If
        Next i

        'エクセルシート検索
        For i = 1 To xlsBook.WorkSheets.Count
            xlsSheet = xlsBook.WorkSheets(i)
            ' Excel names a copied sheet by appending ' (2)' to the source name.
            If xlsSheet.Name = strName & " (2)" Then
                'エクセルシート名修正
                xlsSheet.Name = strName
                Exit For
            End If
        Next i
        'エクセルシート数取得
        gintSheetCnt = xlsBook.WorkSheets.Count

        'エクセルシート検索
        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            xlsSheet.Activate()
            If xlsSheet.Name = strTaName Then
                Exit For
            End If
        Next i

        If i > gintSheetCnt Then
            ExSheetOpen = False
        Else
            ExSheetOpen = True
        End If
    End Function

    ''' <summary>
    ''' Copies strName before strPreName and gives the copy the name strTaName; the template keeps
    ''' its own name.
    ''' </summary>
    Public Function ExSheetOpen2(ByRef strName As String, ByRef strTaName As String, ByRef strPreName As String) As Boolean
        Dim i As Short
        Dim p As Short

        xlsBook.WorkSheets(strName).Copy(Before:=xlsBook.WorkSheets(strPreName))
        ' Excel sheet names cannot contain '/', so the first '/' becomes '_', e.g. 'A/B' becomes
        ' 'A_B'; strTaName is ByRef, so the caller sees the changed name.
        p = InStr(strTaName, "/")
        If p > 0 Then
            strTaName = CStr(Left(strTaName, p - 1)) & "_" & CStr(Right(strTaName, Len(strTaName) - p))
        End If

        'エクセルシート検索
        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            If xlsSheet.Name = strName & " (2)" Then
                'エクセルシート名修正
                xlsSheet.Name = strTaName
                Exit For
            End If

        Next i
        'エクセルシート数取得
        gintSheetCnt = xlsBook.WorkSheets.Count

        'エクセルシート検索
        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            xlsSheet.Activate()
            If xlsSheet.Name = strTaName Then
                Exit For
            End If
        Next i

        If i > gintSheetCnt Then
            ExSheetOpen2 = False
        Else
            ExSheetOpen2 = True
        End If

    End Function

    ''' <summary>
    ''' Returns True when no sheet is named strTaName and False when the name is already used; it
    ''' also refreshes gintSheetCnt.
    ''' </summary>
    Public Function CkExSheetName(ByRef strTaName As String) As Boolean
        Dim i As Short, ere As Short

        'エクセルシート検索
        ere = 0

        'エクセルシート数取得
        gintSheetCnt = xlsBook.WorkSheets.Count

        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            If xlsSheet.Name = strTaName Then
                'エクセルシートの存在
                ere = 1
                Exit For
            End If
        Next i

        If ere = 1 Then
            CkExSheetName = False
            Exit Function
        End If
        CkExSheetName = True
    End Function

    ''' <summary>
    ''' Works like ExSheetOpen2, but copies sheet strName from the UndoRA01 workbook in the work
    ''' folder into xlsBook before strPreName, so a fresh copy of the template is used.
    ''' </summary>
    Public Function ExSheetOpen3(ByRef strName As String, ByRef strTaName As String, ByRef strPreName As String) As Boolean
        Dim i As Short
        Dim p As Short
        Dim strBook As String
        Dim xlsUndoBook As Object
        Dim intUndoSheetCnt As Short

        ' mintExcelVer comes from basExcel_IO: 12 or above selects the .xlsx file, and when its
        ' version check option caps versions at 11, the .xls file is used.
        If mintExcelVer >= 12 Then
            strBook = gIni.strWorkFolder & "\UndoRA01.xlsx"
        Else
            strBook = gIni.strWorkFolder & "\UndoRA01.xls"
        End If

        On Error Resume Next
        xlsUndoBook = xlsApp.Workbooks.Open(FileName:=strBook)

        ' If the undo workbook cannot be opened, the cursor is reset and the function returns
        ' False without touching xlsBook.
        If Err.Number <> 0 Then
            ' ﾊﾟｽにスペース含む場合，M0000がエラーになり，
            ' Err.Number<>0となるため,strName⇒frmMain.Cursor.Default
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0
            Exit Function
        End If
        On Error GoTo 0

        intUndoSheetCnt = xlsUndoBook.WorkSheets.Count
        ' The undo workbook is closed right after the copy, so it stays open only for this call.
        xlsUndoBook.WorkSheets(strName).Copy(Before:=xlsBook.WorkSheets(strPreName))
        xlsUndoBook.Close()
        xlsUndoBook = Nothing

        p = InStr(strTaName, "/")
        If p > 0 Then
            strTaName = CStr(Left(strTaName, p - 1)) & "_" & CStr(Right(strTaName, Len(strTaName) - p))
        End If

        'エクセルシート検索
        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            If xlsSheet.Name = strName Then
                'エクセルシート名修正
                xlsSheet.Name = strTaName
                Exit For
            End If
        Next i

        'エクセルシート数取得
        gintSheetCnt = xlsBook.WorkSheets.Count

        'エクセルシート検索
        For i = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(i)
            xlsSheet.Activate()
            If xlsSheet.Name = strTaName Then
                Exit For
            End If
        Next i

        If i > gintSheetCnt Then
            ExSheetOpen3 = False
        Else
            ExSheetOpen3 = True
        End If

    End Function

End Module
