' Slices Unicode strings by Shift_JIS byte positions, converts text to numbers without throwing on
' non-numeric input, reports runtime errors and opens a project's EFanPlan.mdb. AnsiMidB and
' AnsiLeftB pad the string with spaces before slicing, so a range past the end yields spaces
' instead of failing; AnsiMidB uses AnsiLenB to decide when to pad. OpenKenDB closes gcnDatabase
' first, then opens the new file on it and binds gcmd to it, so callers must run it before using
' gcmd.
Option Explicit On
Option Strict On

''' <summary>
''' Safe conversions, Shift_JIS byte-string helpers, the error message box and the project database
''' opener that every program shares. AnsiMidB/AnsiLeftB decode as Shift_JIS (not the default code
''' page) and OpenKenDB keeps gstrTargetKenDataSource/gstrTargetKenFolder/gdtKenFolderUpdate.
''' </summary>
Partial Module basCommon

    Public Function AnsiMidB(ByVal strVB As String, ByVal intStart As Short, ByVal intLength As Short) As String
        '文字列の途中帳表示(バイトで取得) ANSI版に...

        'UNICODEで取得されるのでバイトで取得
        Dim strTmpValue As String
        Dim bt() As Byte

#If vers = Y Then
    ' With vers = Y, errors are skipped and whatever was decoded, or "", is returned.
    On Error Resume Next
#Else
        On Error GoTo AnsiMidBErr
#End If
        strTmpValue = ""

        ' Padding happens only when the start lies beyond the byte length; blank text counts as 0
        ' bytes here. For "abc" with start 5 and length 2, seven spaces are appended, so bytes 5
        ' and 6 exist and come back as two spaces.
        If AnsiLenB(strVB) < intStart Then
            strVB = strVB & Space(intStart + intLength)
        End If

        ' The bytes are taken and decoded as Shift_JIS.
        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        ' intStart is 1-based, hence the -1: "abcdef" with start 2 and length 3 gives "bcd".
        strTmpValue = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bt, intStart - 1, intLength)

        On Error GoTo 0
        Return strTmpValue

' ErrMsg's return is ignored, and the function returns Nothing, not "".
AnsiMidBErr:
        Call ErrMsg(Err.Number, "AnsiMidB")
        On Error GoTo 0
        Exit Function
    End Function

    Public Function AnsiLeftB(ByVal strVB As String, ByVal intLength As Short) As String
        Dim bt() As Byte
        Dim strTmpValue As String

        On Error GoTo AnsiLeftBErr

        strTmpValue = ""

        '文字列なし場合
        If strVB = "" Then
            Return strTmpValue
        End If

        ' Appending intLength spaces guarantees enough bytes, so short text comes back
        ' space-filled: AnsiLeftB("ab", 4) gives "ab  ".
        strVB = strVB & Space(intLength)

        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bt, 0, intLength)

' After the message the function returns Nothing.
AnsiLeftBErr:
        Dim strMsg As String

        strMsg = "AnsiLeftB ERR=" & CStr(Err.Number) + vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Exit Function
    End Function

    Public Function AnsiLenB(ByVal strVB As String) As Short
        Dim intTmpValue As Short = -1
        Dim bt() As Byte
        'バイト長を求める

        If Trim(strVB) = "" Then
            Return 0
        End If

        On Error GoTo AnsiLenBErr

        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        intTmpValue = CShort(bt.Length)

        On Error GoTo 0
        Return intTmpValue

' An encoding failure or a count above 32767 (CShort overflow) ends here and returns 0, because
' Exit Function returns the function's own default, not intTmpValue.
AnsiLenBErr:
        On Error GoTo 0
        Exit Function

    End Function

    ''' <summary>
    ''' The five listed numbers return True without any message. Any other error beeps and shows a
    ''' message, and the result then tests the current Err.Number, not err_Number, returning True
    ''' only below 20.
    ''' </summary>
    Public Function ErrMsg(ByRef err_Number As Integer, ByRef Ta_obj As String) As Boolean
        Select Case err_Number
            Case 5               '不正なプロシージャコールまたは引数です。
                Return True
            Case 6               'オーバーフローです。
                Return True
            Case 11              '0で除算
                Return True
            Case 91              'オブジェクト変数またはWithブロック変数が定義されていません。
                Return True
            Case 94              '変数値が定義されていません
                Return True
            Case Else
                Beep()
                Dim strMsg As String

                strMsg = Ta_obj & " ERR=" & CStr(Err.Number) & vbCrLf & ErrorToString(err_Number)
                MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)


                If Err.Number < 20 Then
                    Return True
                Else
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' IsNumeric screens out text first, but a number outside the Short range, such as "40000",
    ''' still overflows and lands in the handler, which shows a message and returns 0.
    ''' </summary>
    Public Function CIntSafty(ByRef vntSource As String) As Short
        Dim intValue As Short
        'Intへの変換時にエラーとなる判定を行う

        On Error GoTo CIntSaftyErr

        intValue = 0
        If Not IsNumeric(vntSource) Then
            intValue = 0
        Else
            If Trim(vntSource) = "" Then
                intValue = 0
            Else
                If Double.IsNaN(CDbl(vntSource)) Then
                    intValue = 0
                Else
                    intValue = CShort(vntSource)
                End If
            End If
        End If

        On Error GoTo 0
        Return intValue

