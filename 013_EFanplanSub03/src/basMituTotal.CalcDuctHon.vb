' Finds how many pieces of each size to use for one grid row by brute force. For intCnt sizes it
' nests intCnt loops over the allowed counts and prices each mix whose total length reaches the
' required length. It keeps the cheapest mix, and on an equal price it keeps the one with fewer
' pieces. The result stays in a local array until the search ends, and is then written as 15
' counts into one row of the work grid on frmDuctMitu. Every parameter is passed ByRef, but only
' sngDlen is assigned, and only in the three-size case with intBJSw equal to 1, which is the only
' place intBJSw is read.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basMituTotal
	
	''' <summary>
	''' Tries every mix of piece counts for the first intCnt sizes, each count running from 0 to
	''' CInt(tblDaiMax(k)), and keeps the cheapest mix whose total length reaches sngDlen. tblLen,
	''' tblTanka and tblDaiMax must each hold at least intCnt entries. An intCnt outside 1 to 15
	''' matches no Case, so the row gets all zeros. When no mix reaches the length, the row also
	''' gets all zeros.
	''' </summary>
	Private Sub CalcDuctHon(ByRef intCnt As Short, ByRef sngDlen As Single, ByRef intRow As Short, ByRef tblLen() As Single, ByRef tblTanka() As Integer, ByRef tblDaiMax() As Single, ByRef intBJSw As Short)
		' Best price found so far. Despite its prefix it is declared Integer, so the price
		' comparisons and the equal-price test below are exact integer comparisons with no
		' rounding.
		Dim sngTmpTotal As Integer
		Dim intMax As Integer
		' Fixed count of size 0 in the three-size case under switch 1. It is written to slot 1
		' only after that search ends.
		Dim intTmp As Integer
		' Upper bound of the innermost loop in the three-size case. It is 0 under switch 1, so
		' size 0 is not searched, and the rounded size-0 maximum otherwise.
		Dim intTmp1 As Integer
		' One counter per nesting level. In a case with n sizes, i1 drives the outermost loop and
		' counts size n - 1, while the counter numbered n drives the innermost loop and counts
		' size 0. i1 is also the index of the clearing loop, which leaves it at 17.
		Dim i1 As Integer
		Dim i2 As Integer
		Dim i3 As Integer
		Dim i4 As Integer
		Dim i5 As Integer
		Dim i6 As Integer
		Dim i7 As Integer
		Dim i8 As Integer
		Dim i9 As Integer
		Dim i10 As Integer
		Dim i11 As Integer
		Dim i12 As Integer
		Dim i13 As Integer
		Dim i14 As Integer
		Dim i15 As Integer
		
		' Slot 0 is scratch for the price of the mix being tried. Slots 1 to 15 hold the best
		' counts found so far, slot k+1 being the count of size k. Slot 16 is never read.
		Dim tblTmpMitu(16) As Integer
		
		' Must start at zero: sizes beyond intCnt are never assigned and go to the grid as 0. The
		' equal-price check also sums these slots before anything is stored.
		For i1 = 0 To 16
			tblTmpMitu(i1) = 0
		Next 
		
		' Starting best price. A mix costing more than this is never taken, so it caps the totals
		' that can be chosen.
		sngTmpTotal = 10000000
		
		' Each Case k nests k loops, one per size, and repeats the same length test, pricing, tie
		' rule and early exit at the deepest level. Only Case 3 adds the switch handling. A change
		' to the selection rule has to be made in all fifteen copies to keep them consistent.
		Select Case intCnt
			Case 1
				' One size only. i1 stays 0 so the shared two-slot pattern can be reused, and the
				' slot for size 1 is written as 0.
				i1 = 0
				' The explicit i1 = 0 above is needed because the clearing loop left i1 at 17.
				' Without it, the tie check would add 17 to the new count and slot 2 would receive
				' 17. If sngDlen is 0 or less, the first try, i2 = 0, already reaches it at price
				' 0, so the row gets all zeros, the same as when nothing reaches the length.
				For i2 = 0 To CInt(tblDaiMax(0))
					' Lengths are Single, so this sum is compared in floating point against the
					' required length.
					If tblLen(0) * i2 >= sngDlen Then
						' tblTanka is already Integer and the product stays Integer. The best
						' price so far is kept apart in sngTmpTotal because this slot is
						' overwritten on every try.
						tblTmpMitu(0) = Int(tblTanka(0)) * i2
						' A strictly cheaper mix is always taken, and an equal one goes to the
						' piece-count test. A mix priced exactly 10,000,000 before anything is
						' stored is never taken either, because the stored counts still sum to 0
						' and no count sum is below 0.
						If sngTmpTotal >= tblTmpMitu(0) Then
							' On an equal price, a mix replaces the stored one only if it uses
							' strictly fewer pieces in total. Example: lengths 1.0 and 2.0, prices
							' 100 and 200, length 2.0. Two size-0 pieces are found first at 200,
							' then one size-1 piece ties at 200 and wins with 1 piece against 2.
							' With equal price and equal count, the earlier mix in loop order is
							' kept.
							If sngTmpTotal = tblTmpMitu(0) Then
								If tblTmpMitu(1) + tblTmpMitu(2) > i2 + i1 Then
									sngTmpTotal = tblTmpMitu(0)
									tblTmpMitu(1) = i2
									tblTmpMitu(2) = i1
								End If
							Else
								sngTmpTotal = tblTmpMitu(0)
								tblTmpMitu(1) = i2
								tblTmpMitu(2) = i1
							End If
						End If
						' Leaves only the innermost loop. Once the innermost count reaches the
						' length, any larger count of that size costs as much or more while prices
						' are not negative, so the rest of that loop is skipped. The outer loops
						' go on.
						Exit For
					End If
				Next 
				
			Case 2
				' The loop variables run in reverse of size order. The outermost loop is the
				' highest size index, and the innermost is size 0. The stores below map them back,
				' so slot 1 is always size 0.
				For i1 = 0 To CInt(tblDaiMax(1))
					' CInt rounds a fractional maximum to the nearest whole number, with halves
					' going to the even number, so 2.5 allows up to 2 pieces.
					For i2 = 0 To CInt(tblDaiMax(0))
						' Example: lengths 1.0 and 2.0, prices 100 and 150, maxima 3 and 1,
						' required 3.0. With i1 = 0, i2 climbs to 3 and that mix is stored at 300.
						' With i1 = 1, i2 = 1 reaches 3.0 at 250, which is cheaper, so the row
						' gets 1 in column 0 and 1 in column 1.
						If tblLen(1) * i1 + tblLen(0) * i2 >= sngDlen Then
							tblTmpMitu(0) = Int(tblTanka(1)) * i1 + Int(tblTanka(0)) * i2
							If sngTmpTotal >= tblTmpMitu(0) Then
								If sngTmpTotal = tblTmpMitu(0) Then
									If tblTmpMitu(1) + tblTmpMitu(2) > i2 + i1 Then
										sngTmpTotal = tblTmpMitu(0)
										tblTmpMitu(1) = i2
										tblTmpMitu(2) = i1
									End If
								Else
									sngTmpTotal = tblTmpMitu(0)
									tblTmpMitu(1) = i2
									tblTmpMitu(2) = i1
								End If
							End If
							' The innermost count climbs from 0, so the first count that reaches
							' the length is the smallest one for the current outer counts, and it
							' is the only one priced for them. If even the innermost maximum falls
							' short, nothing is priced for those outer counts.
							Exit For
						End If
					Next 
				Next 
			Case 5
				' Cases are matched by value, so their order in the Select does not matter.
				For i1 = 0 To CInt(tblDaiMax(4))
					For i2 = 0 To CInt(tblDaiMax(3))
						For i3 = 0 To CInt(tblDaiMax(2))
							For i4 = 0 To CInt(tblDaiMax(1))
								For i5 = 0 To CInt(tblDaiMax(0))
									' The sum runs in Single. Lengths that add up exactly on paper
									' can land a rounding step below sngDlen, and that mix then
									' counts as too short.
									If tblLen(4) * i1 + tblLen(3) * i2 + tblLen(2) * i3 + tblLen(1) * i4 + tblLen(0) * i5 >= sngDlen Then
										tblTmpMitu(0) = Int(tblTanka(4)) * i1 + Int(tblTanka(3)) * i2 + Int(tblTanka(2)) * i3 + Int(tblTanka(1)) * i4 + Int(tblTanka(0)) * i5
										If sngTmpTotal >= tblTmpMitu(0) Then
											If sngTmpTotal = tblTmpMitu(0) Then
												' Only slots 1 to 5 are summed. The higher slots
												' keep the zero set by the clearing loop, so leaving
												' them out changes nothing.
												If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) > i5 + i4 + i3 + i2 + i1 Then
													sngTmpTotal = tblTmpMitu(0)
													' Slot 1 gets i5, the innermost counter, because
													' that loop runs over size 0. Slot 5 gets i1, the
													' count of size 4.
													tblTmpMitu(1) = i5
													tblTmpMitu(2) = i4
													tblTmpMitu(3) = i3
													tblTmpMitu(4) = i2
													tblTmpMitu(5) = i1
												End If
											Else
												sngTmpTotal = tblTmpMitu(0)
												tblTmpMitu(1) = i5
												tblTmpMitu(2) = i4
												tblTmpMitu(3) = i3
												tblTmpMitu(4) = i2
												tblTmpMitu(5) = i1
											End If
										End If
										Exit For
									End If
								Next 
							Next 
						Next 
					Next 
				Next 
				
			' Same search as the five-size case with one level fewer. i4 is the count of size 0
			' and lands in slot 1, and i1 is the count of size 3 and lands in slot 4.
			Case 4
				For i1 = 0 To CInt(tblDaiMax(3))
					For i2 = 0 To CInt(tblDaiMax(2))
						For i3 = 0 To CInt(tblDaiMax(1))
							For i4 = 0 To CInt(tblDaiMax(0))
								If tblLen(3) * i1 + tblLen(2) * i2 + tblLen(1) * i3 + tblLen(0) * i4 >= sngDlen Then
									tblTmpMitu(0) = Int(tblTanka(3)) * i1 + Int(tblTanka(2)) * i2 + Int(tblTanka(1)) * i3 + Int(tblTanka(0)) * i4
									If sngTmpTotal >= tblTmpMitu(0) Then
										If sngTmpTotal = tblTmpMitu(0) Then
											If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) > i4 + i3 + i2 + i1 Then
												sngTmpTotal = tblTmpMitu(0)
												tblTmpMitu(1) = i4
												tblTmpMitu(2) = i3
												tblTmpMitu(3) = i2
												tblTmpMitu(4) = i1
											End If
										Else
											sngTmpTotal = tblTmpMitu(0)
											tblTmpMitu(1) = i4
											tblTmpMitu(2) = i3
											tblTmpMitu(3) = i2
											tblTmpMitu(4) = i1
										End If
									End If
									Exit For
								End If
							Next 
						Next 
					Next 
				Next 
				
			Case 3
				' With switch 1, the count of size 0 is fixed rather than searched. It uses the
				' full maximum when that maximum is 1 or less, and one less than the maximum otherwise.
				' The search then covers only the rest of the length with sizes 1 and 2.
				If intBJSw = 1 Then
					' A maximum of 1 or less is fixed in full. So a maximum of 0 fixes no pieces
					' and leaves sngDlen unchanged, and the search then runs with size 0 held at
					' 0.
					If tblDaiMax(0) <= 1 Then
						' Kept aside and written into slot 1 after the search, because the search
						' itself only tries 0 pieces of size 0.
						intTmp = CInt(tblDaiMax(0))
						intTmp1 = 0
						' sngDlen is passed ByRef, so the caller also sees the reduced length
						' after this call.
						sngDlen = sngDlen - tblDaiMax(0) * tblLen(0)
					Else
						intTmp = CInt(tblDaiMax(0) - 1)
						intTmp1 = 0
						' Example: maximum 3 and size-0 length 2.0 with a required 10.0 gives 2
						' fixed pieces and a remaining length of 10.0 - 4.0 = 6.0 for the search.
						sngDlen = sngDlen - (tblDaiMax(0) - 1) * tblLen(0)
					End If
				Else
					' Without the switch, size 0 is searched over its full range like the other
					' sizes. intTmp is left unused.
					intTmp1 = CInt(tblDaiMax(0))
				End If
				' If the fixed pieces already cover the length, sngDlen is now 0 or less and the
				' first try, all zeros at price 0, is kept. Example: maximum 1, size-0 length 5.0,
				' required 4.0. One piece is fixed, the remaining length is -1.0, and the row gets
				' 1 in column 0 and 0 elsewhere.
				For i1 = 0 To CInt(tblDaiMax(2))
					For i2 = 0 To CInt(tblDaiMax(1))
						' Upper bound is 0 under switch 1 and the size-0 maximum otherwise.
						For i3 = 0 To intTmp1
							If tblLen(2) * i1 + tblLen(1) * i2 + tblLen(0) * i3 >= sngDlen Then
								tblTmpMitu(0) = Int(tblTanka(2)) * i1 + Int(tblTanka(1)) * i2 + Int(tblTanka(0)) * i3
								' The fixed size-0 pieces are not priced here. Under switch 1,
								' sizes 1 and 2 are compared only on their own cost.
								If sngTmpTotal >= tblTmpMitu(0) Then
									If sngTmpTotal = tblTmpMitu(0) Then
										' In this mode slot 1 and i3 are always 0, so the tie test
										' in effect compares only the counts of sizes 1 and 2.
										If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) > i3 + i2 + i1 Then
											sngTmpTotal = tblTmpMitu(0)
											tblTmpMitu(1) = i3
											tblTmpMitu(2) = i2
											tblTmpMitu(3) = i1
										End If
									Else
										sngTmpTotal = tblTmpMitu(0)
										tblTmpMitu(1) = i3
										tblTmpMitu(2) = i2
										tblTmpMitu(3) = i1
									End If
								End If
								Exit For
							End If
						Next 
					Next 
				Next 
				' Overwrites the searched size-0 count, which is always 0 in this mode, with the
				' fixed count set above.
				If intBJSw = 1 Then
					' This runs even when no mix of sizes 1 and 2 reached the remaining length.
					' The row then gets the fixed count in column 0 with zeros in columns 1 and 2,
					' rather than all zeros.
					tblTmpMitu(1) = intTmp
				End If
				
			Case 6
				' The work grows as the product of (maximum + 1) over all sizes. For example, 15
				' sizes with a maximum of 3 each give 4^15, about 1.07 billion innermost steps,
				' less what the early exits skip.
				For i1 = 0 To CInt(tblDaiMax(5))
					For i2 = 0 To CInt(tblDaiMax(4))
						For i3 = 0 To CInt(tblDaiMax(3))
							For i4 = 0 To CInt(tblDaiMax(2))
								For i5 = 0 To CInt(tblDaiMax(1))
									' i6 is the count of size 0 and ends up in slot 1 and grid
									' column 0. i1, the count of size 5, ends up in slot 6 and
									' column 5.
									For i6 = 0 To CInt(tblDaiMax(0))
										If tblLen(5) * i1 + tblLen(4) * i2 + tblLen(3) * i3 + tblLen(2) * i4 + tblLen(1) * i5 + tblLen(0) * i6 >= sngDlen Then
											' Each term is a whole price times a count, summed as
											' Integer. Unlike the length test, no rounding enters
											' the price.
											tblTmpMitu(0) = Int(tblTanka(5)) * i1 + Int(tblTanka(4)) * i2 + Int(tblTanka(3)) * i3 + Int(tblTanka(2)) * i4 + Int(tblTanka(1)) * i5 + Int(tblTanka(0)) * i6
											If sngTmpTotal >= tblTmpMitu(0) Then
												If sngTmpTotal = tblTmpMitu(0) Then
													If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) > i6 + i5 + i4 + i3 + i2 + i1 Then
														sngTmpTotal = tblTmpMitu(0)
														tblTmpMitu(1) = i6
														tblTmpMitu(2) = i5
														tblTmpMitu(3) = i4
														tblTmpMitu(4) = i3
														tblTmpMitu(5) = i2
														tblTmpMitu(6) = i1
													End If
												Else
													sngTmpTotal = tblTmpMitu(0)
													tblTmpMitu(1) = i6
													tblTmpMitu(2) = i5
													tblTmpMitu(3) = i4
													tblTmpMitu(4) = i3
													tblTmpMitu(5) = i2
													tblTmpMitu(6) = i1
												End If
											End If
											Exit For
										End If
									Next 
								Next 
							Next 
						Next 
					Next 
				Next 
				
			Case 7
				' With a maximum of 1 for each of the seven sizes, this nest takes at most 2^7 =
				' 128 innermost steps, and fewer once the early exits cut the innermost loop
				' short.
				For i1 = 0 To CInt(tblDaiMax(6))
					For i2 = 0 To CInt(tblDaiMax(5))
						For i3 = 0 To CInt(tblDaiMax(4))
							For i4 = 0 To CInt(tblDaiMax(3))
								For i5 = 0 To CInt(tblDaiMax(2))
									For i6 = 0 To CInt(tblDaiMax(1))
										For i7 = 0 To CInt(tblDaiMax(0))
											If tblLen(6) * i1 + tblLen(5) * i2 + tblLen(4) * i3 + tblLen(3) * i4 + tblLen(2) * i5 + tblLen(1) * i6 + tblLen(0) * i7 >= sngDlen Then
												tblTmpMitu(0) = Int(tblTanka(6)) * i1 + Int(tblTanka(5)) * i2 + Int(tblTanka(4)) * i3 + Int(tblTanka(3)) * i4 + Int(tblTanka(2)) * i5 + Int(tblTanka(1)) * i6 + Int(tblTanka(0)) * i7
												If sngTmpTotal >= tblTmpMitu(0) Then
													If sngTmpTotal = tblTmpMitu(0) Then
														If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) > i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
															sngTmpTotal = tblTmpMitu(0)
															tblTmpMitu(1) = i7
															tblTmpMitu(2) = i6
															tblTmpMitu(3) = i5
															tblTmpMitu(4) = i4
															tblTmpMitu(5) = i3
															tblTmpMitu(6) = i2
															tblTmpMitu(7) = i1
														End If
													Else
														sngTmpTotal = tblTmpMitu(0)
														tblTmpMitu(1) = i7
														tblTmpMitu(2) = i6
														tblTmpMitu(3) = i5
														tblTmpMitu(4) = i4
														tblTmpMitu(5) = i3
														tblTmpMitu(6) = i2
														tblTmpMitu(7) = i1
													End If
												End If
												Exit For
											End If
										Next 
									Next 
								Next 
							Next 
						Next 
					Next 
				Next 
				
			Case 8
				' The bound tblDaiMax(7) is read when this loop starts, so every table must reach
				' index 7 here. A shorter array throws IndexOutOfRangeException before any grid
				' cell is written, because the grid is written only after the Select.
				For i1 = 0 To CInt(tblDaiMax(7))
					For i2 = 0 To CInt(tblDaiMax(6))
						For i3 = 0 To CInt(tblDaiMax(5))
							For i4 = 0 To CInt(tblDaiMax(4))
								For i5 = 0 To CInt(tblDaiMax(3))
									For i6 = 0 To CInt(tblDaiMax(2))
										For i7 = 0 To CInt(tblDaiMax(1))
											For i8 = 0 To CInt(tblDaiMax(0))
												If tblLen(7) * i1 + tblLen(6) * i2 + tblLen(5) * i3 + tblLen(4) * i4 + tblLen(3) * i5 + tblLen(2) * i6 + tblLen(1) * i7 + tblLen(0) * i8 >= sngDlen Then
													tblTmpMitu(0) = Int(tblTanka(7)) * i1 + Int(tblTanka(6)) * i2 + Int(tblTanka(5)) * i3 + Int(tblTanka(4)) * i4 + Int(tblTanka(3)) * i5 + Int(tblTanka(2)) * i6 + Int(tblTanka(1)) * i7 + Int(tblTanka(0)) * i8
													If sngTmpTotal >= tblTmpMitu(0) Then
														If sngTmpTotal = tblTmpMitu(0) Then
															If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) > i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																sngTmpTotal = tblTmpMitu(0)
																tblTmpMitu(1) = i8
																tblTmpMitu(2) = i7
																tblTmpMitu(3) = i6
																tblTmpMitu(4) = i5
																tblTmpMitu(5) = i4
																tblTmpMitu(6) = i3
																tblTmpMitu(7) = i2
																tblTmpMitu(8) = i1
															End If
														Else
															sngTmpTotal = tblTmpMitu(0)
															tblTmpMitu(1) = i8
															tblTmpMitu(2) = i7
															tblTmpMitu(3) = i6
															tblTmpMitu(4) = i5
															tblTmpMitu(5) = i4
															tblTmpMitu(6) = i3
															tblTmpMitu(7) = i2
															tblTmpMitu(8) = i1
														End If
													End If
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
				
			Case 9
				For i1 = 0 To CInt(tblDaiMax(8))
					For i2 = 0 To CInt(tblDaiMax(7))
						For i3 = 0 To CInt(tblDaiMax(6))
							For i4 = 0 To CInt(tblDaiMax(5))
								For i5 = 0 To CInt(tblDaiMax(4))
									For i6 = 0 To CInt(tblDaiMax(3))
										For i7 = 0 To CInt(tblDaiMax(2))
											For i8 = 0 To CInt(tblDaiMax(1))
												For i9 = 0 To CInt(tblDaiMax(0))
													' tblLen(8) pairs with i1, the outermost counter,
													' and tblLen(0) pairs with i9. The price sum below
													' uses the same pairing, so a length and a price at
													' the same index always describe the same size.
													If tblLen(8) * i1 + tblLen(7) * i2 + tblLen(6) * i3 + tblLen(5) * i4 + tblLen(4) * i5 + tblLen(3) * i6 + tblLen(2) * i7 + tblLen(1) * i8 + tblLen(0) * i9 >= sngDlen Then
														tblTmpMitu(0) = Int(tblTanka(8)) * i1 + Int(tblTanka(7)) * i2 + Int(tblTanka(6)) * i3 + Int(tblTanka(5)) * i4 + Int(tblTanka(4)) * i5 + Int(tblTanka(3)) * i6 + Int(tblTanka(2)) * i7 + Int(tblTanka(1)) * i8 + Int(tblTanka(0)) * i9
														If sngTmpTotal >= tblTmpMitu(0) Then
															If sngTmpTotal = tblTmpMitu(0) Then
																If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) > i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																	sngTmpTotal = tblTmpMitu(0)
																	tblTmpMitu(1) = i9
																	tblTmpMitu(2) = i8
																	tblTmpMitu(3) = i7
																	tblTmpMitu(4) = i6
																	tblTmpMitu(5) = i5
																	tblTmpMitu(6) = i4
																	tblTmpMitu(7) = i3
																	tblTmpMitu(8) = i2
																	tblTmpMitu(9) = i1
																End If
															Else
																sngTmpTotal = tblTmpMitu(0)
																tblTmpMitu(1) = i9
																tblTmpMitu(2) = i8
																tblTmpMitu(3) = i7
																tblTmpMitu(4) = i6
																tblTmpMitu(5) = i5
																tblTmpMitu(6) = i4
																tblTmpMitu(7) = i3
																tblTmpMitu(8) = i2
																tblTmpMitu(9) = i1
															End If
														End If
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
				
			Case 10
				' A maximum that CInt turns negative makes its loop run zero times. For example,
				' -0.6 rounds to -1, so if that is tblDaiMax(9) nothing inside runs and the row
				' gets all zeros. By contrast, -0.4 rounds to 0 and allows only 0 pieces.
				For i1 = 0 To CInt(tblDaiMax(9))
					For i2 = 0 To CInt(tblDaiMax(8))
						For i3 = 0 To CInt(tblDaiMax(7))
							For i4 = 0 To CInt(tblDaiMax(6))
								For i5 = 0 To CInt(tblDaiMax(5))
									For i6 = 0 To CInt(tblDaiMax(4))
										For i7 = 0 To CInt(tblDaiMax(3))
											For i8 = 0 To CInt(tblDaiMax(2))
												For i9 = 0 To CInt(tblDaiMax(1))
													For i10 = 0 To CInt(tblDaiMax(0))
														If tblLen(9) * i1 + tblLen(8) * i2 + tblLen(7) * i3 + tblLen(6) * i4 + tblLen(5) * i5 + tblLen(4) * i6 + tblLen(3) * i7 + tblLen(2) * i8 + tblLen(1) * i9 + tblLen(0) * i10 >= sngDlen Then
															tblTmpMitu(0) = Int(tblTanka(9)) * i1 + Int(tblTanka(8)) * i2 + Int(tblTanka(7)) * i3 + Int(tblTanka(6)) * i4 + Int(tblTanka(5)) * i5 + Int(tblTanka(4)) * i6 + Int(tblTanka(3)) * i7 + Int(tblTanka(2)) * i8 + Int(tblTanka(1)) * i9 + Int(tblTanka(0)) * i10
															If sngTmpTotal >= tblTmpMitu(0) Then
																If sngTmpTotal = tblTmpMitu(0) Then
																	' The ten stored counts in slots 1 to 10 are
																	' compared with the ten new ones. Slots 11 to 15
																	' keep 0 from the clearing loop and go to the grid
																	' as 0.
																	If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) + tblTmpMitu(10) > i10 + i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																		sngTmpTotal = tblTmpMitu(0)
																		tblTmpMitu(1) = i10
																		tblTmpMitu(2) = i9
																		tblTmpMitu(3) = i8
																		tblTmpMitu(4) = i7
																		tblTmpMitu(5) = i6
																		tblTmpMitu(6) = i5
																		tblTmpMitu(7) = i4
																		tblTmpMitu(8) = i3
																		tblTmpMitu(9) = i2
																		tblTmpMitu(10) = i1
																	End If
																Else
																	sngTmpTotal = tblTmpMitu(0)
																	tblTmpMitu(1) = i10
																	tblTmpMitu(2) = i9
																	tblTmpMitu(3) = i8
																	tblTmpMitu(4) = i7
																	tblTmpMitu(5) = i6
																	tblTmpMitu(6) = i5
																	tblTmpMitu(7) = i4
																	tblTmpMitu(8) = i3
																	tblTmpMitu(9) = i2
																	tblTmpMitu(10) = i1
																End If
															End If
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
				
			Case 11
				' Each added size multiplies the worst-case number of steps by its maximum plus 1.
				' With a maximum of 2 for each of 11 sizes, that is 3^11 = 177,147 innermost
				' steps.
				For i1 = 0 To CInt(tblDaiMax(10))
					For i2 = 0 To CInt(tblDaiMax(9))
						For i3 = 0 To CInt(tblDaiMax(8))
							For i4 = 0 To CInt(tblDaiMax(7))
								For i5 = 0 To CInt(tblDaiMax(6))
									For i6 = 0 To CInt(tblDaiMax(5))
										For i7 = 0 To CInt(tblDaiMax(4))
											For i8 = 0 To CInt(tblDaiMax(3))
												For i9 = 0 To CInt(tblDaiMax(2))
													For i10 = 0 To CInt(tblDaiMax(1))
														For i11 = 0 To CInt(tblDaiMax(0))
															If tblLen(10) * i1 + tblLen(9) * i2 + tblLen(8) * i3 + tblLen(7) * i4 + tblLen(6) * i5 + tblLen(5) * i6 + tblLen(4) * i7 + tblLen(3) * i8 + tblLen(2) * i9 + tblLen(1) * i10 + tblLen(0) * i11 >= sngDlen Then
																tblTmpMitu(0) = Int(tblTanka(10)) * i1 + Int(tblTanka(9)) * i2 + Int(tblTanka(8)) * i3 + Int(tblTanka(7)) * i4 + Int(tblTanka(6)) * i5 + Int(tblTanka(5)) * i6 + Int(tblTanka(4)) * i7 + Int(tblTanka(3)) * i8 + Int(tblTanka(2)) * i9 + Int(tblTanka(1)) * i10 + Int(tblTanka(0)) * i11
																If sngTmpTotal >= tblTmpMitu(0) Then
																	If sngTmpTotal = tblTmpMitu(0) Then
																		If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) + tblTmpMitu(10) + tblTmpMitu(11) > i11 + i10 + i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																			sngTmpTotal = tblTmpMitu(0)
																			tblTmpMitu(1) = i11
																			tblTmpMitu(2) = i10
																			tblTmpMitu(3) = i9
																			tblTmpMitu(4) = i8
																			tblTmpMitu(5) = i7
																			tblTmpMitu(6) = i6
																			tblTmpMitu(7) = i5
																			tblTmpMitu(8) = i4
																			tblTmpMitu(9) = i3
																			tblTmpMitu(10) = i2
																			tblTmpMitu(11) = i1
																		End If
																	Else
																		sngTmpTotal = tblTmpMitu(0)
																		tblTmpMitu(1) = i11
																		tblTmpMitu(2) = i10
																		tblTmpMitu(3) = i9
																		tblTmpMitu(4) = i8
																		tblTmpMitu(5) = i7
																		tblTmpMitu(6) = i6
																		tblTmpMitu(7) = i5
																		tblTmpMitu(8) = i4
																		tblTmpMitu(9) = i3
																		tblTmpMitu(10) = i2
																		tblTmpMitu(11) = i1
																	End If
																End If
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
				
			Case 12
				' Size 11 is the outermost loop, so its count rises slowest. On an equal price and
				' equal piece count, the kept mix is the one that comes first when the counts are
				' read from size 11 down to size 0, each compared in ascending order.
				For i1 = 0 To CInt(tblDaiMax(11))
					For i2 = 0 To CInt(tblDaiMax(10))
						For i3 = 0 To CInt(tblDaiMax(9))
							For i4 = 0 To CInt(tblDaiMax(8))
								For i5 = 0 To CInt(tblDaiMax(7))
									For i6 = 0 To CInt(tblDaiMax(6))
										For i7 = 0 To CInt(tblDaiMax(5))
											For i8 = 0 To CInt(tblDaiMax(4))
												For i9 = 0 To CInt(tblDaiMax(3))
													For i10 = 0 To CInt(tblDaiMax(2))
														For i11 = 0 To CInt(tblDaiMax(1))
															For i12 = 0 To CInt(tblDaiMax(0))
																If tblLen(11) * i1 + tblLen(10) * i2 + tblLen(9) * i3 + tblLen(8) * i4 + tblLen(7) * i5 + tblLen(6) * i6 + tblLen(5) * i7 + tblLen(4) * i8 + tblLen(3) * i9 + tblLen(2) * i10 + tblLen(1) * i11 + tblLen(0) * i12 >= sngDlen Then
																	tblTmpMitu(0) = Int(tblTanka(11)) * i1 + Int(tblTanka(10)) * i2 + Int(tblTanka(9)) * i3 + Int(tblTanka(8)) * i4 + Int(tblTanka(7)) * i5 + Int(tblTanka(6)) * i6 + Int(tblTanka(5)) * i7 + Int(tblTanka(4)) * i8 + Int(tblTanka(3)) * i9 + Int(tblTanka(2)) * i10 + Int(tblTanka(1)) * i11 + Int(tblTanka(0)) * i12
																	If sngTmpTotal >= tblTmpMitu(0) Then
																		If sngTmpTotal = tblTmpMitu(0) Then
																			If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) + tblTmpMitu(10) + tblTmpMitu(11) + tblTmpMitu(12) > i12 + i11 + i10 + i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																				sngTmpTotal = tblTmpMitu(0)
																				tblTmpMitu(1) = i12
																				tblTmpMitu(2) = i11
																				tblTmpMitu(3) = i10
																				tblTmpMitu(4) = i9
																				tblTmpMitu(5) = i8
																				tblTmpMitu(6) = i7
																				tblTmpMitu(7) = i6
																				tblTmpMitu(8) = i5
																				tblTmpMitu(9) = i4
																				tblTmpMitu(10) = i3
																				tblTmpMitu(11) = i2
																				tblTmpMitu(12) = i1
																			End If
																		Else
																			sngTmpTotal = tblTmpMitu(0)
																			tblTmpMitu(1) = i12
																			tblTmpMitu(2) = i11
																			tblTmpMitu(3) = i10
																			tblTmpMitu(4) = i9
																			tblTmpMitu(5) = i8
																			tblTmpMitu(6) = i7
																			tblTmpMitu(7) = i6
																			tblTmpMitu(8) = i5
																			tblTmpMitu(9) = i4
																			tblTmpMitu(10) = i3
																			tblTmpMitu(11) = i2
																			tblTmpMitu(12) = i1
																		End If
																	End If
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
				
			' A 13-size run with a maximum of 1 for each size steps through at most 2^13 = 8,192
			' innermost counts.
			Case 13
				For i1 = 0 To CInt(tblDaiMax(12))
					For i2 = 0 To CInt(tblDaiMax(11))
						For i3 = 0 To CInt(tblDaiMax(10))
							For i4 = 0 To CInt(tblDaiMax(9))
								For i5 = 0 To CInt(tblDaiMax(8))
									For i6 = 0 To CInt(tblDaiMax(7))
										For i7 = 0 To CInt(tblDaiMax(6))
											For i8 = 0 To CInt(tblDaiMax(5))
												For i9 = 0 To CInt(tblDaiMax(4))
													For i10 = 0 To CInt(tblDaiMax(3))
														For i11 = 0 To CInt(tblDaiMax(2))
															For i12 = 0 To CInt(tblDaiMax(1))
																For i13 = 0 To CInt(tblDaiMax(0))
																	If tblLen(12) * i1 + tblLen(11) * i2 + tblLen(10) * i3 + tblLen(9) * i4 + tblLen(8) * i5 + tblLen(7) * i6 + tblLen(6) * i7 + tblLen(5) * i8 + tblLen(4) * i9 + tblLen(3) * i10 + tblLen(2) * i11 + tblLen(1) * i12 + tblLen(0) * i13 >= sngDlen Then
																		tblTmpMitu(0) = Int(tblTanka(12)) * i1 + Int(tblTanka(11)) * i2 + Int(tblTanka(10)) * i3 + Int(tblTanka(9)) * i4 + Int(tblTanka(8)) * i5 + Int(tblTanka(7)) * i6 + Int(tblTanka(6)) * i7 + Int(tblTanka(5)) * i8 + Int(tblTanka(4)) * i9 + Int(tblTanka(3)) * i10 + Int(tblTanka(2)) * i11 + Int(tblTanka(1)) * i12 + Int(tblTanka(0)) * i13
																		If sngTmpTotal >= tblTmpMitu(0) Then
																			If sngTmpTotal = tblTmpMitu(0) Then
																				If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) + tblTmpMitu(10) + tblTmpMitu(11) + tblTmpMitu(12) + tblTmpMitu(13) > i13 + i12 + i11 + i10 + i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																					sngTmpTotal = tblTmpMitu(0)
																					tblTmpMitu(1) = i13
																					tblTmpMitu(2) = i12
																					tblTmpMitu(3) = i11
																					tblTmpMitu(4) = i10
																					tblTmpMitu(5) = i9
																					tblTmpMitu(6) = i8
																					tblTmpMitu(7) = i7
																					tblTmpMitu(8) = i6
																					tblTmpMitu(9) = i5
																					tblTmpMitu(10) = i4
																					tblTmpMitu(11) = i3
																					tblTmpMitu(12) = i2
																					tblTmpMitu(13) = i1
																				End If
																			Else
																				sngTmpTotal = tblTmpMitu(0)
																				tblTmpMitu(1) = i13
																				tblTmpMitu(2) = i12
																				tblTmpMitu(3) = i11
																				tblTmpMitu(4) = i10
																				tblTmpMitu(5) = i9
																				tblTmpMitu(6) = i8
																				tblTmpMitu(7) = i7
																				tblTmpMitu(8) = i6
																				tblTmpMitu(9) = i5
																				tblTmpMitu(10) = i4
																				tblTmpMitu(11) = i3
																				tblTmpMitu(12) = i2
																				tblTmpMitu(13) = i1
																			End If
																		End If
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
				
			Case 14
				For i1 = 0 To CInt(tblDaiMax(13))
					For i2 = 0 To CInt(tblDaiMax(12))
						For i3 = 0 To CInt(tblDaiMax(11))
							For i4 = 0 To CInt(tblDaiMax(10))
								For i5 = 0 To CInt(tblDaiMax(9))
									For i6 = 0 To CInt(tblDaiMax(8))
										For i7 = 0 To CInt(tblDaiMax(7))
											For i8 = 0 To CInt(tblDaiMax(6))
												For i9 = 0 To CInt(tblDaiMax(5))
													For i10 = 0 To CInt(tblDaiMax(4))
														For i11 = 0 To CInt(tblDaiMax(3))
															For i12 = 0 To CInt(tblDaiMax(2))
																For i13 = 0 To CInt(tblDaiMax(1))
																	For i14 = 0 To CInt(tblDaiMax(0))
																		If tblLen(13) * i1 + tblLen(12) * i2 + tblLen(11) * i3 + tblLen(10) * i4 + tblLen(9) * i5 + tblLen(8) * i6 + tblLen(7) * i7 + tblLen(6) * i8 + tblLen(5) * i9 + tblLen(4) * i10 + tblLen(3) * i11 + tblLen(2) * i12 + tblLen(1) * i13 + tblLen(0) * i14 >= sngDlen Then
																			tblTmpMitu(0) = Int(tblTanka(13)) * i1 + Int(tblTanka(12)) * i2 + Int(tblTanka(11)) * i3 + Int(tblTanka(10)) * i4 + Int(tblTanka(9)) * i5 + Int(tblTanka(8)) * i6 + Int(tblTanka(7)) * i7 + Int(tblTanka(6)) * i8 + Int(tblTanka(5)) * i9 + Int(tblTanka(4)) * i10 + Int(tblTanka(3)) * i11 + Int(tblTanka(2)) * i12 + Int(tblTanka(1)) * i13 + Int(tblTanka(0)) * i14
																			If sngTmpTotal >= tblTmpMitu(0) Then
																				If sngTmpTotal = tblTmpMitu(0) Then
																					' Fourteen slots are summed here. Slot 15 is still 0
																					' and goes to grid column 14 as 0.
																					If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) + tblTmpMitu(10) + tblTmpMitu(11) + tblTmpMitu(12) + tblTmpMitu(13) + tblTmpMitu(14) > i14 + i13 + i12 + i11 + i10 + i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																						sngTmpTotal = tblTmpMitu(0)
																						tblTmpMitu(1) = i14
																						tblTmpMitu(2) = i13
																						tblTmpMitu(3) = i12
																						tblTmpMitu(4) = i11
																						tblTmpMitu(5) = i10
																						tblTmpMitu(6) = i9
																						tblTmpMitu(7) = i8
																						tblTmpMitu(8) = i7
																						tblTmpMitu(9) = i6
																						tblTmpMitu(10) = i5
																						tblTmpMitu(11) = i4
																						tblTmpMitu(12) = i3
																						tblTmpMitu(13) = i2
																						tblTmpMitu(14) = i1
																					End If
																				Else
																					sngTmpTotal = tblTmpMitu(0)
																					tblTmpMitu(1) = i14
																					tblTmpMitu(2) = i13
																					tblTmpMitu(3) = i12
																					tblTmpMitu(4) = i11
																					tblTmpMitu(5) = i10
																					tblTmpMitu(6) = i9
																					tblTmpMitu(7) = i8
																					tblTmpMitu(8) = i7
																					tblTmpMitu(9) = i6
																					tblTmpMitu(10) = i5
																					tblTmpMitu(11) = i4
																					tblTmpMitu(12) = i3
																					tblTmpMitu(13) = i2
																					tblTmpMitu(14) = i1
																				End If
																			End If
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
				
			Case 15
				' This is the only case that uses all fifteen counters and fills every slot from 1
				' to 15, and with them every grid column written below. All three tables must hold
				' at least 15 entries.
				For i1 = 0 To CInt(tblDaiMax(14))
					For i2 = 0 To CInt(tblDaiMax(13))
						For i3 = 0 To CInt(tblDaiMax(12))
							For i4 = 0 To CInt(tblDaiMax(11))
								For i5 = 0 To CInt(tblDaiMax(10))
									For i6 = 0 To CInt(tblDaiMax(9))
										For i7 = 0 To CInt(tblDaiMax(8))
											For i8 = 0 To CInt(tblDaiMax(7))
												For i9 = 0 To CInt(tblDaiMax(6))
													For i10 = 0 To CInt(tblDaiMax(5))
														For i11 = 0 To CInt(tblDaiMax(4))
															For i12 = 0 To CInt(tblDaiMax(3))
																For i13 = 0 To CInt(tblDaiMax(2))
																	For i14 = 0 To CInt(tblDaiMax(1))
																		For i15 = 0 To CInt(tblDaiMax(0))
																			If tblLen(14) * i1 + tblLen(13) * i2 + tblLen(12) * i3 + tblLen(11) * i4 + tblLen(10) * i5 + tblLen(9) * i6 + tblLen(8) * i7 + tblLen(7) * i8 + tblLen(6) * i9 + tblLen(5) * i10 + tblLen(4) * i11 + tblLen(3) * i12 + tblLen(2) * i13 + tblLen(1) * i14 + tblLen(0) * i15 >= sngDlen Then
																				tblTmpMitu(0) = Int(tblTanka(14)) * i1 + Int(tblTanka(13)) * i2 + Int(tblTanka(12)) * i3 + Int(tblTanka(11)) * i4 + Int(tblTanka(10)) * i5 + Int(tblTanka(9)) * i6 + Int(tblTanka(8)) * i7 + Int(tblTanka(7)) * i8 + Int(tblTanka(6)) * i9 + Int(tblTanka(5)) * i10 + Int(tblTanka(4)) * i11 + Int(tblTanka(3)) * i12 + Int(tblTanka(2)) * i13 + Int(tblTanka(1)) * i14 + Int(tblTanka(0)) * i15
																				If sngTmpTotal >= tblTmpMitu(0) Then
																					If sngTmpTotal = tblTmpMitu(0) Then
																						If tblTmpMitu(1) + tblTmpMitu(2) + tblTmpMitu(3) + tblTmpMitu(4) + tblTmpMitu(5) + tblTmpMitu(6) + tblTmpMitu(7) + tblTmpMitu(8) + tblTmpMitu(9) + tblTmpMitu(10) + tblTmpMitu(11) + tblTmpMitu(12) + tblTmpMitu(13) + tblTmpMitu(14) + tblTmpMitu(15) > i15 + i14 + i13 + i12 + i11 + i10 + i9 + i8 + i7 + i6 + i5 + i4 + i3 + i2 + i1 Then
																							sngTmpTotal = tblTmpMitu(0)
																							tblTmpMitu(1) = i15
																							tblTmpMitu(2) = i14
																							tblTmpMitu(3) = i13
																							tblTmpMitu(4) = i12
																							tblTmpMitu(5) = i11
																							tblTmpMitu(6) = i10
																							tblTmpMitu(7) = i9
																							tblTmpMitu(8) = i8
																							tblTmpMitu(9) = i7
																							tblTmpMitu(10) = i6
																							tblTmpMitu(11) = i5
																							tblTmpMitu(12) = i4
																							tblTmpMitu(13) = i3
																							tblTmpMitu(14) = i2
																							tblTmpMitu(15) = i1
																						End If
																					Else
																						sngTmpTotal = tblTmpMitu(0)
																						tblTmpMitu(1) = i15
																						tblTmpMitu(2) = i14
																						tblTmpMitu(3) = i13
																						tblTmpMitu(4) = i12
																						tblTmpMitu(5) = i11
																						tblTmpMitu(6) = i10
																						tblTmpMitu(7) = i9
																						tblTmpMitu(8) = i8
																						tblTmpMitu(9) = i7
																						tblTmpMitu(10) = i6
																						tblTmpMitu(11) = i5
																						tblTmpMitu(12) = i4
																						tblTmpMitu(13) = i3
																						tblTmpMitu(14) = i2
																						tblTmpMitu(15) = i1
																					End If
																				End If
																				' Leaves only the i15 loop. The fourteen outer loops
																				' keep stepping.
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
		
		' Writes grid columns 0 to 14 of row intRow, one column per size. Column k gets the count
		' of size k. Columns past intCnt - 1 get 0, which overwrites anything already in them.
		frmDuctMitu.flexWork(intRow, 0) = tblTmpMitu(1)
		' C1FlexGrid counts fixed rows and columns in these indexes. Column 0 is therefore the
		' grid's first column whatever the fixed settings, and intRow is a grid row index rather
		' than a data row.
		frmDuctMitu.flexWork(intRow, 1) = tblTmpMitu(2)
		frmDuctMitu.flexWork(intRow, 2) = tblTmpMitu(3)
		frmDuctMitu.flexWork(intRow, 3) = tblTmpMitu(4)
		frmDuctMitu.flexWork(intRow, 4) = tblTmpMitu(5)
		frmDuctMitu.flexWork(intRow, 5) = tblTmpMitu(6)
		frmDuctMitu.flexWork(intRow, 6) = tblTmpMitu(7)
		frmDuctMitu.flexWork(intRow, 7) = tblTmpMitu(8)
		frmDuctMitu.flexWork(intRow, 8) = tblTmpMitu(9)
		frmDuctMitu.flexWork(intRow, 9) = tblTmpMitu(10)
		frmDuctMitu.flexWork(intRow, 10) = tblTmpMitu(11)
		frmDuctMitu.flexWork(intRow, 11) = tblTmpMitu(12)
		frmDuctMitu.flexWork(intRow, 12) = tblTmpMitu(13)
		frmDuctMitu.flexWork(intRow, 13) = tblTmpMitu(14)
		frmDuctMitu.flexWork(intRow, 14) = tblTmpMitu(15)
		
	End Sub
	
End Module
