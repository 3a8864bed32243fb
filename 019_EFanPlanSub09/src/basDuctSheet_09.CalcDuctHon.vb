' Chooses, for one grid row, how many pieces of each stock type to combine so that their summed
' length reaches the required length sngDlen at the lowest total price. The value of intCnt
' selects a hand-nested search with one loop per type, counting each type from zero up to its
' maximum in tblDaiMax. In the innermost loop, over type 0, the search stops at the first count
' that reaches the length. The running best price and the best counts live in the local array Tmp,
' and a tie on price goes to the combination with fewer pieces. In the three-type case, intBJSw =
' 1 first fixes a number of type-0 pieces and shortens sngDlen, which the caller also sees. The
' winning counts are then written into columns 0 to 14 of row intRow of frmDuctMitu.flexWork.
Option Strict Off
Option Explicit On
Partial Module basDuctSheet_09

    '------------------------------------------------------------------------------
    '   機能      : ダクト準備板体管径・長さの算出処理（本体）
    '
    '   返り値    : グリッドデータ
    '------------------------------------------------------------------------------
    Private Sub CalcDuctHon(ByRef intCnt As Short, ByRef sngDlen As Single,
                            ByRef intRow As Short, ByRef tblLen() As Single, ByRef tblTanka() As Integer, ByRef tblDaiMax() As Single, ByRef intBJSw As Short)

        ' The two-type search uses i as its loop counter for type 1. The three-type search uses it
        ' as the upper bound of the innermost loop. In the one-type search it stays 0 and is
        ' stored as the second count.
        Dim i As Integer
        ' This is the number of type-0 pieces fixed before the three-type search when intBJSw is
        ' 1; it is copied into Tmp(1) once that search ends. Assigning the Single maximum to this
        ' Integer rounds it to a whole number under Option Strict Off.
        Dim TmpDaiMax As Integer
        ' This holds the lowest total price recorded so far. It is declared Integer, so its
        ' comparisons with Tmp(0) are exact integer comparisons and no floating-point tolerance is
        ' involved.
        Dim sngMinTanka As Integer
        ' Tmp(0) holds the price of the combination under test. Tmp(1) to Tmp(15) hold the counts
        ' of the best combination, where Tmp(k) is the count of type k-1, read as tblLen(k-1) and
        ' tblTanka(k-1). These slots map to grid columns 0 to 14 at the end. Tmp(16) is only
        ' cleared.
        Dim Tmp(16) As Integer
        ' In VB.NET every name in this Dim list is an Integer, not only the last one. ia1 counts
        ' type 0, ia2 type 1, and so on up to ia15 for type 14, except in the one-type and
        ' two-type cases, where ia2 counts type 0.
        Dim ia1, ia2, ia3, ia4, ia5, ia6, ia7, ia8, ia9, ia10, ia11, ia12, ia13, ia14, ia15 As Integer

        ' Starting i at 0 matters in the one-type case, where i is never assigned but is still
        ' stored as the second count and used in the piece-total tie test.
        i = 0

        ' Every slot starts at 0, so grid columns for types beyond intCnt come out as 0. When no
        ' combination qualifies, every column does. ia1 is borrowed here as a plain counter and is
        ' reassigned by the searches.
        For ia1 = 0 To 16
            Tmp(ia1) = 0
        Next

        ' This is the starting ceiling for the best price: a combination is recorded only when its
        ' price is at most 10000000. If no combination within the maxima reaches sngDlen, or each
        ' qualifying one costs more, Tmp keeps its zeros.
        sngMinTanka = 10000000

        ' Dispatches on the number of stock types in use. Select Case matches by value, so the
        ' order of the cases in the source does not matter. A value outside 1 to 15, including 0
        ' or a negative count, matches no case and leaves the whole row at 0.
        Select Case intCnt

            ' With one type, the search only has to find the smallest count of type 0 whose total
            ' length reaches sngDlen.
            Case 1
                ' Counting up from 0 means the first count that reaches the length is the smallest
                ' one. Example: tblLen(0)=1000, sngDlen=2500 and tblDaiMax(0)=5 give 0, 1000 and
                ' 2000, all short, then 3000 at count 3. That count's price, 3×tblTanka(0), is
                ' evaluated. If even tblDaiMax(0) pieces fall short, the loop ends without
                ' recording anything.
                For ia2 = 0 To tblDaiMax(0)
                    '[ｶｯﾄ数の最大値で除算した長さの合計が規定長さを越えていれば採用(ダクト1本単位)]
                    If tblLen(0) * ia2 >= sngDlen Then
                        '単価計算
                        Tmp(0) = Int(tblTanka(0)) * ia2

                        '最低単価を求める
                        If sngMinTanka >= Tmp(0) Then

                            ' Only one candidate is evaluated in this case, so the equal-price
                            ' branch is reached only when that candidate's price is exactly the
                            ' starting ceiling of 10000000.
                            If sngMinTanka = Tmp(0) Then
                                ' This tie rule is shared by every case. At equal price, the
                                ' candidate replaces the stored combination only if the stored
                                ' piece total is strictly larger. Fewer pieces therefore win, and
                                ' at equal totals the combination met first in loop order is kept.
                                ' Example: stored counts 2 and 1 (3 pieces) against a candidate
                                ' with 0 and 2 (2 pieces) at the same price gives 3 > 2, so it is
                                ' replaced.
                                If Tmp(1) + Tmp(2) > ia2 + i Then
                                    sngMinTanka = Tmp(0)    '11/29追加
                                    ' Tmp(1) gets the type-0 count. Tmp(2) gets i, which is 0
                                    ' throughout the one-type case, so grid column 1 is always
                                    ' written as 0 here.
                                    Tmp(1) = ia2
                                    Tmp(2) = i
                                End If
                            Else
                                ' A strictly lower price always replaces the stored best, whatever
                                ' its piece count. Only equal prices fall back to the piece-count
                                ' test.
                                sngMinTanka = Tmp(0)

                                Tmp(1) = ia2

                                Tmp(2) = i
                            End If
                        End If

                        ' Exit For lies outside the price test, so the loop stops at the first
                        ' count that reaches the length even when that candidate was not recorded.
                        ' With non-negative prices, larger counts could only cost the same or
                        ' more.
                        Exit For
                    End If
                Next

            ' With two types, i counts type 1 in the outer loop and ia2 counts type 0 in the inner
            ' loop. The search tries tblDaiMax(1)+1 outer values, each paired with the fewest
            ' type-0 pieces that complete the length.
            Case 2
                ' i is the loop variable here, so after this case it keeps its final loop value.
                ' Nothing later in the method reads it again for this case.
                For i = 0 To tblDaiMax(1)
                    ' For each fixed type-1 count, the inner loop finds the smallest type-0 count
                    ' that reaches sngDlen. Example: with tblLen = 1000 and 1500 and sngDlen =
                    ' 3200, i = 0 needs ia2 = 4 (4000). i = 1 needs ia2 = 2 (1500+2000 = 3500), i
                    ' = 2 needs ia2 = 1 (4000), and i = 3 needs ia2 = 0 (4500).
                    For ia2 = 0 To tblDaiMax(0)
                        '1500mmの本数と1000mmの本数が規定長さを越えていれば採用
                        If tblLen(1) * i + tblLen(0) * ia2 >= sngDlen Then
                            '単価計算
                            Tmp(0) = Int(tblTanka(1)) * i + Int(tblTanka(0)) * ia2

                            '最低単価を求める
                            If sngMinTanka >= Tmp(0) Then
                                ' Continuing the example with prices 100 and 140, the four
                                ' candidates cost 400, 340, 380 and 420. The minimum moves from
                                ' the ceiling to 400 and then to 340, and it stays there because
                                ' the later prices are higher.
                                If sngMinTanka = Tmp(0) Then
                                    If Tmp(1) + Tmp(2) > ia2 + i Then
                                        sngMinTanka = Tmp(0)    '11/29追加
                                        ' Tmp(1) holds the type-0 count (ia2) and Tmp(2) the
                                        ' type-1 count (i), matching grid columns 0 and 1.
                                        Tmp(1) = ia2
                                        Tmp(2) = i
                                    End If
                                Else
                                        ' In the example, this branch runs for 400 and then for
                                        ' 340, so the row finally receives 2 in column 0 and 1 in
                                        ' column 1, and 0 elsewhere.
                                        sngMinTanka = Tmp(0)    '11/8 保留中
                                        Tmp(1) = ia2
                                        Tmp(2) = i
                                End If
                            End If

                            ' This leaves only the inner type-0 loop. The outer loop over i
                            ' carries on with the next type-1 count, so every type-1 count from 0
                            ' to its maximum is still examined.
                            Exit For
                        End If
                    Next
                Next


            ' With five types, the loops nest from type 4 on the outside to type 0 on the inside.
            ' The four outer loops visit every count combination of types 4 to 1, for a total of
            ' (tblDaiMax(4)+1)×(tblDaiMax(3)+1)×(tblDaiMax(2)+1)×(tblDaiMax(1)+1) passes. For
            ' example, maxima of 3 give 4^4 = 256 passes of the inner loop.
            Case 5
                For ia5 = 0 To tblDaiMax(4)
                    For ia4 = 0 To tblDaiMax(3)
                        For ia3 = 0 To tblDaiMax(2)
                            For ia2 = 0 To tblDaiMax(1)
                                ' The innermost loop over type 0 stops at the first count that
                                ' reaches the length. Each outer combination therefore contributes
                                ' at most one candidate: the one with the fewest type-0 pieces.
                                For ia1 = 0 To tblDaiMax(0)
                                    '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                    If tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                        '単価計算

                                        Tmp(0) = Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                        '最低単価を求める
                                        If sngMinTanka >= Tmp(0) Then
                                            ' At equal price, the stored total of Tmp(1) to Tmp(5)
                                            ' is compared with ia1+…+ia5, so a tie goes to the
                                            ' combination with fewer pieces across all five types.
                                            If sngMinTanka = Tmp(0) Then
                                                If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) > ia1 + ia2 + ia3 + ia4 + ia5 Then
                                                    sngMinTanka = Tmp(0)        '11/29追加
                                                    ' Tmp(1) to Tmp(5) receive the counts of types 0 to
                                                    ' 4 in order. Tmp(6) to Tmp(15) keep their initial
                                                    ' 0, so grid columns 5 to 14 are written as 0.
                                                    Tmp(1) = ia1
                                                    Tmp(2) = ia2
                                                    Tmp(3) = ia3
                                                    Tmp(4) = ia4
                                                    Tmp(5) = ia5
                                                End If
                                            Else
                                                ' A lower price replaces all five stored counts at
                                                ' once, so the stored counts always describe a
                                                ' single combination, never a mix of two.
                                                sngMinTanka = Tmp(0)    '11/8 保留中
                                                Tmp(1) = ia1
                                                Tmp(2) = ia2
                                                Tmp(3) = ia3
                                                Tmp(4) = ia4
                                                Tmp(5) = ia5
                                            End If
                                        End If

                                        ' Only the type-0 loop is left here. The loops over types
                                        ' 1 to 4 continue, so Exit For does not end the whole
                                        ' search.
                                        Exit For
                                    End If
                                Next

                            Next
                        Next
                    Next
                Next

            ' Four types use the same scheme with type 3 outermost. The three outer loops over
            ' types 3, 2 and 1 run (tblDaiMax(3)+1)×(tblDaiMax(2)+1)×(tblDaiMax(1)+1) times; for
            ' example, maxima of 4 give 5^3 = 125 inner searches.
            Case 4
                For ia4 = 0 To tblDaiMax(3)
                    For ia3 = 0 To tblDaiMax(2)
                        For ia2 = 0 To tblDaiMax(1)
                            ' Each loop bound is a Single converted to the Integer loop variable
                            ' and evaluated once on entry. A fractional maximum is therefore
                            ' rounded rather than truncated.
                            For ia1 = 0 To tblDaiMax(0)
                                '150,200,300,1000mmの本数が規定長さを越えていれば採用()
                                If tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                    '単価計算

                                    Tmp(0) = Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                    '最低単価を求める
                                    If sngMinTanka >= Tmp(0) Then
                                        ' Ties on price compare the total of four stored counts
                                        ' with ia1+ia2+ia3+ia4. Only a strictly smaller total
                                        ' replaces the stored combination.
                                        If sngMinTanka = Tmp(0) Then
                                            If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) > ia1 + ia2 + ia3 + ia4 Then
                                                sngMinTanka = Tmp(0)    '11/29追加

                                                ' Tmp(1) to Tmp(4) take the counts of types 0 to 3,
                                                ' which become grid columns 0 to 3. Columns 4 to 14
                                                ' are written as 0.
                                                Tmp(1) = ia1
                                                Tmp(2) = ia2
                                                Tmp(3) = ia3
                                                Tmp(4) = ia4
                                            End If
                                        Else
                                            ' A strictly cheaper combination is taken regardless
                                            ' of piece count; for example, a price of 900 with 6
                                            ' pieces replaces a price of 950 with 3 pieces.
                                            sngMinTanka = Tmp(0)        '11/8 保留中
                                            Tmp(1) = ia1
                                            Tmp(2) = ia2
                                            Tmp(3) = ia3
                                            Tmp(4) = ia4
                                        End If
                                    End If

                                    ' After this exit, the loop over type 1 advances and the
                                    ' type-0 search starts again from 0.
                                    Exit For
                                End If
                            Next

                        Next
                    Next
                Next

            ' Three types are the one case whose innermost bound is i rather than tblDaiMax(0).
            ' intBJSw therefore decides whether the search may choose a count for type 0 at all.
            Case 3
                ' When intBJSw is 1, a number of type-0 pieces is fixed in advance and their
                ' length is taken off sngDlen. The search then covers the remainder with types 1
                ' and 2 only.
                If intBJSw = 1 Then
                    '1000mmの個数計算
                    If tblDaiMax(0) <= 1 Then
                        ' With a maximum of 1 or less, that many pieces 0 are fixed.
                        TmpDaiMax = tblDaiMax(0)
                        ' With a maximum of 0 or 1, all of them are fixed. Example: tblDaiMax(0) =
                        ' 1, tblLen(0) = 1000 and sngDlen = 2600 leave 1600 to be covered by types
                        ' 1 and 2.
                        i = 0
                        ' sngDlen is passed ByRef, so this reduction persists in the caller's
                        ' variable after the method returns.
                        sngDlen = sngDlen - tblDaiMax(0) * tblLen(0)
                    Else
                        ' With a maximum above 1, one fewer than the maximum is fixed. Example:
                        ' tblDaiMax(0) = 3, tblLen(0) = 1000 and sngDlen = 4200 give TmpDaiMax =
                        ' 2, and 2200 is left for the search.
                        TmpDaiMax = tblDaiMax(0) - 1
                        ' i = 0 makes the innermost loop run only for ia1 = 0, so the search never
                        ' adds type-0 pieces on top of the fixed ones.
                        i = 0
                        '1000mmを引いた値で計算
                        sngDlen = sngDlen - (tblDaiMax(0) - 1) * tblLen(0)
                    End If
                Else
                    ' Without the switch, the innermost loop spans 0 to tblDaiMax(0), as in the
                    ' other cases. The Single maximum is rounded when it is stored in the Integer
                    ' i.
                    i = tblDaiMax(0)
                End If


                ' The outer loops cover types 2 and 1, and for each pair the innermost loop takes
                ' the smallest qualifying type-0 count. If the fixed pieces already cover the
                ' length, leaving sngDlen at zero or below, the first candidate (0, 0, 0)
                ' qualifies at price 0 and nothing cheaper can follow.
                For ia3 = 0 To tblDaiMax(2)
                    For ia2 = 0 To tblDaiMax(1)
                        '4000〜8000まではカットの必要がない

                        For ia1 = 0 To i
                            '1500と1000mmの本数が規定長さを越えていれば採用
                            If tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                ' The price counts only pieces chosen by the search. Under intBJSw
                                ' = 1, the fixed type-0 pieces add nothing to Tmp(0) or
                                ' sngMinTanka, so the comparison ranks the type-1 and type-2
                                ' choices alone.
                                Tmp(0) = Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                '最低単価を求める
                                If sngMinTanka >= Tmp(0) Then
                                    ' At equal price, the total of the three stored counts is
                                    ' compared with ia1+ia2+ia3. Under intBJSw = 1 both sides
                                    ' exclude the fixed pieces, because ia1 and the stored Tmp(1)
                                    ' stay 0 during the search.
                                    If sngMinTanka = Tmp(0) Then
                                        If Tmp(1) + Tmp(2) + Tmp(3) > ia1 + ia2 + ia3 Then
                                            sngMinTanka = Tmp(0)    '11/29
                                            ' Under intBJSw = 1, the 0 stored here in Tmp(1) is
                                            ' replaced by TmpDaiMax after the loops. In the 4200
                                            ' example, column 0 then shows 2, even if no pair of
                                            ' type-1 and type-2 counts reached the remaining
                                            ' length.
                                            Tmp(1) = ia1
                                            Tmp(2) = ia2
                                            Tmp(3) = ia3
                                        End If
                                    Else
                                        ' A strictly lower price replaces all three stored counts
                                        ' together.
                                        sngMinTanka = Tmp(0)    '11/8 保留中
                                        Tmp(1) = ia1
                                        Tmp(2) = ia2
                                        Tmp(3) = ia3
                                    End If
                                End If
                                ' Only the innermost loop ends. With i = 0 that loop has a single
                                ' pass anyway, so under intBJSw = 1 each pair of type-2 and type-1
                                ' counts is tested exactly once.
                                Exit For
                            End If
                        Next
                    Next
                Next

                '1000mmの計算を戻す
                If intBJSw = 1 Then Tmp(1) = TmpDaiMax

            ' Six types nest from type 5 outermost to type 0 innermost. The five outer loops
            ' multiply out quickly: maxima of 2 give 3^5 = 243 inner searches, each with up to
            ' three type-0 trials.
            Case 6

                For ia6 = 0 To tblDaiMax(5)
                    For ia5 = 0 To tblDaiMax(4)
                        For ia4 = 0 To tblDaiMax(3)
                            For ia3 = 0 To tblDaiMax(2)
                                For ia2 = 0 To tblDaiMax(1)
                                    ' The first type-0 count whose addition reaches sngDlen ends
                                    ' this loop. Lengths are summed in Single precision, which is
                                    ' exact for whole-number totals below 16,777,216.
                                    For ia1 = 0 To tblDaiMax(0)
                                        '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                        If tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                            '単価計算

                                            Tmp(0) = Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                            '最低単価を求める
                                            If sngMinTanka >= Tmp(0) Then

                                                ' A tie on price is settled by comparing six-count
                                                ' piece totals, where only a strictly smaller
                                                ' candidate total wins.
                                                If sngMinTanka = Tmp(0) Then
                                                    If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 Then
                                                        sngMinTanka = Tmp(0)    '11/29追加
                                                        ' Tmp(1) to Tmp(6) store the counts of types 0 to 5.
                                                        ' Grid columns 6 to 14 therefore stay 0 for this
                                                        ' case.
                                                        Tmp(1) = ia1
                                                        Tmp(2) = ia2
                                                        Tmp(3) = ia3
                                                        Tmp(4) = ia4
                                                        Tmp(5) = ia5
                                                        Tmp(6) = ia6
                                                    End If
                                                Else
                                                    ' A cheaper price replaces the six stored counts at
                                                    ' once, and the new price becomes the bar for later
                                                    ' candidates.
                                                    sngMinTanka = Tmp(0)
                                                    Tmp(1) = ia1
                                                    Tmp(2) = ia2
                                                    Tmp(3) = ia3
                                                    Tmp(4) = ia4
                                                    Tmp(5) = ia5
                                                    Tmp(6) = ia6
                                                End If
                                            End If

                                            ' Exit For leaves only the type-0 loop, so all 243
                                            ' outer combinations in the example above are still
                                            ' visited.
                                            Exit For
                                        End If
                                    Next

                                Next
                            Next
                        Next
                    Next
                Next

            ' Seven types use the same scheme with type 6 outermost. Maxima of 2 give 3^6 = 729
            ' combinations of the six outer loops, and the running time grows by a factor of
            ' (max+1) for each type added.
            Case 7
                For ia7 = 0 To tblDaiMax(6)
                    For ia6 = 0 To tblDaiMax(5)
                        For ia5 = 0 To tblDaiMax(4)
                            For ia4 = 0 To tblDaiMax(3)
                                For ia3 = 0 To tblDaiMax(2)
                                    For ia2 = 0 To tblDaiMax(1)
                                        ' The inner loop over type 0 adds tblLen(0) per step and
                                        ' stops at the first count that meets the remaining
                                        ' requirement.
                                        For ia1 = 0 To tblDaiMax(0)
                                            '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                            If tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                '単価計算

                                                Tmp(0) = Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                '最低単価を求める
                                                If sngMinTanka >= Tmp(0) Then

                                                    ' Prices are Integer sums of Int(tblTanka(k)) ×
                                                    ' count. Int leaves an Integer price unchanged, and
                                                    ' with default overflow checking a sum beyond the
                                                    ' Integer range raises an OverflowException rather
                                                    ' than wrapping.
                                                    If sngMinTanka = Tmp(0) Then
                                                        If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 Then
                                                            sngMinTanka = Tmp(0)    '11/29追加

                                                            ' Counts for types 0 to 6 go to Tmp(1) to Tmp(7),
                                                            ' that is grid columns 0 to 6. Columns 7 to 14
                                                            ' remain 0.
                                                            Tmp(1) = ia1
                                                            Tmp(2) = ia2
                                                            Tmp(3) = ia3
                                                            Tmp(4) = ia4
                                                            Tmp(5) = ia5
                                                            Tmp(6) = ia6
                                                            Tmp(7) = ia7
                                                        End If
                                                    Else
                                                        ' With a strictly lower price, this combination
                                                        ' becomes the best regardless of its piece count.
                                                        sngMinTanka = Tmp(0)
                                                        Tmp(1) = ia1
                                                        Tmp(2) = ia2
                                                        Tmp(3) = ia3
                                                        Tmp(4) = ia4
                                                        Tmp(5) = ia5
                                                        Tmp(6) = ia6
                                                        Tmp(7) = ia7

                                                    End If
                                                End If

                                                ' The exit is taken whether or not the candidate was
                                                ' recorded, and the enclosing loop over type 1
                                                ' continues.
                                                Exit For
                                            End If
                                        Next

                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Eight types nest from type 7 outermost. With maxima of 2, the seven outer loops run
            ' 3^7 = 2187 times.
            Case 8
                For ia8 = 0 To tblDaiMax(7)
                    For ia7 = 0 To tblDaiMax(6)
                        For ia6 = 0 To tblDaiMax(5)
                            For ia5 = 0 To tblDaiMax(4)
                                For ia4 = 0 To tblDaiMax(3)
                                    For ia3 = 0 To tblDaiMax(2)
                                        For ia2 = 0 To tblDaiMax(1)
                                            For ia1 = 0 To tblDaiMax(0)
                                                '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                If tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                    '単価計算
                                                    Tmp(0) = Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                    '最低単価を求める
                                                    If sngMinTanka >= Tmp(0) Then

                                                        If sngMinTanka = Tmp(0) Then
                                                            ' At equal price, the stored eight counts are summed
                                                            ' and compared with ia1+…+ia8, so the combination
                                                            ' with fewer pieces is kept.
                                                            If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 Then
                                                                sngMinTanka = Tmp(0)    '11/29追加
                                                                ' Tmp(1) to Tmp(8) hold the counts of types 0 to 7,
                                                                ' which become grid columns 0 to 7. Columns 8 to 14
                                                                ' are written as 0.
                                                                Tmp(1) = ia1
                                                                Tmp(2) = ia2
                                                                Tmp(3) = ia3
                                                                Tmp(4) = ia4
                                                                Tmp(5) = ia5
                                                                Tmp(6) = ia6
                                                                Tmp(7) = ia7
                                                                Tmp(8) = ia8
                                                            End If
                                                        Else
                                                            ' A lower price overwrites all eight stored counts.
                                                            sngMinTanka = Tmp(0)
                                                            Tmp(1) = ia1
                                                            Tmp(2) = ia2
                                                            Tmp(3) = ia3
                                                            Tmp(4) = ia4
                                                            Tmp(5) = ia5
                                                            Tmp(6) = ia6
                                                            Tmp(7) = ia7
                                                            Tmp(8) = ia8
                                                        End If
                                                    End If

                                                    ' Only the type-0 loop ends here; the seven
                                                    ' enclosing loops continue unaffected.
                                                    Exit For
                                                End If
                                            Next

                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Nine types nest from type 8 outermost. Maxima of 2 give 3^8 = 6561 outer
            ' combinations.
            Case 9
                For ia9 = 0 To tblDaiMax(8)
                    For ia8 = 0 To tblDaiMax(7)
                        For ia7 = 0 To tblDaiMax(6)
                            For ia6 = 0 To tblDaiMax(5)
                                For ia5 = 0 To tblDaiMax(4)
                                    For ia4 = 0 To tblDaiMax(3)
                                        For ia3 = 0 To tblDaiMax(2)
                                            For ia2 = 0 To tblDaiMax(1)
                                                ' For each outer combination, the count of type 0
                                                ' rises from 0 until the summed length first reaches
                                                ' sngDlen or the maximum runs out.
                                                For ia1 = 0 To tblDaiMax(0)
                                                    '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                    If tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                        '単価計算

                                                        Tmp(0) = Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                        '最低単価を求める
                                                        If sngMinTanka >= Tmp(0) Then
                                                            ' Ties compare nine-count piece totals, and the
                                                            ' stored combination stays unless the candidate uses
                                                            ' strictly fewer pieces.
                                                            If sngMinTanka = Tmp(0) Then
                                                                If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 Then
                                                                    sngMinTanka = Tmp(0)    '11/29追加
                                                                    ' Tmp(1) to Tmp(9) get the counts of types 0 to 8,
                                                                    ' so grid columns 9 to 14 stay 0.
                                                                    Tmp(1) = ia1
                                                                    Tmp(2) = ia2
                                                                    Tmp(3) = ia3
                                                                    Tmp(4) = ia4
                                                                    Tmp(5) = ia5
                                                                    Tmp(6) = ia6
                                                                    Tmp(7) = ia7
                                                                    Tmp(8) = ia8
                                                                    Tmp(9) = ia9
                                                                End If
                                                            Else
                                                                ' A strictly cheaper candidate replaces all nine
                                                                ' counts at once.
                                                                sngMinTanka = Tmp(0)
                                                                Tmp(1) = ia1
                                                                Tmp(2) = ia2
                                                                Tmp(3) = ia3
                                                                Tmp(4) = ia4
                                                                Tmp(5) = ia5
                                                                Tmp(6) = ia6
                                                                Tmp(7) = ia7
                                                                Tmp(8) = ia8
                                                                Tmp(9) = ia9
                                                            End If
                                                        End If

                                                        ' This leaves the type-0 loop only; the search then
                                                        ' moves on to the next count of type 1.
                                                        Exit For
                                                    End If
                                                Next

                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Ten types nest from type 9 outermost. Maxima of 2 give 3^9 = 19683 outer
            ' combinations.
            Case 10
                For ia10 = 0 To tblDaiMax(9)
                    For ia9 = 0 To tblDaiMax(8)
                        For ia8 = 0 To tblDaiMax(7)
                            For ia7 = 0 To tblDaiMax(6)
                                For ia6 = 0 To tblDaiMax(5)
                                    For ia5 = 0 To tblDaiMax(4)
                                        For ia4 = 0 To tblDaiMax(3)
                                            For ia3 = 0 To tblDaiMax(2)
                                                For ia2 = 0 To tblDaiMax(1)
                                                    ' This is the same innermost early-exit search over
                                                    ' type 0, with tblDaiMax(0) as its bound.
                                                    For ia1 = 0 To tblDaiMax(0)
                                                        '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                        If tblLen(9) * ia10 + tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                            '単価計算

                                                            Tmp(0) = Int(tblTanka(9)) * ia10 + Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                            '最低単価を求める
                                                            If sngMinTanka >= Tmp(0) Then
                                                                ' At equal price, the ten stored counts are summed
                                                                ' and compared with the candidate's total, and the
                                                                ' candidate needs a strictly smaller total to win.
                                                                If sngMinTanka = Tmp(0) Then
                                                                    If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) + Tmp(10) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 + ia10 Then
                                                                        sngMinTanka = Tmp(0)    '11/29追加
                                                                        ' Tmp(1) to Tmp(10) take the counts of types 0 to 9,
                                                                        ' so grid columns 10 to 14 remain 0.
                                                                        Tmp(1) = ia1
                                                                        Tmp(2) = ia2
                                                                        Tmp(3) = ia3
                                                                        Tmp(4) = ia4
                                                                        Tmp(5) = ia5
                                                                        Tmp(6) = ia6
                                                                        Tmp(7) = ia7
                                                                        Tmp(8) = ia8
                                                                        Tmp(9) = ia9
                                                                        Tmp(10) = ia10
                                                                    End If
                                                                Else
                                                                    ' A lower price stores the new counts and price
                                                                    ' together, keeping Tmp and sngMinTanka consistent.
                                                                    sngMinTanka = Tmp(0)
                                                                    Tmp(1) = ia1
                                                                    Tmp(2) = ia2
                                                                    Tmp(3) = ia3
                                                                    Tmp(4) = ia4
                                                                    Tmp(5) = ia5
                                                                    Tmp(6) = ia6
                                                                    Tmp(7) = ia7
                                                                    Tmp(8) = ia8
                                                                    Tmp(9) = ia9
                                                                    Tmp(10) = ia10
                                                                End If
                                                            End If

                                                            ' Only the type-0 loop is exited; the nine enclosing
                                                            ' loops continue.
                                                            Exit For
                                                        End If
                                                    Next

                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Eleven types nest from type 10 outermost. Maxima of 2 give 3^10 = 59049 outer
            ' combinations.
            Case 11
                For ia11 = 0 To tblDaiMax(10)
                    For ia10 = 0 To tblDaiMax(9)
                        For ia9 = 0 To tblDaiMax(8)
                            For ia8 = 0 To tblDaiMax(7)
                                For ia7 = 0 To tblDaiMax(6)
                                    For ia6 = 0 To tblDaiMax(5)
                                        For ia5 = 0 To tblDaiMax(4)
                                            For ia4 = 0 To tblDaiMax(3)
                                                For ia3 = 0 To tblDaiMax(2)
                                                    For ia2 = 0 To tblDaiMax(1)
                                                        ' The type-0 count grows until the length condition
                                                        ' holds, and that smallest qualifying count is the
                                                        ' only one priced for this outer combination.
                                                        For ia1 = 0 To tblDaiMax(0)
                                                            '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                            If tblLen(10) * ia11 + tblLen(9) * ia10 + tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                                '単価計算

                                                                Tmp(0) = Int(tblTanka(10)) * ia11 + Int(tblTanka(9)) * ia10 + Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                                '最低単価を求める
                                                                If sngMinTanka >= Tmp(0) Then
                                                                    ' Ties on price are decided by the total of eleven
                                                                    ' counts, with fewer pieces winning.
                                                                    If sngMinTanka = Tmp(0) Then
                                                                        If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) + Tmp(10) + Tmp(11) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 + ia10 + ia11 Then
                                                                            sngMinTanka = Tmp(0)    '11/29追加
                                                                            ' Tmp(1) to Tmp(11) receive the counts of types 0 to
                                                                            ' 10, so grid columns 11 to 14 remain 0.
                                                                            Tmp(1) = ia1
                                                                            Tmp(2) = ia2
                                                                            Tmp(3) = ia3
                                                                            Tmp(4) = ia4
                                                                            Tmp(5) = ia5
                                                                            Tmp(6) = ia6
                                                                            Tmp(7) = ia7
                                                                            Tmp(8) = ia8
                                                                            Tmp(9) = ia9
                                                                            Tmp(10) = ia10
                                                                            Tmp(11) = ia11
                                                                        End If
                                                                    Else
                                                                        ' A strictly lower price always replaces the stored
                                                                        ' eleven counts.
                                                                        sngMinTanka = Tmp(0)
                                                                        Tmp(1) = ia1
                                                                        Tmp(2) = ia2
                                                                        Tmp(3) = ia3
                                                                        Tmp(4) = ia4
                                                                        Tmp(5) = ia5
                                                                        Tmp(6) = ia6
                                                                        Tmp(7) = ia7
                                                                        Tmp(8) = ia8
                                                                        Tmp(9) = ia9
                                                                        Tmp(10) = ia10
                                                                        Tmp(11) = ia11
                                                                    End If
                                                                End If

                                                                ' Exit For leaves the type-0 loop only, and the ten
                                                                ' enclosing loops keep enumerating.
                                                                Exit For
                                                            End If
                                                        Next

                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Twelve types nest from type 11 outermost. Maxima of 2 give 3^11 = 177147 outer
            ' combinations.
            Case 12
                For ia12 = 0 To tblDaiMax(11)
                    For ia11 = 0 To tblDaiMax(10)
                        For ia10 = 0 To tblDaiMax(9)
                            For ia9 = 0 To tblDaiMax(8)
                                For ia8 = 0 To tblDaiMax(7)
                                    For ia7 = 0 To tblDaiMax(6)
                                        For ia6 = 0 To tblDaiMax(5)
                                            For ia5 = 0 To tblDaiMax(4)
                                                For ia4 = 0 To tblDaiMax(3)
                                                    For ia3 = 0 To tblDaiMax(2)
                                                        For ia2 = 0 To tblDaiMax(1)
                                                            ' As in every case, the innermost loop is over type
                                                            ' 0 and stops at its first qualifying count.
                                                            For ia1 = 0 To tblDaiMax(0)
                                                                '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                                If tblLen(11) * ia12 + tblLen(10) * ia11 + tblLen(9) * ia10 + tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                                    '単価計算

                                                                    Tmp(0) = Int(tblTanka(11)) * ia12 + Int(tblTanka(10)) * ia11 + Int(tblTanka(9)) * ia10 + Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                                    '最低単価を求める
                                                                    If sngMinTanka >= Tmp(0) Then
                                                                        ' Ties compare twelve-count totals, and a strictly
                                                                        ' smaller candidate total replaces the stored
                                                                        ' combination.
                                                                        If sngMinTanka = Tmp(0) Then
                                                                            If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) + Tmp(10) + Tmp(11) + Tmp(12) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 + ia10 + ia11 + ia12 Then
                                                                                sngMinTanka = Tmp(0)    '11/29追加
                                                                                ' Tmp(1) to Tmp(12) store the counts of types 0 to
                                                                                ' 11, and grid columns 12 to 14 stay 0.
                                                                                Tmp(1) = ia1
                                                                                Tmp(2) = ia2
                                                                                Tmp(3) = ia3
                                                                                Tmp(4) = ia4
                                                                                Tmp(5) = ia5
                                                                                Tmp(6) = ia6
                                                                                Tmp(7) = ia7
                                                                                Tmp(8) = ia8
                                                                                Tmp(9) = ia9
                                                                                Tmp(10) = ia10
                                                                                Tmp(11) = ia11
                                                                                Tmp(12) = ia12
                                                                            End If
                                                                        Else
                                                                            ' A cheaper combination replaces all twelve counts.
                                                                            sngMinTanka = Tmp(0)
                                                                            Tmp(1) = ia1
                                                                            Tmp(2) = ia2
                                                                            Tmp(3) = ia3
                                                                            Tmp(4) = ia4
                                                                            Tmp(5) = ia5
                                                                            Tmp(6) = ia6
                                                                            Tmp(7) = ia7
                                                                            Tmp(8) = ia8
                                                                            Tmp(9) = ia9
                                                                            Tmp(10) = ia10
                                                                            Tmp(11) = ia11
                                                                            Tmp(12) = ia12
                                                                        End If
                                                                    End If

                                                                    ' Only the type-0 loop ends here.
                                                                    Exit For
                                                                End If
                                                            Next

                                                        Next
                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Thirteen types nest from type 12 outermost. Maxima of 2 give 3^12 = 531441 outer
            ' combinations, and the search time grows threefold with each additional type at that
            ' maximum.
            Case 13
                For ia13 = 0 To tblDaiMax(12)
                    For ia12 = 0 To tblDaiMax(11)
                        For ia11 = 0 To tblDaiMax(10)
                            For ia10 = 0 To tblDaiMax(9)
                                For ia9 = 0 To tblDaiMax(8)
                                    For ia8 = 0 To tblDaiMax(7)
                                        For ia7 = 0 To tblDaiMax(6)
                                            For ia6 = 0 To tblDaiMax(5)
                                                For ia5 = 0 To tblDaiMax(4)
                                                    For ia4 = 0 To tblDaiMax(3)
                                                        For ia3 = 0 To tblDaiMax(2)
                                                            For ia2 = 0 To tblDaiMax(1)
                                                                ' The smallest type-0 count that reaches sngDlen is
                                                                ' the only one priced for each outer combination.
                                                                For ia1 = 0 To tblDaiMax(0)
                                                                    '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                                    If tblLen(12) * ia13 + tblLen(11) * ia12 + tblLen(10) * ia11 + tblLen(9) * ia10 + tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                                        '単価計算

                                                                        Tmp(0) = Int(tblTanka(12)) * ia13 + Int(tblTanka(11)) * ia12 + Int(tblTanka(10)) * ia11 + Int(tblTanka(9)) * ia10 + Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                                        '最低単価を求める
                                                                        If sngMinTanka >= Tmp(0) Then
                                                                            ' Equal prices are resolved by comparing
                                                                            ' thirteen-count piece totals.
                                                                            If sngMinTanka = Tmp(0) Then
                                                                                If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) + Tmp(10) + Tmp(11) + Tmp(12) + Tmp(13) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 + ia10 + ia11 + ia12 + ia13 Then
                                                                                    sngMinTanka = Tmp(0)    '11/29追加
                                                                                    ' Tmp(1) to Tmp(13) take the counts of types 0 to
                                                                                    ' 12, and grid columns 13 and 14 stay 0.
                                                                                    Tmp(1) = ia1
                                                                                    Tmp(2) = ia2
                                                                                    Tmp(3) = ia3
                                                                                    Tmp(4) = ia4
                                                                                    Tmp(5) = ia5
                                                                                    Tmp(6) = ia6
                                                                                    Tmp(7) = ia7
                                                                                    Tmp(8) = ia8
                                                                                    Tmp(9) = ia9
                                                                                    Tmp(10) = ia10
                                                                                    Tmp(11) = ia11
                                                                                    Tmp(12) = ia12
                                                                                    Tmp(13) = ia13
                                                                                End If
                                                                            Else
                                                                                ' A strictly lower price replaces the thirteen
                                                                                ' stored counts.
                                                                                sngMinTanka = Tmp(0)
                                                                                Tmp(1) = ia1
                                                                                Tmp(2) = ia2
                                                                                Tmp(3) = ia3
                                                                                Tmp(4) = ia4
                                                                                Tmp(5) = ia5
                                                                                Tmp(6) = ia6
                                                                                Tmp(7) = ia7
                                                                                Tmp(8) = ia8
                                                                                Tmp(9) = ia9
                                                                                Tmp(10) = ia10
                                                                                Tmp(11) = ia11
                                                                                Tmp(12) = ia12
                                                                                Tmp(13) = ia13
                                                                            End If
                                                                        End If

                                                                        ' This leaves only the type-0 loop; the enclosing
                                                                        ' twelve loops go on.
                                                                        Exit For
                                                                    End If
                                                                Next

                                                            Next
                                                        Next
                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Fourteen types nest from type 13 outermost. Maxima of 2 give 3^13 = 1594323 outer
            ' combinations.
            Case 14
                For ia14 = 0 To tblDaiMax(13)
                    For ia13 = 0 To tblDaiMax(12)
                        For ia12 = 0 To tblDaiMax(11)
                            For ia11 = 0 To tblDaiMax(10)
                                For ia10 = 0 To tblDaiMax(9)
                                    For ia9 = 0 To tblDaiMax(8)
                                        For ia8 = 0 To tblDaiMax(7)
                                            For ia7 = 0 To tblDaiMax(6)
                                                For ia6 = 0 To tblDaiMax(5)
                                                    For ia5 = 0 To tblDaiMax(4)
                                                        For ia4 = 0 To tblDaiMax(3)
                                                            For ia3 = 0 To tblDaiMax(2)
                                                                For ia2 = 0 To tblDaiMax(1)
                                                                    ' Each pass of this loop adds one more type-0 piece
                                                                    ' until the length condition is met or tblDaiMax(0)
                                                                    ' is exceeded.
                                                                    For ia1 = 0 To tblDaiMax(0)
                                                                        '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                                        If tblLen(13) * ia14 + tblLen(12) * ia13 + tblLen(11) * ia12 + tblLen(10) * ia11 + tblLen(9) * ia10 + tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                                            '単価計算

                                                                            Tmp(0) = Int(tblTanka(13)) * ia14 + Int(tblTanka(12)) * ia13 + Int(tblTanka(11)) * ia12 + Int(tblTanka(10)) * ia11 + Int(tblTanka(9)) * ia10 + Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                                            '最低単価を求める
                                                                            If sngMinTanka >= Tmp(0) Then
                                                                                ' At equal price, the fourteen stored counts are
                                                                                ' summed for the fewer-pieces test.
                                                                                If sngMinTanka = Tmp(0) Then
                                                                                    If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) + Tmp(10) + Tmp(11) + Tmp(12) + Tmp(13) + Tmp(14) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 + ia10 + ia11 + ia12 + ia13 + ia14 Then
                                                                                        sngMinTanka = Tmp(0)    '11/29追加
                                                                                        ' Tmp(1) to Tmp(14) receive the counts of types 0 to
                                                                                        ' 13, and only grid column 14 remains 0.
                                                                                        Tmp(1) = ia1
                                                                                        Tmp(2) = ia2
                                                                                        Tmp(3) = ia3
                                                                                        Tmp(4) = ia4
                                                                                        Tmp(5) = ia5
                                                                                        Tmp(6) = ia6
                                                                                        Tmp(7) = ia7
                                                                                        Tmp(8) = ia8
                                                                                        Tmp(9) = ia9
                                                                                        Tmp(10) = ia10
                                                                                        Tmp(11) = ia11
                                                                                        Tmp(12) = ia12
                                                                                        Tmp(13) = ia13
                                                                                        Tmp(14) = ia14
                                                                                    End If
                                                                                Else
                                                                                    ' A lower price replaces all fourteen counts at
                                                                                    ' once.
                                                                                    sngMinTanka = Tmp(0)
                                                                                    Tmp(1) = ia1
                                                                                    Tmp(2) = ia2
                                                                                    Tmp(3) = ia3
                                                                                    Tmp(4) = ia4
                                                                                    Tmp(5) = ia5
                                                                                    Tmp(6) = ia6
                                                                                    Tmp(7) = ia7
                                                                                    Tmp(8) = ia8
                                                                                    Tmp(9) = ia9
                                                                                    Tmp(10) = ia10
                                                                                    Tmp(11) = ia11
                                                                                    Tmp(12) = ia12
                                                                                    Tmp(13) = ia13
                                                                                    Tmp(14) = ia14
                                                                                End If
                                                                            End If

                                                                            ' Exit For leaves the type-0 loop only.
                                                                            Exit For
                                                                        End If
                                                                    Next

                                                                Next
                                                            Next
                                                        Next
                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next

            ' Fifteen types, the largest case, fill every result slot from Tmp(1) to Tmp(15).
            ' Maxima of 2 already give 3^14 = 4782969 outer combinations, so the running time
            ' depends heavily on tblDaiMax.
            Case 15
                For ia15 = 0 To tblDaiMax(14)
                    For ia14 = 0 To tblDaiMax(13)
                        For ia13 = 0 To tblDaiMax(12)
                            For ia12 = 0 To tblDaiMax(11)
                                For ia11 = 0 To tblDaiMax(10)
                                    For ia10 = 0 To tblDaiMax(9)
                                        For ia9 = 0 To tblDaiMax(8)
                                            For ia8 = 0 To tblDaiMax(7)
                                                For ia7 = 0 To tblDaiMax(6)
                                                    For ia6 = 0 To tblDaiMax(5)
                                                        For ia5 = 0 To tblDaiMax(4)
                                                            For ia4 = 0 To tblDaiMax(3)
                                                                For ia3 = 0 To tblDaiMax(2)
                                                                    For ia2 = 0 To tblDaiMax(1)
                                                                        ' The innermost type-0 loop uses the same early-exit
                                                                        ' rule as every other case.
                                                                        For ia1 = 0 To tblDaiMax(0)
                                                                            '150,200,300,500,1000mmの本数が規定長さを越えていれば採用()
                                                                            If tblLen(14) * ia15 + tblLen(13) * ia14 + tblLen(12) * ia13 + tblLen(11) * ia12 + tblLen(10) * ia11 + tblLen(9) * ia10 + tblLen(8) * ia9 + tblLen(7) * ia8 + tblLen(6) * ia7 + tblLen(5) * ia6 + tblLen(4) * ia5 + tblLen(3) * ia4 + tblLen(2) * ia3 + tblLen(1) * ia2 + tblLen(0) * ia1 >= sngDlen Then
                                                                                '単価計算

                                                                                Tmp(0) = Int(tblTanka(14)) * ia15 + Int(tblTanka(13)) * ia14 + Int(tblTanka(12)) * ia13 + Int(tblTanka(11)) * ia12 + Int(tblTanka(10)) * ia11 + Int(tblTanka(9)) * ia10 + Int(tblTanka(8)) * ia9 + Int(tblTanka(7)) * ia8 + Int(tblTanka(6)) * ia7 + Int(tblTanka(5)) * ia6 + Int(tblTanka(4)) * ia5 + Int(tblTanka(3)) * ia4 + Int(tblTanka(2)) * ia3 + Int(tblTanka(1)) * ia2 + Int(tblTanka(0)) * ia1

                                                                                '最低単価を求める
                                                                                If sngMinTanka >= Tmp(0) Then
                                                                                    ' A tie on price is decided by the total of all
                                                                                    ' fifteen counts, where a strictly smaller candidate
                                                                                    ' total wins.
                                                                                    If sngMinTanka = Tmp(0) Then
                                                                                        If Tmp(1) + Tmp(2) + Tmp(3) + Tmp(4) + Tmp(5) + Tmp(6) + Tmp(7) + Tmp(8) + Tmp(9) + Tmp(10) + Tmp(11) + Tmp(12) + Tmp(13) + Tmp(14) + Tmp(15) > ia1 + ia2 + ia3 + ia4 + ia5 + ia6 + ia7 + ia8 + ia9 + ia10 + ia11 + ia12 + ia13 + ia14 + ia15 Then
                                                                                            sngMinTanka = Tmp(0)    '11/29追加
                                                                                            ' Tmp(1) to Tmp(15) store the counts of types 0 to
                                                                                            ' 14, which cover grid columns 0 to 14 with no
                                                                                            ' zero-filled columns left.
                                                                                            Tmp(1) = ia1
                                                                                            Tmp(2) = ia2
                                                                                            Tmp(3) = ia3
                                                                                            Tmp(4) = ia4
                                                                                            Tmp(5) = ia5
                                                                                            Tmp(6) = ia6
                                                                                            Tmp(7) = ia7
                                                                                            Tmp(8) = ia8
                                                                                            Tmp(9) = ia9
                                                                                            Tmp(10) = ia10
                                                                                            Tmp(11) = ia11
                                                                                            Tmp(12) = ia12
                                                                                            Tmp(13) = ia13
                                                                                            Tmp(14) = ia14
                                                                                            Tmp(15) = ia15
                                                                                        End If
                                                                                    Else
                                                                                        ' A strictly lower price replaces all fifteen
                                                                                        ' counts.
                                                                                        sngMinTanka = Tmp(0)
                                                                                        Tmp(1) = ia1
                                                                                        Tmp(2) = ia2
                                                                                        Tmp(3) = ia3
                                                                                        Tmp(4) = ia4
                                                                                        Tmp(5) = ia5
                                                                                        Tmp(6) = ia6
                                                                                        Tmp(7) = ia7
                                                                                        Tmp(8) = ia8
                                                                                        Tmp(9) = ia9
                                                                                        Tmp(10) = ia10
                                                                                        Tmp(11) = ia11
                                                                                        Tmp(12) = ia12
                                                                                        Tmp(13) = ia13
                                                                                        Tmp(14) = ia14
                                                                                        Tmp(15) = ia15
                                                                                    End If
                                                                                End If

                                                                                ' Only the type-0 loop is left; the fourteen
                                                                                ' enclosing loops continue to the end.
                                                                                Exit For
                                                                            End If
                                                                        Next

                                                                    Next
                                                                Next
                                                            Next
                                                        Next
                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next


        End Select

        'データ格納
        frmDuctMitu.flexWork.Item(intRow, 0) = Tmp(1)   '<<1>>
        ' Together with the column-0 write above it, column c of row intRow receives Tmp(c+1), the
        ' count of type c. Neither the winning price (Tmp(0) or sngMinTanka) nor Tmp(16) is
        ' written. The caller therefore gets only counts, plus the shortened sngDlen in the
        ' three-type case with intBJSw = 1.
        frmDuctMitu.flexWork.Item(intRow, 1) = Tmp(2)   '<<2>>
        frmDuctMitu.flexWork.Item(intRow, 2) = Tmp(3)   '<<3>>
        frmDuctMitu.flexWork.Item(intRow, 3) = Tmp(4)   '<<4>>
        frmDuctMitu.flexWork.Item(intRow, 4) = Tmp(5)   '<<5>>
        frmDuctMitu.flexWork.Item(intRow, 5) = Tmp(6)   '<<6>>
        frmDuctMitu.flexWork.Item(intRow, 6) = Tmp(7)   '<<7>>
        frmDuctMitu.flexWork.Item(intRow, 7) = Tmp(8)   '<<8>>
        frmDuctMitu.flexWork.Item(intRow, 8) = Tmp(9)   '<<9>>
        frmDuctMitu.flexWork.Item(intRow, 9) = Tmp(10)  '<<10>>
        frmDuctMitu.flexWork.Item(intRow, 10) = Tmp(11) '<<11>>
        frmDuctMitu.flexWork.Item(intRow, 11) = Tmp(12) '<<12>>
        frmDuctMitu.flexWork.Item(intRow, 12) = Tmp(13) '<<13>>
        frmDuctMitu.flexWork.Item(intRow, 13) = Tmp(14) '<<14>>
        ' Column 14 is the last one written, and it can be non-zero only in the fifteen-type case.
        frmDuctMitu.flexWork.Item(intRow, 14) = Tmp(15) '<<15>>
    End Sub

End Module
