' Keeps the cmbDU combo boxes within a capacity set by cmbEL(0) and cmbSyat, where each unit in
' cmbDU(0) costs 1, in cmbDU(1) costs 2 and in cmbDU(3) costs 4. DU_Change holds the box named by
' Index, rebuilds the item lists of the other two from the capacity left, and puts back each
' earlier value or a fallback when it no longer fits. Branches 1 and 3 also keep cmbDU(2) below
' cmbDU(1). The form's Tag is a guard: the method runs only when Tag is empty or "Auto", and sets
' it to "Edit" while writing combo text.
Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   EVENT
    '   DU_Change   Index={0|1|3}
    Public Sub DU_Change(ByRef Index As Short)
        Dim nStokCase As Short
        Dim i, S1, S2, nMax, lMax, ElBsar As Short

        ' Because any other Tag value returns at once, a call made while Tag is "Edit" during the
        ' writes below changes nothing.
        If Me.Tag <> "" Then
            If Me.Tag = "Auto" Then
            Else
                Exit Sub
            End If
        End If

        ' Capacity is 10, 6 or 2 for cmbEL(0) values 0, 1 or 2; any other value leaves it at 0.
        Select Case CIntSafty(cmbEL(0).Text)
            Case 0
                nStokCase = 10
            Case 1
                nStokCase = 6
            Case 2
                nStokCase = 2
        End Select
        ' The second cmbSyat entry lowers capacity by 2, so 10 becomes 8.
        If cmbSyat.SelectedIndex = 1 Then nStokCase = nStokCase - 2

        ' An Index other than 0, 1 or 3 stops here with no change.
        Select Case Index
        Case 0
            S1 = CIntSafty(cmbDU(1).Text)  'B
            S2 = CIntSafty(cmbDU(3).Text)  'MAJ
            cmbDU(1).Items.Clear()
            ' For example, capacity 10 with DU(0)=2 and DU(3)=1 gives Int((10-2-4)/2)=2. This
            ' branch clamps a negative result at 0, so the list always offers 0.
            nMax = Int(((nStokCase - CIntSafty(cmbDU(0).Text)) - S2 * 4) / 2)
            If nMax < 0 Then nMax = 0
            For i = 0 To nMax Step 1
                cmbDU(1).Items.Add(CStr(i))
            Next

            Tag = "Edit"
            ' If the current or saved values no longer fit, cmbDU(1), (2) and (3) are all zeroed
            ' rather than trimmed.
            If CIntSafty(cmbDU(1).Text) > nMax Or S1 > nMax Or S2 > nMax Then
                cmbDU(1).Text = 0
                cmbDU(2).Text = 0
                cmbDU(3).Text = 0
            Else
                cmbDU(1).Text = S1
            End If
            ' Resetting Tag to "" here and at the end of each branch also clears an incoming
            ' "Auto".
            Tag = ""
            S1 = CIntSafty(cmbDU(1).Text)
            cmbDU(3).Items.Clear()
            ' This limit uses the cmbDU(1) value just settled: capacity 10, DU(0)=2 and DU(1)=2
            ' give Int((10-2-4)/4)=1.
            nMax = Int(((nStokCase - CIntSafty(cmbDU(0).Text)) - S1 * 2) / 4)
            For i = 0 To nMax Step 1
                cmbDU(3).Items.Add(CStr(i))
            Next
            Tag = "Edit"
            If S2 > nMax Then
                cmbDU(1).Text = 0
                cmbDU(2).Text = 0
                cmbDU(3).Text = 0
            Else
                cmbDU(3).Text = S2
            End If
            Tag = ""

        Case 1
            S1 = CIntSafty(cmbDU(0).Text)  'B
            S2 = CIntSafty(cmbDU(3).Text)  'MAJ

            cmbDU(0).Items.Clear()
            ' With capacity 10, DU(1)=2 and DU(3)=1, 10-4-4 gives 2, so cmbDU(0) offers 0 to 2.
            nMax = Int((nStokCase - CIntSafty(cmbDU(1).Text) * 2) - S2 * 4)
            If nMax < 0 Then nMax = 0
            For i = 0 To nMax Step 1
                cmbDU(0).Items.Add(CStr(i))
            Next
            Tag = "Edit"
            If CIntSafty(cmbDU(0).Text) > nMax Or S1 > nMax Or S2 > nMax Then
                ' On overflow the fallback is 0 if cmbEL(0) is 2 or cmbDU(1) is 3, otherwise 1
                ' when the limit allows it and 0 when it does not.
                If CIntSafty(cmbEL(0).Text) = 2 Then
                    cmbDU(0).Text = 0
                ElseIf CIntSafty(cmbDU(1).Text) = 3 Then
                    cmbDU(0).Text = 0
                Else
                    If nMax > 0 Then
                        cmbDU(0).Text = 1
                    Else
                        cmbDU(0).Text = 0
                    End If
                End If
            Else
                cmbDU(0).Text = S1
            End If


            S1 = CIntSafty(cmbDU(0).Text)
            S2 = CIntSafty(cmbDU(3).Text)  'MAJ

            cmbDU(3).Items.Clear()
            ' cmbDU(3) gets what cmbDU(1) and the settled cmbDU(0) leave: capacity 6, DU(1)=1 and
            ' DU(0)=1 give Int(3/4)=0.
            nMax = Int((nStokCase - CIntSafty(cmbDU(1).Text) * 2 - S1) / 4)
            If nMax < 0 Then nMax = 0
            For i = 0 To nMax Step 1
                cmbDU(3).Items.Add(CStr(i))
            Next
            Tag = "Edit"
            If CIntSafty(cmbDU(0).Text) > nMax Or S1 > nMax Or S2 > nMax Then
                If CIntSafty(cmbEL(0).Text) = 2 Then
                    cmbDU(3).Text = 0
                ElseIf CIntSafty(cmbDU(1).Text) = 3 Then
                    cmbDU(3).Text = 0
                Else
                    If nMax > 0 Then
                        cmbDU(3).Text = 1
                    Else
                        cmbDU(3).Text = 0
                    End If
                End If
            Else
                cmbDU(3).Text = S2
            End If
            ' cmbDU(2) is 0 when cmbDU(1) is under 2, otherwise capped at cmbDU(1)-1, so DU(1)=3
            ' caps it at 2.
            If CIntSafty(cmbDU(1).Text) < 2 Then
                cmbDU(2).Text = 0
            Else
                If CIntSafty(cmbDU(2).Text) > CIntSafty(cmbDU(1).Text) - 1 Then
                    cmbDU(2).Text = CIntSafty(cmbDU(1).Text) - 1
                End If
            End If
            Tag = ""

        Case 3
            S1 = CIntSafty(cmbDU(0).Text)  'B
            S2 = CIntSafty(cmbDU(1).Text)  'MAJ

            cmbDU(0).Items.Clear()
            ' Same scheme with cmbDU(3) held: cmbDU(0) is rebuilt first, then cmbDU(1) from what
            ' remains, then cmbDU(2) is capped.
            nMax = Int((nStokCase - CIntSafty(cmbDU(3).Text) * 4) - S2 * 2)
            If nMax < 0 Then nMax = 0
            For i = 0 To nMax Step 1
                cmbDU(0).Items.Add(CStr(i))
            Next
            Tag = "Edit"
            If CIntSafty(cmbDU(0).Text) > nMax Or S1 > nMax Or S2 > nMax Then
                If CIntSafty(cmbEL(0).Text) = 2 Then
                    cmbDU(0).Text = 0
                ElseIf CIntSafty(cmbDU(1).Text) = 3 Then
                    cmbDU(0).Text = 0
                Else
                    If nMax > 0 Then
                        cmbDU(0).Text = 1
                    Else
                        cmbDU(0).Text = 0
                    End If
                End If
            Else
                cmbDU(0).Text = S1
            End If

            S1 = CIntSafty(cmbDU(0).Text)
            S2 = CIntSafty(cmbDU(1).Text)  'MAJ

            cmbDU(1).Items.Clear()
            ' Capacity 8, DU(3)=1 and DU(0)=1 give Int(3/2)=1, so cmbDU(1) offers 0 and 1.
            nMax = Int((nStokCase - CIntSafty(cmbDU(3).Text) * 4 - S1) / 2)
            If nMax < 0 Then nMax = 0
            For i = 0 To nMax Step 1
                cmbDU(1).Items.Add(CStr(i))
            Next
            Tag = "Edit"
            If CIntSafty(cmbDU(0).Text) > nMax Or S1 > nMax Or S2 > nMax Then
                If CIntSafty(cmbEL(0).Text) = 2 Then
                    cmbDU(1).Text = 0
                ElseIf CIntSafty(cmbDU(1).Text) = 3 Then
                    cmbDU(1).Text = 0
                Else
                    If nMax > 0 Then
                        cmbDU(1).Text = 1
                    Else
                        cmbDU(1).Text = 0
                    End If
                End If
            Else
                cmbDU(1).Text = S2
            End If
            If CIntSafty(cmbDU(1).Text) < 2 Then
                cmbDU(2).Text = 0
            Else
                If CIntSafty(cmbDU(2).Text) > CIntSafty(cmbDU(1).Text) - 1 Then
                    cmbDU(2).Text = CIntSafty(cmbDU(1).Text) - 1
                End If
            End If
            Tag = ""
        End Select
    End Sub

End Class
