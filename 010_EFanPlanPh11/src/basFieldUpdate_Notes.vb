' Imports the numbered notes tables tblNots001 to tblNots030, plus tblNots04 to tblNots06, into
' the project database when missing. The last three get a RecNo 1 row only when newly imported,
' and tblNots04 gains two String columns. It uses TblCheck, TblImport, FieldsAdd and gcmd from
' basFieldUpdate and is called from ChkDBTable.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module basFieldUpdate_Notes
    'V2.2.4    tblNotsXXX 増設に伴うフィールドの追加
    Public Sub ChkDBTable_Notes()

        Dim intNoteSuu As Short
        Dim strNot As String
        Dim strFd As String

        'Update at 0429-0508105    注記UpDate
        For intNoteSuu = 1 To 30                    'Qhiが従来の２倍(10→20)になるため  2013.12.20
            ' Numbers 1 to 9 get two zeros and 10 to 30 get one, so 7 gives tblNots007 and 22
            ' gives tblNots022.
            Select Case intNoteSuu
                Case 1 To 9
                    strNot = "tblNots00" & CStr(intNoteSuu)
                Case Else
                    strNot = "tblNots0" & CStr(intNoteSuu)
            End Select

            If TblCheck(strNot) = False Then
                TblImport(strNot)
            End If
        Next

        'Update at 042706    Estimate,備考追加
        strNot = "tblNots04"
        If TblCheck(strNot) = False Then
            TblImport(strNot)
            gcmd.CommandText = "INSERT INTO " & strNot & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()
        End If

        strNot = "tblNots05"
        If TblCheck(strNot) = False Then
            TblImport(strNot)
            gcmd.CommandText = "INSERT INTO " & strNot & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()
        End If

        strNot = "tblNots06"
        If TblCheck(strNot) = False Then
            TblImport(strNot)
            gcmd.CommandText = "INSERT INTO " & strNot & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()
        End If

        strFd = "Remark"
        FieldsAdd("tblNots04", strFd, "String", 0)
        strFd = "EFanEval"
        FieldsAdd("tblNots04", strFd, "String", 0)

    End Sub
End Module
