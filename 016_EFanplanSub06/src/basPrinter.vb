' Keeps page-layout state for printing. PrintScreenInit fills the Y array of Pz with row positions
' and sets gintLineMax, and PrinterInit records the margin rectangle. CheckPrinterSize tests a row
' index against the upper bound of that array, so it must run after PrintScreenInit. PrintData
' writes text into the Excel cell addressed by gXls_Row and gXls_Col.
Option Strict Off
Option Explicit On

Module basPrinter
    Structure Printer_XY
        Dim X() As Single
        Dim Y() As Single
    End Structure

    Public Pz As Printer_XY
    Public gintPrnSw As Short              '1:見積-御願い-見積
    Public gintLineMax As Short                 'プリント可能最終行
    Public gintLineCnt As Short                 '行カウンタ
    Public gintP_Top As Short
    Public gintP_Left As Short
    Public gintP_Bottom As Short
    Public gintP_Right As Short
    Public gintP_End As Short

    ''' <summary>
    ''' Builds row positions in Pz.Y, in millimetres, starting at 10 with one step per line. The
    ''' cover (10 pt, Init_Print) takes the 11 pt lines and the details (8 pt) the 9 pt lines.
    ''' </summary>
    Public Sub PrintScreenInit(ByVal FontSize As Short, Optional ByRef picPreview As System.Windows.Forms.PictureBox = Nothing)

        On Error GoTo ErrorHandler

        Dim intI As Short
        Dim intTopMergin As Short
        Dim intPosY As Short
        Dim sngWork As Single
        Dim intEndLine As Short
        Dim objFont As Font

        intTopMergin = 0
        ' intPosY is a Short, so every sum is rounded back to a whole number. With step 4.2 or
        ' 3.89 the rows are 10, 14, 18 and so on; with 3.2 they are 10, 13, 16.
        intPosY = 10

        Select Case FontSize
            Case 12
                sngWork = 4.2
                intEndLine = 63
            Case 11, 10
                sngWork = 3.89
                intEndLine = 63
            Case 9, 8
                sngWork = 3.2
                intEndLine = 2000
        End Select

        objFont = New Font("ＭＳ 明朝", FontSize)
        objFont.Dispose()

        For intI = 0 To intEndLine
            Select Case gintPrnSw
                Case basCommon.ePrnSW.pCtv
                Case Else
            End Select
            ReDim Preserve Pz.Y(intI)
            Pz.Y(intI) = intPosY
            intPosY = intPosY + sngWork
        Next

        ' After the loop intI is intEndLine + 1, so two rows are appended without rounding. At 12
        ' pt, Y(63) is 262, Y(64) becomes 266.2 and Y(65) becomes 270.2.
        ReDim Preserve Pz.Y(intI + 1)
        Pz.Y(intI) = Pz.Y(intI - 1) + sngWork
        Pz.Y(intI + 1) = intPosY + sngWork

        ' The X array must already have at least gintP_End + 1 elements.
        For intI = 0 To gintP_End
            Pz.X(intI) = 0
        Next


        ' This gives 64 for sizes 10 to 12 and 2001 for sizes 8 and 9.
        gintLineMax = intEndLine + 1


        Select Case gintPrnSw
            Case basCommon.ePrnSW.pPrinter
        End Select

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        Err.Raise(Err.Number)

    End Sub


    ''' <summary>
    ''' Switches the page unit to millimetres and copies the top, left, bottom and width of
    ''' MarginBounds into the gintP_ globals through CShort.
    ''' </summary>
    Public Sub PrinterInit(ByVal intMode As Short, ByVal sngPrnLeftMergin As Single, ByVal intPrnTopMergin As Short, ByVal sngPrnRightMergin As Single, ByVal intPrnBottomMergin As Short)

        On Error GoTo ErrorHandler

        gobjTarget.Graphics.PageUnit = GraphicsUnit.Millimeter

        gintP_Top = CShort(gobjTarget.MarginBounds.Top)
        gintP_Left = CShort(gobjTarget.MarginBounds.Left)
        gintP_Bottom = CShort(gobjTarget.MarginBounds.Bottom)
        gintP_Right = CShort(gobjTarget.MarginBounds.Width)

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        Err.Raise(Err.Number)

    End Sub


    ''' <summary>
    ''' Output goes only to the Excel cell at gXls_Row and gXls_Col. Nothing is written when
    ''' gXls_Col is 99 or either index is 0. Non-blank text is right-trimmed; blank text is written
    ''' unchanged.
    ''' </summary>
    Public Sub PrintData(ByVal vntX_PL As Object, ByVal vntY_PL As Object, ByVal strBuf As String)

        On Error GoTo ErrorHandler

        Dim strWork As String
        Dim strBuf1 As String

        'EXCEL指定入力
        If gXls_Col <> 99 Then
            If gXls_Row = 0 Or gXls_Col = 0 Then
            Else
                If Trim(strBuf) <> "" Then
                    xlsSheet.cells(gXls_Row, gXls_Col) = RTrim(strBuf)
                Else
                    xlsSheet.cells(gXls_Row, gXls_Col) = strBuf
                End If
            End If
        End If

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        Err.Raise(Err.Number)

    End Sub
    Public Sub PrintLine_Renamed(ByVal sngPX1 As Single, ByVal sngPX2 As Single, ByVal intLine As Short)

        On Error GoTo ErrorHandler

        Dim sngY1 As Single
        Dim sngY2 As Single
        Dim objPen As Pen
        Dim sngYLine As Single
        Dim sngFontSize As Single

        sngFontSize = myFont.Size

        ' Sizes 9, 11 or 12, and 18 give 3.0, 4.2 and 6.34; any other size leaves 0.
        If sngFontSize = 9 Then
            sngYLine = 3.0#
        ElseIf sngFontSize = 11 Then          'フォント値は11でも１２と同じ値を設定
            sngYLine = 4.2
        ElseIf sngFontSize = 12 Then
            sngYLine = 4.2
        ElseIf sngFontSize = 18 Then
            sngYLine = 6.34
        End If

        objPen = New Pen(Color.Black)
        objPen.Width = 0.3
        Select Case gintPrnSw
            Case basCommon.ePrnSW.pCtv
            Case Else
        End Select
        objPen.Dispose()

        Exit Sub

ErrorHandler:
        Err.Raise(Err.Number)
    End Sub


    ''' <summary>
    ''' Returns True when linenum is below the upper bound of the Y array, otherwise warns and
    ''' returns False. After a 12 pt setup the bound is 65, so row 64 passes and row 65 fails. An
    ''' error also returns False, after a message.
    ''' </summary>
    Function CheckPrinterSize(ByRef linenum As Short)

        On Error GoTo ErrorHandler

        Dim strMsg As String
        CheckPrinterSize = False

        If linenum >= UBound(Pz.Y) Then
            strMsg = "プリンターの印字範囲を越えています。" & vbCrLf & "システム管理者に連絡して下さい。"
            MsgBox(strMsg, vbExclamation)
            On Error GoTo 0
            Exit Function
        End If

        CheckPrinterSize = True

        On Error GoTo 0
        Exit Function

ErrorHandler:
        strMsg = "CheckPrinterSize ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Critical)
        On Error GoTo 0
        Exit Function

    End Function


End Module
