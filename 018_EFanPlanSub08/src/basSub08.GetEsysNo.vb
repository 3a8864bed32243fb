Option Strict Off
Option Explicit On

Partial Module basSub08
    '---------------------------------------------------------------------
    '   機能      : 換気方式番号取得（一次エネルギー）
    '   返り値    : 1:第一種換気 2:第一種換気(空調機) 3:第二種・第三種換気 4:第二種・第三種換気(空調機)
    '               999:機器なし
    '   機能説明  : 機器フラグから省エネ表紙の換気方式（11〜14行目）を決める。
    '               1/3 は部屋ごとのファン（フロア別集計）、2/4 は空調機（全熱交換器の有無を別に見る）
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
            GetEsysNo = 3
        End If
    End Function
End Module