CIntSaftyErr:
        Dim strMsg As String

        strMsg = "CIntSafty ERR=" & CStr(Err.Number) + vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Exit Function
    End Function

    ''' <summary>
    ''' Unlike CIntSafty there is no handler, so a value outside the Integer range throws to the
    ''' caller.
    ''' </summary>
    Public Function CLngSafty(ByRef vntValue As String) As Integer
        'Longへの変換時にエラーとなる判定を行う

        If Not IsNumeric(vntValue) Then
            Return 0
        Else
            If Trim(vntValue) = "" Then
                Return 0
            Else
                If Double.IsNaN(CDbl(vntValue)) Then
                    Return 0
                Else
                    Return CInt(vntValue)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Any number in the Single range converts; larger magnitudes follow CSng.
    ''' </summary>
    Public Function CSngSafty(ByRef vntValue As String) As Single
        'Singleへの変換時にエラーとなる判定を行う

        If Not IsNumeric(vntValue) Then
            Return 0
        Else
            If Trim(vntValue) = "" Then
                Return 0
            Else
                If Double.IsNaN(CDbl(vntValue)) Then
                    Return 0
                Else
                    Return CSng(vntValue)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' A missing EFanPlan.mdb under the work folder ends the whole program after the message; under
    ''' any other folder the open below is still tried.
    ''' </summary>
    Public Sub OpenKenDB(ByRef strKanriNo As String, ByRef strFilePath As String)
        Dim strMsg As String

        '管理NoからパスとファイルNoを作成後
        'EFanPlan.mdb存在チェック(該当物件があるか調べる)
        If My.Computer.FileSystem.FileExists(strFilePath + "\" + Trim(strKanriNo) + "\EFanPlan.mdb") = False Then
            '開かれていたら 'UPdtKanriによって閉じているかもしれない
            If (gcnDatabase.State = ConnectionState.Open) Then
                Call gcnDatabase.Close()                'DB-CLOSE(1)
            End If

            '正常NGに限らず該当がないとUpdtKanri
            If strFilePath = gIni.strWorkFolder Then     '2020/12/14 作業フォルダにない場合(完了として処理)
                strMsg = ""
                strMsg = "該当の物件データが存在しません。" & vbCrLf & "　管理No=" & Trim(strKanriNo) & vbCrLf & "　(" & strFilePath & "\" & Trim(strKanriNo) & "\EFanPlan.mdb)"
                MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
                End
            End If
        End If

        ' The folder time is put back only when the connection being closed is the one OpenKenDB
        ' recorded, so another database on gcnDatabase leaves folder times alone.
        If (gcnDatabase.State = ConnectionState.Open) Then
            Call gcnDatabase.Close()          'DB-CLOSE(2)
            ' Like every other close of the project database, this puts the folder's time back.
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                Try
                    System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                Catch ex As Exception
                End Try
            End If
        End If

        ' The folder's last-write time before the open; each close of this database puts it back.
        gstrTargetKenFolder = strFilePath & "\" & Trim(strKanriNo)
        ' When the folder is missing, gdtKenFolderUpdate keeps its earlier value.
        If System.IO.Directory.Exists(gstrTargetKenFolder) Then
            gdtKenFolderUpdate = System.IO.Directory.GetLastWriteTime(gstrTargetKenFolder)
        End If

        'DBオープン(予約で全てをOPEN)
        gcnDataCnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFilePath + "\" + Trim(strKanriNo) + "\EFanPlan.mdb"
        With gcnDatabase
            .ConnectionString = gcnDataCnStr
            .Open()                             'DB-OPEN
        End With
        ' Recorded after the open so that later closes can match it against
        ' gcnDatabase.DataSource.
        gstrTargetKenDataSource = gcnDatabase.DataSource

        gcmd.Connection = gcnDatabase

    End Sub

End Module
