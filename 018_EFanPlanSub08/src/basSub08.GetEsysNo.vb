Option Strict Off
Option Explicit On

Partial Module basSub08
    '---------------------------------------------------------------------
    '   機能      : 換気方式番号取得（一次エネルギー）
    '   返り値    : 1:ダクト式第一種 2:ダクト式第二種・第三種 3:壁付け式第一種 4:壁付け式第二種・第三種
    '               999:機器なし
    '   機能説明  : 機器フラグから省エネ表紙の換気方式（11〜14行目）を決める。
    '               第一種（1/3）は給気風量だけを数え（EneSheetCreate の AreaFan_EachFloor）、給気と排気の
    '               機器が揃えば Ene_Print が第二種・第三種（2/4）を第一種に移す。空調機は Air がダクト式、
    '               RAC が壁付け式。
    '   引数　　  : intKikiFlg_N - 機器フラグ
    '---------------------------------------------------------------------
    Public Function GetEsysNo(ByVal intKikiFlg_N As Integer) As Short
        If intKikiFlg_N = 0 Then
            GetEsysNo = 999
        ElseIf IsAir(intKikiFlg_N) = 1 Then
            GetEsysNo = 2
        ElseIf IsAirRAC(intKikiFlg_N) = 1 Then
            GetEsysNo = 4
        ElseIf GetInOut(intKikiFlg_N) = 3 Then
            '給排気（ロスナイ・換気フィルター等）
            GetEsysNo = 1
        Else
            '給気だけ・排気だけのファン
            GetEsysNo = 2
        End If
    End Function
End Module
