' Keeps the hood and fan flags for two plan slots, index 0 and index 1, in the shared
' KikiBaseFlgNew array, and moves them between the plan tables, the hood master database and the
' diaKiki dialog. ReadKikiBaseFlg loads both slots from tblKikiBaseFlgNew_0 and _1, or from the
' single-row tblKikiBaseFlg when the first of those is empty, and UpdateKikiBaseFlg writes all
' three tables back. InitKikiBaseFlg sets every field to the placeholder 9 so that
' SetKikiBaseFlg_mdb can replace just the still-unset fields with master defaults for a plan group
' and button number. setNowBaseFlg copies one slot into mTarKikiBaseFlg and splits its EA and OA
' halves into mtargetKikiBaseInout. DispKikiControl_mdb, chkHoodPtn and chkHoodPtnQhi then enable
' dialog controls and show the matching hood series from tblHinHood.
Option Strict Off
Option Explicit On
Module basKikiBaseSet
    ''' <summary>
    ''' One slot of flags: the Qhi fields describe one hood, the _EA and _OA groups two more hoods
    ''' with the same attribute set, and HiLo, AirInType, AirInHiLo, SwType and SWFlg are settings
    ''' shared by the slot. A value of 9, or "9" for the string fields, is the placeholder that
    ''' InitKikiBaseFlg sets and SetKikiBaseFlg_mdb replaces.
    ''' </summary>
    Public Structure KikiBase
        ''' <summary>
        ''' ReadKikiBaseFlg turns a stored 41 into 4 with QhiKW_KWC set to 1, and UpdateKikiBaseFlg
        ''' rebuilds 41 from that pair only while writing; the dialog offers codes 0 and 1 or codes
        ''' 2, 3 and 4.
        ''' </summary>
        Dim QhiType As Short
        Dim QhiHiLo As Short
        Dim QhiFD As Short
        Dim QhiZai As Short
        Dim QhiShape As Short
        Dim QhiVB As Short
        ''' <summary>
        ''' Every load path in this module replaces an empty colour with "S".
        ''' </summary>
        Dim QhiIro As String
        ''' <summary>
        ''' ReadKikiBaseFlg sets this to 1 only for a stored QhiType of 41; SetKikiBaseFlg_mdb fills
        ''' an unset flag from frmMain.mintKW_KWC, and DispKikiControl_mdb uses the value as an
        ''' option-button index.
        ''' </summary>
        Dim QhiKW_KWC As Short
        Dim FD_EA As Short
        Dim Zai_EA As Short
        Dim Shape_EA As Short
        ''' <summary>
        ''' When loading from the older tblKikiBaseFlg, a stored Use of 3 becomes Use 0 with Ami 1.
        ''' </summary>
        Dim Use_EA As Short
        Dim Garari_EA As Short
        Dim Ami_EA As Short
        Dim VB_EA As Short
        Dim Iro_EA As String
        Dim FD_OA As Short
        Dim Zai_OA As Short
        Dim Shape_OA As Short
        Dim Use_OA As Short
        Dim Garari_OA As Short
        Dim Ami_OA As Short
        Dim VB_OA As Short
        Dim Iro_OA As String
        Dim HiLo As Short
        Dim AirInType As Short
        Dim AirInHiLo As Short
        Dim SwType As Short
        Dim SWFlg As Short
        ''' <summary>
        ''' Assigned only on the mTarKikiBaseFlg copy by setNowBaseFlg; no code in this module sets
        ''' it on the KikiBaseFlgNew slots.
        ''' </summary>
        Dim HinbanSW As Short
    End Structure
    ''' <summary>
    ''' One hood's attributes without the EA/OA suffix, so the two hoods can be handled by index;
    ''' setNowBaseInout puts the EA values in element 0 and the OA values in element 1.
    ''' </summary>
    Public Structure KikiBase_Inout
        Dim FD As Short
        Dim Zai As Short
        Dim Shape As Short
        Dim Use As Short
        Dim Garari As Short
        Dim Ami As Short
        Dim VB As Short
        Dim Iro As String
    End Structure
    ''' <summary>
    ''' Every method here uses indexes 0 and 1. This module never sizes the array, so it must
    ''' already hold at least two elements before any of these methods runs. Slot 0 pairs with the
    ''' master tables ending in _D, and slot 1 with those ending in _V.
    ''' </summary>
    Public KikiBaseFlgNew() As basKikiBaseSet.KikiBase
    ''' <summary>
    ''' A value copy of the selected slot made by setNowBaseFlg. Because KikiBase is a structure,
    ''' changes made here, such as the AirInType adjustment in DispKikiControl_mdb, do not reach
    ''' KikiBaseFlgNew.
    ''' </summary>
    Public mTarKikiBaseFlg As KikiBase = Nothing
    ''' <summary>
    ''' The slot that mTarKikiBaseFlg was last copied from; only 0 and 1 select a slot.
    ''' </summary>
    Public mintNowBase_HinbanSw As Short = 0
    ''' <summary>
    ''' Reset to 0 by ReadKikiBaseFlg, and not changed anywhere else in this module.
    ''' </summary>
    Public mintNowBase_InOut As Short = 0
    ''' <summary>
    ''' Sized to two elements by ReadKikiBaseFlg, which therefore has to run before setNowBaseInout
    ''' writes into it.
    ''' </summary>
    Public mtargetKikiBaseInout() As basKikiBaseSet.KikiBase_Inout
    Public mintSameFD As Short = 0
    Public mstrTa_Form As String = ""
    ''' <summary>
    ''' Loads both slots from the plan tables and then selects slot 0. Whether tblKikiBaseFlgNew_0
    ''' has rows decides the source. With rows, each slot comes from its own table with separate EA
    ''' and OA columns. Without rows, the older tblKikiBaseFlg fills slot 0, using its single set of
    ''' hood columns for both EA and OA, and slot 1 becomes a copy of slot 0. At most one row is
    ''' read from each table.
    ''' </summary>
    Public Sub ReadKikiBaseFlg()
        Dim strTable As String = ""
        Dim intPlanGroupNo As Short
        Dim intNewTableUse As Short = 0
        intPlanGroupNo = 0
        ' ReDim without Preserve discards any earlier contents and leaves two empty elements, 0
        ' and 1, ready for setNowBaseInout.
        ReDim mtargetKikiBaseInout(1)
        gcmd.CommandText = "select * from tblKikiBaseFlgNew_0"
        gdbRD = gcmd.ExecuteReader()
        ' An empty tblKikiBaseFlgNew_0 selects the older single-table layout (intNewTableUse = 1);
        ' any row there selects the newer layout.
        If Not gdbRD.HasRows Then
            'データ無し
            intNewTableUse = 1
        Else
            'データ有り
            intNewTableUse = 0
        End If
        ' The reader is closed before the shared command runs its next query, since an ADO.NET
        ' connection normally serves only one open reader at a time.
        gdbRD.Close()
        ' tblKikiBaseFlg is read in both layouts; in the newer one only its five shared settings
        ' are used.
        gcmd.CommandText = "select * from tblKikiBaseFlg"
        gdbRD = gcmd.ExecuteReader()
        If Not gdbRD.HasRows Then
            'データ無し
        Else
            'データ有り
            Do While gdbRD.Read
                ' Older layout: the same FD, Zai, Shape, Use, Garari, Ami, VB and Iro columns feed
                ' both the OA and the EA fields, so the two hoods of slot 0 start out identical.
                If intNewTableUse = 1 Then
                    'GroupNoは１件
                    With KikiBaseFlgNew(0)
                        ' QhiVB and QhiIro are not read from this table, so they keep whatever the
                        ' slot held before the call.
                        .QhiType = CIntSafty(gdbRD("QhiType").ToString)
                        .QhiHiLo = CIntSafty(gdbRD("QhiHiLo").ToString)
                        .QhiFD = CIntSafty(gdbRD("QhiFD").ToString)
                        .QhiZai = CIntSafty(gdbRD("QhiZai").ToString)
                        .QhiShape = CIntSafty(gdbRD("QhiShape").ToString)
                        ' This layout has no stored 41, so the KW flag starts at 0 here.
                        .QhiKW_KWC = 0
                        'OA
                        .FD_OA = CIntSafty(gdbRD("FD").ToString)
                        .Zai_OA = CIntSafty(gdbRD("Zai").ToString)
                        .Shape_OA = CIntSafty(gdbRD("Shape").ToString)
                        .Use_OA = CIntSafty(gdbRD("Use").ToString)
                        .Garari_OA = CIntSafty(gdbRD("Garari").ToString)
                        .Ami_OA = CIntSafty(gdbRD("Ami").ToString)
                        ' A stored Use of 3 becomes Use 0 with Ami 1. For example, a row with Use
                        ' 3 and Ami 0 ends as Use_OA 0 and Ami_OA 1. Ami is read just before this
                        ' check; reading it afterwards would overwrite the forced 1.
                        If .Use_OA = 3 Then
                            .Use_OA = 0
                            .Ami_OA = 1
                        End If
                        .VB_OA = CIntSafty(gdbRD("VB").ToString)
                        .Iro_OA = Trim(gdbRD("Iro").ToString)
                        ' An empty or whitespace-only colour, which is empty after Trim, becomes
                        ' "S".
                        If .Iro_OA = "" Then .Iro_OA = "S"
                        'EA
                        .FD_EA = CIntSafty(gdbRD("FD").ToString)
                        .Zai_EA = CIntSafty(gdbRD("Zai").ToString)
                        .Shape_EA = CIntSafty(gdbRD("Shape").ToString)
                        .Use_EA = CIntSafty(gdbRD("Use").ToString)
                        .Garari_EA = CIntSafty(gdbRD("Garari").ToString)
                        .Ami_EA = CIntSafty(gdbRD("Ami").ToString)
                        If .Use_EA = 3 Then
                            .Use_EA = 0
                            .Ami_EA = 1
                        End If
                        .VB_EA = CIntSafty(gdbRD("VB").ToString)
                        .Iro_EA = Trim(gdbRD("Iro").ToString)
                        If .Iro_EA = "" Then .Iro_EA = "S"
                        .HiLo = CIntSafty(gdbRD("HiLo").ToString)
                        .AirInType = CIntSafty(gdbRD("AirInType").ToString)
                        .AirInHiLo = CIntSafty(gdbRD("AirInHiLo").ToString)
                        .SwType = CIntSafty(gdbRD("SwType").ToString)
                        .SWFlg = CIntSafty(gdbRD("SwFlg").ToString)
                    End With
                Else
                    'GroupNoは２件
                    With KikiBaseFlgNew(0)
                        .HiLo = CIntSafty(gdbRD("HiLo").ToString)
                        .AirInType = CIntSafty(gdbRD("AirInType").ToString)
                        .AirInHiLo = CIntSafty(gdbRD("AirInHiLo").ToString)
                        .SwType = CIntSafty(gdbRD("SwType").ToString)
                        .SWFlg = CIntSafty(gdbRD("SwFlg").ToString)
                    End With
                    With KikiBaseFlgNew(0)
                        .HiLo = CIntSafty(gdbRD("HiLo").ToString)
                        .AirInType = CIntSafty(gdbRD("AirInType").ToString)
                        .AirInHiLo = CIntSafty(gdbRD("AirInHiLo").ToString)
                        .SwType = CIntSafty(gdbRD("SwType").ToString)
                        .SWFlg = CIntSafty(gdbRD("SwFlg").ToString)
                    End With
                End If
                ' Exit Do limits the loop to the first row, whatever the table holds.
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' Structure assignment copies every field, so slot 1 becomes an independent copy of slot
        ' 0, including any fields the older table left unset.
        If intNewTableUse = 1 Then KikiBaseFlgNew(1) = KikiBaseFlgNew(0)

        If intNewTableUse = 0 Then
            Dim intQS As Short = 0
            Dim strTableNew As String = ""
            ' Slot intQS is filled from tblKikiBaseFlgNew_<intQS>; a table without rows leaves its
            ' slot as it was.
            For intQS = 0 To 1
                Select Case intQS
                    Case 0
                        strTableNew = "tblKikiBaseFlgNew_0"
                    Case 1
                        strTableNew = "tblKikiBaseFlgNew_1"
                End Select
                gcmd.CommandText = "select * from " & strTableNew
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then
                    'データ無し
                Else
                    'データ有り
                    Do While gdbRD.Read
                        With KikiBaseFlgNew(intQS)
                            .QhiType = CIntSafty(gdbRD("QhiType").ToString)
                            .QhiHiLo = CIntSafty(gdbRD("QhiHiLo").ToString)
                            .QhiFD = CIntSafty(gdbRD("QhiFD").ToString)
                            .QhiZai = CIntSafty(gdbRD("QhiZai").ToString)
                            .QhiShape = CIntSafty(gdbRD("QhiShape").ToString)
                            .QhiVB = CIntSafty(gdbRD("QhiVB").ToString)
                            .QhiIro = Trim(gdbRD("QhiIro").ToString)
                            If .QhiIro = "" Then .QhiIro = "S"

                            ' A stored type 41 is split into two fields: a row with QhiType 41
                            ' gives QhiType 4 and QhiKW_KWC 1, while a row with 4 gives 4 and 0.
                            ' UpdateKikiBaseFlg reverses this while writing.
                            If .QhiType = 41 Then
                                .QhiType = 4
                                .QhiKW_KWC = 1
                            Else
                                .QhiKW_KWC = 0
                            End If
                            'OA
                            .FD_OA = CIntSafty(gdbRD("FD_OA").ToString)
                            .Zai_OA = CIntSafty(gdbRD("Zai_OA").ToString)
                            .Shape_OA = CIntSafty(gdbRD("Shape_OA").ToString)
                            .Use_OA = CIntSafty(gdbRD("Use_OA").ToString)
                            .Garari_OA = CIntSafty(gdbRD("Garari_OA").ToString)
                            .Ami_OA = CIntSafty(gdbRD("Ami_OA").ToString)
                            .VB_OA = CIntSafty(gdbRD("VB_OA").ToString)
                            .Iro_OA = Trim(gdbRD("Iro_OA").ToString)
                            If .Iro_OA = "" Then .Iro_OA = "S"
                            'EA
                            .FD_EA = CIntSafty(gdbRD("FD_EA").ToString)
                            .Zai_EA = CIntSafty(gdbRD("Zai_EA").ToString)
                            .Shape_EA = CIntSafty(gdbRD("Shape_EA").ToString)
                            .Use_EA = CIntSafty(gdbRD("Use_EA").ToString)
                            .Garari_EA = CIntSafty(gdbRD("Garari_EA").ToString)
                            .Ami_EA = CIntSafty(gdbRD("Ami_EA").ToString)
                            .VB_EA = CIntSafty(gdbRD("VB_EA").ToString)
                            .Iro_EA = Trim(gdbRD("Iro_EA").ToString)
                            If .Iro_EA = "" Then .Iro_EA = "S"
                            .HiLo = CIntSafty(gdbRD("HiLo").ToString)
                            .AirInType = CIntSafty(gdbRD("AirInType").ToString)
                            .AirInHiLo = CIntSafty(gdbRD("AirInHiLo").ToString)
                            .SwType = CIntSafty(gdbRD("SwType").ToString)
                            .SWFlg = CIntSafty(gdbRD("SwFlg").ToString)
                        End With
                        Exit Do
                    Loop
                End If
                gdbRD.Close()
            Next
        End If

        ' Both selectors are reset and slot 0 is selected, which also refreshes
        ' mtargetKikiBaseInout from it.
        mintNowBase_HinbanSw = 0
        mintNowBase_InOut = 0
        Call setNowBaseFlg(0)
    End Sub
    ''' <summary>
    ''' Rewrites the three plan tables from the two slots, in the order tblKikiBaseFlg,
    ''' tblKikiBaseFlgNew_0, tblKikiBaseFlgNew_1. Each table is emptied and given one row holding
    ''' the plan group and plan numbers, then filled by an UPDATE without WHERE, which works because
    ''' that row is its only row. tblKikiBaseFlgNew_0 is always written, so a later ReadKikiBaseFlg
    ''' finds rows there and uses the newer layout.
    ''' </summary>
    Public Sub UpdateKikiBaseFlg(ByRef intPlanGroupNo As Short, ByRef intPlanNo As Short)
        Dim strTable As String = ""
        Dim intQS As Short = 0
        Dim strTableNew As String = ""

        ' The older table receives only slot 0, and only its Qhi type, HiLo, FD, Zai and Shape,
        ' its OA fields and the shared settings; no EA, QhiVB or QhiIro columns are written. It is
        ' written before the 41 conversion below, so its QhiType holds the in-memory value, such
        ' as 4.
        strTableNew = "tblKikiBaseFlg"
        gcmd.CommandText = "delete from " & strTableNew
        gcmd.ExecuteNonQuery()
        '
        gcmd.CommandText = "INSERT INTO " & strTableNew & " (PlanGroupNo,PlanNo) VALUES (" & intPlanGroupNo & "," & intPlanNo & ")"
        ' The new row carries only the plan group and plan numbers; the UPDATE that follows fills
        ' the remaining columns.
        gcmd.ExecuteNonQuery()
        '
        intQS = 0
        ' ShapeRev is always written as 2. Numbers are concatenated straight into the SQL, and
        ' each single quote in the colour is doubled, so a colour O'K is written as 'O''K'.
        gcmd.CommandText = "UPDATE " & strTableNew & " SET " &
        "QhiType=" & KikiBaseFlgNew(intQS).QhiType &
        ",QhiHiLo=" & KikiBaseFlgNew(intQS).QhiHiLo &
        ",QhiFD=" & KikiBaseFlgNew(intQS).QhiFD &
        ",QhiZai=" & KikiBaseFlgNew(intQS).QhiZai &
        ",QhiShape=" & KikiBaseFlgNew(intQS).QhiShape &
        ",FD=" & KikiBaseFlgNew(intQS).FD_OA &
        ",Zai=" & KikiBaseFlgNew(intQS).Zai_OA &
        ",Shape=" & KikiBaseFlgNew(intQS).Shape_OA &
        ",Use=" & KikiBaseFlgNew(intQS).Use_OA &
        ",HiLo=" & KikiBaseFlgNew(intQS).HiLo &
        ",AirInType=" & KikiBaseFlgNew(intQS).AirInType &
        ",AirInHiLo=" & KikiBaseFlgNew(intQS).AirInHiLo &
        ",VB=" & KikiBaseFlgNew(intQS).VB_OA &
        ",SwType=" & KikiBaseFlgNew(intQS).SwType &
        ",ShapeRev=2" &
        ",Garari=" & KikiBaseFlgNew(intQS).Garari_OA &
        ",Ami=" & KikiBaseFlgNew(intQS).Ami_OA &
        ",Iro='" & Replace(KikiBaseFlgNew(intQS).Iro_OA, "'", "''") & "'" &
        ",SWFlg=" & KikiBaseFlgNew(intQS).SWFlg
        gcmd.ExecuteNonQuery()

        strTableNew = "tblKikiBaseFlgNew_0"
        gcmd.CommandText = "delete from " & strTableNew
        gcmd.ExecuteNonQuery()

        gcmd.CommandText = "INSERT INTO " & strTableNew & " (PlanGroupNo,PlanNo) VALUES (" & intPlanGroupNo & "," & intPlanNo & ")"
        gcmd.ExecuteNonQuery()
        intQS = 0
        ' For the write only, type 4 with the KW flag set is stored as 41, the form
        ' ReadKikiBaseFlg splits back: QhiType 4 with QhiKW_KWC 1 is written as 41. A type other
        ' than 4 is written unchanged even when the flag is set.
        If KikiBaseFlgNew(intQS).QhiKW_KWC = 1 Then
            If KikiBaseFlgNew(intQS).QhiType = 4 Then
                KikiBaseFlgNew(intQS).QhiType = 41
            End If
        End If
        gcmd.CommandText = "UPDATE " & strTableNew & " SET " _
& "QhiType=" & KikiBaseFlgNew(intQS).QhiType _
& ",QhiHiLo=" & KikiBaseFlgNew(intQS).QhiHiLo _
& ",QhiFD=" & KikiBaseFlgNew(intQS).QhiFD _
& ",QhiZai=" & KikiBaseFlgNew(intQS).QhiZai _
& ",QhiShape=" & KikiBaseFlgNew(intQS).QhiShape _
& ",QhiVB=" & KikiBaseFlgNew(intQS).QhiVB _
& ",QhiIro='" & Replace(KikiBaseFlgNew(intQS).QhiIro, "'", "''") & "'" _
& ",FD_OA=" & KikiBaseFlgNew(intQS).FD_OA _
& ",Zai_OA=" & KikiBaseFlgNew(intQS).Zai_OA _
& ",Shape_OA=" & KikiBaseFlgNew(intQS).Shape_OA _
& ",Use_OA=" & KikiBaseFlgNew(intQS).Use_OA _
& ",Garari_OA=" & KikiBaseFlgNew(intQS).Garari_OA _
& ",Ami_OA=" & KikiBaseFlgNew(intQS).Ami_OA _
& ",VB_OA=" & KikiBaseFlgNew(intQS).VB_OA _
& ",Iro_OA='" & Replace(KikiBaseFlgNew(intQS).Iro_OA, "'", "''") & "'" _
& ",FD_EA=" & KikiBaseFlgNew(intQS).FD_EA _
& ",Zai_EA=" & KikiBaseFlgNew(intQS).Zai_EA _
& ",Shape_EA=" & KikiBaseFlgNew(intQS).Shape_EA _
& ",Use_EA=" & KikiBaseFlgNew(intQS).Use_EA _
& ",Garari_EA=" & KikiBaseFlgNew(intQS).Garari_EA _
& ",Ami_EA=" & KikiBaseFlgNew(intQS).Ami_EA _
& ",VB_EA=" & KikiBaseFlgNew(intQS).VB_EA _
& ",Iro_EA='" & Replace(KikiBaseFlgNew(intQS).Iro_EA, "'", "''") & "'" _
& ",HiLo=" & KikiBaseFlgNew(intQS).HiLo _
& ",AirInType=" & KikiBaseFlgNew(intQS).AirInType _
& ",AirInHiLo=" & KikiBaseFlgNew(intQS).AirInHiLo _
& ",SwType=" & KikiBaseFlgNew(intQS).SwType _
& ",SWFlg=" & KikiBaseFlgNew(intQS).SWFlg
        gcmd.ExecuteNonQuery()

        ' Restores the in-memory form right after the write, so later code sees 4 together with
        ' the flag again.
        If KikiBaseFlgNew(intQS).QhiType = 41 Then
            KikiBaseFlgNew(intQS).QhiType = 4
        End If

        ' The same delete, insert and update steps for slot 1 and tblKikiBaseFlgNew_1.
        strTableNew = "tblKikiBaseFlgNew_1"
        gcmd.CommandText = "delete from " & strTableNew
        gcmd.ExecuteNonQuery()

        gcmd.CommandText = "INSERT INTO " & strTableNew & " (PlanGroupNo,PlanNo) VALUES (" & intPlanGroupNo & "," & intPlanNo & ")"
        gcmd.ExecuteNonQuery()

        intQS = 1
        ' As for slot 0, 4 with the KW flag set is written as 41 and turned back into 4 after the
        ' UPDATE.
        If KikiBaseFlgNew(intQS).QhiKW_KWC = 1 Then
            If KikiBaseFlgNew(intQS).QhiType = 4 Then
                KikiBaseFlgNew(intQS).QhiType = 41
            End If
        End If
        gcmd.CommandText = "UPDATE " & strTableNew & " SET " _
& "QhiType=" & KikiBaseFlgNew(intQS).QhiType _
& ",QhiHiLo=" & KikiBaseFlgNew(intQS).QhiHiLo _
& ",QhiFD=" & KikiBaseFlgNew(intQS).QhiFD _
& ",QhiZai=" & KikiBaseFlgNew(intQS).QhiZai _
& ",QhiShape=" & KikiBaseFlgNew(intQS).QhiShape _
& ",QhiVB=" & KikiBaseFlgNew(intQS).QhiVB _
& ",QhiIro='" & Replace(KikiBaseFlgNew(intQS).QhiIro, "'", "''") & "'" _
& ",FD_OA=" & KikiBaseFlgNew(intQS).FD_OA _
& ",Zai_OA=" & KikiBaseFlgNew(intQS).Zai_OA _
& ",Shape_OA=" & KikiBaseFlgNew(intQS).Shape_OA _
& ",Use_OA=" & KikiBaseFlgNew(intQS).Use_OA _
& ",Garari_OA=" & KikiBaseFlgNew(intQS).Garari_OA _
& ",Ami_OA=" & KikiBaseFlgNew(intQS).Ami_OA _
& ",VB_OA=" & KikiBaseFlgNew(intQS).VB_OA _
& ",Iro_OA='" & Replace(KikiBaseFlgNew(intQS).Iro_OA, "'", "''") & "'" _
& ",FD_EA=" & KikiBaseFlgNew(intQS).FD_EA _
& ",Zai_EA=" & KikiBaseFlgNew(intQS).Zai_EA _
& ",Shape_EA=" & KikiBaseFlgNew(intQS).Shape_EA _
& ",Use_EA=" & KikiBaseFlgNew(intQS).Use_EA _
& ",Garari_EA=" & KikiBaseFlgNew(intQS).Garari_EA _
& ",Ami_EA=" & KikiBaseFlgNew(intQS).Ami_EA _
& ",VB_EA=" & KikiBaseFlgNew(intQS).VB_EA _
& ",Iro_EA='" & Replace(KikiBaseFlgNew(intQS).Iro_EA, "'", "''") & "'" _
& ",HiLo=" & KikiBaseFlgNew(intQS).HiLo _
& ",AirInType=" & KikiBaseFlgNew(intQS).AirInType _
& ",AirInHiLo=" & KikiBaseFlgNew(intQS).AirInHiLo _
& ",SwType=" & KikiBaseFlgNew(intQS).SwType _
& ",SWFlg=" & KikiBaseFlgNew(intQS).SWFlg
        gcmd.ExecuteNonQuery()

        ' Restores 4 in slot 1 once its row is written.
        If KikiBaseFlgNew(intQS).QhiType = 41 Then
            KikiBaseFlgNew(intQS).QhiType = 4
        End If

    End Sub

    ''' <summary>
    ''' Replaces fields that still hold the placeholder 9 with defaults from the hood master
    ''' database for a plan group and button number; fields with any other value are kept, apart
    ''' from the QhiType family rule. It reads one row from each of seven tables. The Qhi, OA and EA
    ''' tables ending in _D feed slot 0, those ending in _V feed slot 1, and tblHinHoodControl feeds
    ''' the shared settings of both slots. A missing row, or a DBNull in a column checked with
    ''' IsDBNull, leaves the placeholder in place.
    ''' </summary>
    Public Sub SetKikiBaseFlg_mdb(ByRef intPlanGroupNo As Short, ByRef intPlanNo As Short)
        Dim strTable As String = ""
        Dim strTableMain As String = ""
        Dim intQS As Short = 0
        ' Plan group 1 reads the PES database and any other group reads the SP database;
        ' DispKikiControl_mdb, chkHoodPtn and chkHoodPtnQhi make the same choice.
        If intPlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        strTableMain = "tblHinHoodControl_Qhi_D"
        intQS = 0
        ' The group and button numbers are concatenated into the SQL, and Exit Do below keeps only
        ' the first matching row.
        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            Do While gdbRDMstHinAuto.Read
                With KikiBaseFlgNew(intQS)
                    ' After an unset type takes the master value, the type is also forced into the
                    ' master's family. A master of 1 or less replaces a current 2, 3 or 4, and a
                    ' master above 1 replaces a current 0 or 1. For example, current 3 with master
                    ' 1 becomes 1, current 0 with master 4 becomes 4, and current 3 with master 2
                    ' stays 3. A current value outside 0 to 4 is not changed by the family test.
                    If Not IsDBNull(gdbRDMstHinAuto("QhiType")) Then
                        If .QhiType = 9 Then .QhiType = gdbRDMstHinAuto("QhiType")
                        'KWとWJは同時に選択できない
                        If gdbRDMstHinAuto("QhiType") <= 1 Then
                            If .QhiType = 2 Or .QhiType = 3 Or .QhiType = 4 Then .QhiType = gdbRDMstHinAuto("QhiType")
                        Else
                            If .QhiType = 0 Or .QhiType = 1 Then .QhiType = gdbRDMstHinAuto("QhiType")
                        End If
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiHiLo")) Then
                        If .QhiHiLo = 9 Then .QhiHiLo = gdbRDMstHinAuto("QhiHiLo")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiFD")) Then
                        If .QhiFD = 9 Then .QhiFD = gdbRDMstHinAuto("QhiFD")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiZai")) Then
                        If .QhiZai = 9 Then .QhiZai = gdbRDMstHinAuto("QhiZai")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiShape")) Then
                        If .QhiShape = 9 Then .QhiShape = gdbRDMstHinAuto("QhiShape")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("VB")) Then
                        If .QhiVB = 9 Then .QhiVB = gdbRDMstHinAuto("VB")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Iro")) Then
                        ' The colour placeholder is the string "9". It stays "9" when the master
                        ' colour is DBNull, while an empty colour still falls back to "S" on the
                        ' next line.
                        If .QhiIro = "9" Then .QhiIro = gdbRDMstHinAuto("Iro")
                    End If
                    If .QhiIro = "" Then .QhiIro = "S"
                End With
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' The same rules for slot 1, using the _V table.
        strTableMain = "tblHinHoodControl_Qhi_V"
        intQS = 1
        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            Do While gdbRDMstHinAuto.Read
                With KikiBaseFlgNew(intQS)
                    If Not IsDBNull(gdbRDMstHinAuto("QhiType")) Then
                        If .QhiType = 9 Then .QhiType = gdbRDMstHinAuto("QhiType")
                        'KWとWJは同時に選択できない
                        If gdbRDMstHinAuto("QhiType") <= 1 Then
                            If .QhiType = 2 Or .QhiType = 3 Or .QhiType = 4 Then .QhiType = gdbRDMstHinAuto("QhiType")
                        Else
                            If .QhiType = 0 Or .QhiType = 1 Then .QhiType = gdbRDMstHinAuto("QhiType")
                        End If
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiHiLo")) Then
                        If .QhiHiLo = 9 Then .QhiHiLo = gdbRDMstHinAuto("QhiHiLo")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiFD")) Then
                        If .QhiFD = 9 Then .QhiFD = gdbRDMstHinAuto("QhiFD")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiZai")) Then
                        If .QhiZai = 9 Then .QhiZai = gdbRDMstHinAuto("QhiZai")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("QhiShape")) Then
                        If .QhiShape = 9 Then .QhiShape = gdbRDMstHinAuto("QhiShape")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("VB")) Then
                        If .QhiVB = 9 Then .QhiVB = gdbRDMstHinAuto("VB")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Iro")) Then
                        If .QhiIro = "9" Then .QhiIro = gdbRDMstHinAuto("Iro")
                    End If
                    If .QhiIro = "" Then .QhiIro = "S"
                End With
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' The OA and EA master tables share the column names FD, Zai, Shape, Use, Garari, Ami, VB
        ' and Iro; the table being read decides whether the _OA or the _EA fields receive them. No
        ' Use-of-3 rewrite is applied to master values.
        strTableMain = "tblHinHoodControl_OA_D"
        intQS = 0

        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            'データ有り
            Do While gdbRDMstHinAuto.Read
                With KikiBaseFlgNew(intQS)
                    If Not IsDBNull(gdbRDMstHinAuto("FD")) Then
                        If .FD_OA = 9 Then .FD_OA = gdbRDMstHinAuto("FD")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Zai")) Then
                        If .Zai_OA = 9 Then .Zai_OA = gdbRDMstHinAuto("Zai")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Shape")) Then
                        If .Shape_OA = 9 Then .Shape_OA = gdbRDMstHinAuto("Shape")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Use")) Then
                        If .Use_OA = 9 Then .Use_OA = gdbRDMstHinAuto("Use")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Garari")) Then
                        If .Garari_OA = 9 Then .Garari_OA = gdbRDMstHinAuto("Garari")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Ami")) Then
                        If .Ami_OA = 9 Then .Ami_OA = gdbRDMstHinAuto("Ami")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("VB")) Then
                        If .VB_OA = 9 Then .VB_OA = gdbRDMstHinAuto("VB")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Iro")) Then
                        If .Iro_OA = "9" Then .Iro_OA = gdbRDMstHinAuto("Iro")
                    End If
                    If .Iro_OA = "" Then .Iro_OA = "S"
                End With
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' EA defaults for slot 0.
        strTableMain = "tblHinHoodControl_EA_D"
        intQS = 0

        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            'データ有り
            Do While gdbRDMstHinAuto.Read
                With KikiBaseFlgNew(intQS)
                    If Not IsDBNull(gdbRDMstHinAuto("FD")) Then
                        If .FD_EA = 9 Then .FD_EA = gdbRDMstHinAuto("FD")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Zai")) Then
                        If .Zai_EA = 9 Then .Zai_EA = gdbRDMstHinAuto("Zai")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Shape")) Then
                        If .Shape_EA = 9 Then .Shape_EA = gdbRDMstHinAuto("Shape")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Use")) Then
                        If .Use_EA = 9 Then .Use_EA = gdbRDMstHinAuto("Use")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Garari")) Then
                        If .Garari_EA = 9 Then .Garari_EA = gdbRDMstHinAuto("Garari")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Ami")) Then
                        If .Ami_EA = 9 Then .Ami_EA = gdbRDMstHinAuto("Ami")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("VB")) Then
                        If .VB_EA = 9 Then .VB_EA = gdbRDMstHinAuto("VB")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Iro")) Then
                        If .Iro_EA = "9" Then .Iro_EA = gdbRDMstHinAuto("Iro")
                    End If
                    If .Iro_EA = "" Then .Iro_EA = "S"
                End With
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' OA defaults for slot 1.
        strTableMain = "tblHinHoodControl_OA_V"
        intQS = 1

        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            'データ有り
            Do While gdbRDMstHinAuto.Read
                With KikiBaseFlgNew(intQS)
                    If Not IsDBNull(gdbRDMstHinAuto("FD")) Then
                        If .FD_OA = 9 Then .FD_OA = gdbRDMstHinAuto("FD")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Zai")) Then
                        If .Zai_OA = 9 Then .Zai_OA = gdbRDMstHinAuto("Zai")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Shape")) Then
                        If .Shape_OA = 9 Then .Shape_OA = gdbRDMstHinAuto("Shape")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Use")) Then
                        If .Use_OA = 9 Then .Use_OA = gdbRDMstHinAuto("Use")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Garari")) Then
                        If .Garari_OA = 9 Then .Garari_OA = gdbRDMstHinAuto("Garari")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Ami")) Then
                        If .Ami_OA = 9 Then .Ami_OA = gdbRDMstHinAuto("Ami")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("VB")) Then
                        If .VB_OA = 9 Then .VB_OA = gdbRDMstHinAuto("VB")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Iro")) Then
                        If .Iro_OA = "9" Then .Iro_OA = gdbRDMstHinAuto("Iro")
                    End If
                    If .Iro_OA = "" Then .Iro_OA = "S"
                End With
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' EA defaults for slot 1.
        strTableMain = "tblHinHoodControl_EA_V"
        intQS = 1

        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            'データ有り
            Do While gdbRDMstHinAuto.Read
                With KikiBaseFlgNew(intQS)
                    If Not IsDBNull(gdbRDMstHinAuto("FD")) Then
                        If .FD_EA = 9 Then .FD_EA = gdbRDMstHinAuto("FD")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Zai")) Then
                        If .Zai_EA = 9 Then .Zai_EA = gdbRDMstHinAuto("Zai")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Shape")) Then
                        If .Shape_EA = 9 Then .Shape_EA = gdbRDMstHinAuto("Shape")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Use")) Then
                        If .Use_EA = 9 Then .Use_EA = gdbRDMstHinAuto("Use")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Garari")) Then
                        If .Garari_EA = 9 Then .Garari_EA = gdbRDMstHinAuto("Garari")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Ami")) Then
                        If .Ami_EA = 9 Then .Ami_EA = gdbRDMstHinAuto("Ami")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("VB")) Then
                        If .VB_EA = 9 Then .VB_EA = gdbRDMstHinAuto("VB")
                    End If
                    If Not IsDBNull(gdbRDMstHinAuto("Iro")) Then
                        If .Iro_EA = "9" Then .Iro_EA = gdbRDMstHinAuto("Iro")
                    End If
                    If .Iro_EA = "" Then .Iro_EA = "S"
                End With
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' One row of tblHinHoodControl serves both slots, so unset shared settings in slot 0 and
        ' slot 1 get the same values.
        strTableMain = "tblHinHoodControl"
        intQS = 0

        gcmdMstHinAuto.CommandText = "select * from " & strTableMain & " WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            'データ有り
            Do While gdbRDMstHinAuto.Read
                For intQS = 0 To 1
                    With KikiBaseFlgNew(intQS)
                        If Not IsDBNull(gdbRDMstHinAuto("HiLo")) Then
                            If .HiLo = 9 Then .HiLo = gdbRDMstHinAuto("HiLo")
                        End If
                        If Not IsDBNull(gdbRDMstHinAuto("AirInType")) Then
                            If .AirInType = 9 Then .AirInType = gdbRDMstHinAuto("AirInType")
                        End If
                        If Not IsDBNull(gdbRDMstHinAuto("AirInHiLo")) Then
                            If .AirInHiLo = 9 Then .AirInHiLo = gdbRDMstHinAuto("AirInHiLo")
                        End If
                        ' SwType takes column SWC and SWFlg takes column SW.
                        If .SwType = 9 Then .SwType = gdbRDMstHinAuto("SWC")
                        If .SWFlg = 9 Then .SWFlg = gdbRDMstHinAuto("SW")
                        ' An unset KW flag takes frmMain.mintKW_KWC, the only value in this method
                        ' that does not come from the database.
                        If .QhiKW_KWC = 9 Then .QhiKW_KWC = frmMain.mintKW_KWC
                    End With
                Next
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

    End Sub
    ''' <summary>
    ''' Marks every field of both slots as unset with 9, or "9" for the string fields, so that the
    ''' next SetKikiBaseFlg_mdb call can fill each of them from the master tables. HinbanSW is left
    ''' untouched.
    ''' </summary>
    Public Sub InitKikiBaseFlg()
        Dim intQS As Short = 0
        For intQS = 0 To 1
            With KikiBaseFlgNew(intQS)
                .QhiType = 9
                .QhiHiLo = 9
                .QhiFD = 9
                .QhiZai = 9
                .QhiShape = 9
                .QhiVB = 9
                .QhiIro = "9"
                .FD_EA = 9
                .Zai_EA = 9
                .Shape_EA = 9
                .Use_EA = 9
                .Garari_EA = 9
                .Ami_EA = 9
                .VB_EA = 9
                .Iro_EA = "9"
                .FD_OA = 9
                .Zai_OA = 9
                .Shape_OA = 9
                .Use_OA = 9
                .Garari_OA = 9
                .Ami_OA = 9
                .VB_OA = 9
                .Iro_OA = "9"
                .HiLo = 9
                .AirInType = 9
                .AirInHiLo = 9
                .SwType = 9
                .SWFlg = 9
                .QhiKW_KWC = 9
            End With
        Next
    End Sub
    ''' <summary>
    ''' Sets up the diaKiki dialog for a plan group and button. It reads display switches from
    ''' tblHinHoodControl, fills the type lists from the current types of both slots, enables or
    ''' disables the panels and air-inlet options, and moves mTarKikiBaseFlg.AirInType onto an
    ''' enabled option. If no control row exists, every switch stays 0, so the Qhi and hood panels,
    ''' the HiLo and air-inlet frames and the slit option are all disabled.
    ''' </summary>
    Public Sub DispKikiControl_mdb(ByRef intPlanGroupNo As Short, ByRef intPlanNo As Short)
        Dim strTableMain As String = ""
        Dim intQhiHood As Short
        Dim intHoodDisp As Short
        Dim intQhiHoodV As Short
        Dim intHoodDispV As Short
        Dim intNetDisp As Short
        Dim intHiLoDisp As Short
        Dim intAirInDisp As Short
        Dim intAirInDispN As Short
        Dim intAirInDispF As Short
        Dim intSlitDisp As Short
        Dim intVBDisp As Short
        Dim intQc As Short = 0
        Dim intDispQhiType As Short = 10
        Dim intQS As Short = 0
        Dim Qhi_KWC As Short
        Dim Qhi_KWC_V As Short
        Dim QhiD As Short
        Dim QhiV As Short
        Dim intFanCoilSW As Short
        Dim intFanCoilSWC As Short
        If intPlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        '
        gcmdMstHinAuto.CommandText = "select * from tblHinHoodControl WHERE GroupNo=" & intPlanGroupNo & " AND ButtonNo=" & intPlanNo & " ORDER BY GroupNo,ButtonNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If Not gdbRDMstHinAuto.HasRows Then
            'データ無し
        Else
            Do While gdbRDMstHinAuto.Read
                ' A switch counts as on only when its converted value equals 1.
                intQhiHood = CIntSafty(gdbRDMstHinAuto("QhiDisp").ToString)
                intHoodDisp = CIntSafty(gdbRDMstHinAuto("HoodDisp").ToString)
                intQhiHoodV = CIntSafty(gdbRDMstHinAuto("QhiDisp_V").ToString)
                intHoodDispV = CIntSafty(gdbRDMstHinAuto("HoodDisp_V").ToString)
                intNetDisp = CIntSafty(gdbRDMstHinAuto("NetDisp").ToString)
                intHiLoDisp = CIntSafty(gdbRDMstHinAuto("HiLoDisp").ToString)
                intAirInDisp = CIntSafty(gdbRDMstHinAuto("AirInDisp").ToString)
                intAirInDispN = CIntSafty(gdbRDMstHinAuto("AirInDispN").ToString)
                intAirInDispF = CIntSafty(gdbRDMstHinAuto("AirInDispF").ToString)
                intSlitDisp = CIntSafty(gdbRDMstHinAuto("SlitDisp").ToString)
                intVBDisp = CIntSafty(gdbRDMstHinAuto("VBDisp").ToString)
                intDispQhiType = CIntSafty(gdbRDMstHinAuto("QhiType").ToString)
                intFanCoilSW = CIntSafty(gdbRDMstHinAuto("SW").ToString)
                intFanCoilSWC = CIntSafty(gdbRDMstHinAuto("SWC").ToString)
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        'Option設定
        QhiD = 0
        QhiV = 0
        Dim typeD As Short = 0
        Dim typeV As Short = 0
        ' The type lists and KW options follow the types already in the slots, so the slots need
        ' to be loaded before this runs.
        typeD = KikiBaseFlgNew(0).QhiType
        typeV = KikiBaseFlgNew(1).QhiType
        Qhi_KWC = KikiBaseFlgNew(0).QhiKW_KWC
        Qhi_KWC_V = KikiBaseFlgNew(1).QhiKW_KWC
        ' The KW flag is used as the index into the option-button array, so a flag of 0 checks the
        ' first button and 1 the second.
        diaKiki.optKW_D(Qhi_KWC).Checked = True
        diaKiki.optKW_V(Qhi_KWC_V).Checked = True

        ' The KW choice is offered only when the slot's type is 4.
        If typeD = 4 Then
            diaKiki.gpKW_KWC_0.Enabled = True
        Else
            diaKiki.gpKW_KWC_0.Enabled = False
        End If
        If typeV = 4 Then
            diaKiki.gpKW_KWC_1.Enabled = True
        Else
            diaKiki.gpKW_KWC_1.Enabled = False
        End If
        '
        QhiD = 0
        ' A type of 2 or higher lists the three W, X and KW entries, with lstQhiType holding their
        ' codes 2, 3 and 4 at the same positions; a lower type lists the A2 and V entries with
        ' codes 0 and 1. For example, type 3 lists codes 2, 3 and 4, so its entry is at position
        ' 1. Only one family is offered at a time, in line with the family rule in
        ' SetKikiBaseFlg_mdb.
        If typeD >= 2 Then
            With diaKiki.cboQhiType(QhiD)
                .Items.Clear()
                .Items.Add("W,WJﾀｲﾌﾟ")
                .Items.Add("X,XJﾀｲﾌﾟ")
                .Items.Add("KWﾀｲﾌﾟ")
            End With
            With diaKiki.lstQhiType(QhiD)
                .Items.Clear()
                .Items.Add("2")
                .Items.Add("3")
                .Items.Add("4")
            End With
        Else
            With diaKiki.cboQhiType(QhiD)
                .Items.Clear()
                .Items.Add("A2ﾀｲﾌﾟ")
                .Items.Add("Vﾀｲﾌﾟ")
            End With
            With diaKiki.lstQhiType(QhiD)
                .Items.Clear()
                .Items.Add("0")
                .Items.Add("1")
            End With
        End If
        '
        QhiV = 1
        ' The same list choice for slot 1, based on its own type.
        If (typeV >= 2) Then
            With diaKiki.cboQhiType(QhiV)
                .Items.Clear()
                .Items.Add("W,WJﾀｲﾌﾟ")
                .Items.Add("X,XJﾀｲﾌﾟ")
                .Items.Add("KWﾀｲﾌﾟ")
            End With
            With diaKiki.lstQhiType(QhiV)
                .Items.Clear()
                .Items.Add("2")
                .Items.Add("3")
                .Items.Add("4")
            End With
        Else
            With diaKiki.cboQhiType(QhiV)
                .Items.Clear()
                .Items.Add("A2ﾀｲﾌﾟ")
                .Items.Add("Vﾀｲﾌﾟ")
            End With
            With diaKiki.lstQhiType(QhiV)
                .Items.Clear()
                .Items.Add("0")
                .Items.Add("1")
            End With
        End If

        'QHOODD
        QhiD = 0
        ' Tag holds the state as the text "ON" or "OFF", alongside Enabled.
        If intQhiHood = 1 Then
            diaKiki.pan_Qhi(QhiD).Enabled = True
            diaKiki.pan_Qhi(QhiD).Tag = "ON"
        Else
            diaKiki.pan_Qhi(QhiD).Enabled = False
            diaKiki.pan_Qhi(QhiD).Tag = "OFF"
        End If
        'QHOODV
        QhiV = 1
        If intQhiHoodV = 1 Then
            diaKiki.pan_Qhi(QhiV).Enabled = True
            diaKiki.pan_Qhi(QhiV).Tag = "ON"
        Else
            diaKiki.pan_Qhi(QhiV).Enabled = False
            diaKiki.pan_Qhi(QhiV).Tag = "OFF"
        End If
        'HOODD
        QhiD = 0
        ' One switch governs both the OA and the EA panel of a slot.
        If intHoodDisp = 1 Then
            diaKiki.pan_HoodOA(QhiD).Enabled = True
            diaKiki.pan_HoodOA(QhiD).Tag = "ON"
            diaKiki.pan_HoodEA(QhiD).Enabled = True
            diaKiki.pan_HoodEA(QhiD).Tag = "ON"
        Else
            diaKiki.pan_HoodOA(QhiD).Enabled = False
            diaKiki.pan_HoodOA(QhiD).Tag = "OFF"
            diaKiki.pan_HoodEA(QhiD).Enabled = False
            diaKiki.pan_HoodEA(QhiD).Tag = "OFF"
        End If
        'HOODV
        QhiV = 1
        If intHoodDispV = 1 Then
            diaKiki.pan_HoodOA(QhiV).Enabled = True
            diaKiki.pan_HoodOA(QhiV).Tag = "ON"
            diaKiki.pan_HoodEA(QhiV).Enabled = True
            diaKiki.pan_HoodEA(QhiV).Tag = "ON"
        Else
            diaKiki.pan_HoodOA(QhiV).Enabled = False
            diaKiki.pan_HoodOA(QhiV).Tag = "OFF"
            diaKiki.pan_HoodEA(QhiV).Enabled = False
            diaKiki.pan_HoodEA(QhiV).Tag = "OFF"
        End If
        'HILO
        If intHiLoDisp = 1 Then
            diaKiki.fra_HiLo.Enabled = True
        Else
            diaKiki.fra_HiLo.Enabled = False
        End If
        'AIRIN
        If intAirInDisp = 1 Then
            ' Inside the enabled frame, option 0 follows AirInDispN, and option 1 together with
            ' gpIn_HiLo follows AirInDispF.
            diaKiki.fra_In.Enabled = True
            '
            If intAirInDispN = 1 Then
                diaKiki.optAirInType_0.Enabled = True
            Else
                diaKiki.optAirInType_0.Enabled = False
            End If
            If intAirInDispF = 1 Then
                diaKiki.optAirInType_1.Enabled = True
                diaKiki.gpIn_HiLo.Enabled = True
            Else
                diaKiki.optAirInType_1.Enabled = False
                diaKiki.gpIn_HiLo.Enabled = False
            End If
            ' The next three checks move AirInType off a disabled option, and they run in order,
            ' so each sees the previous result. AirInType 0 with option 0 off and option 1 on
            ' becomes 1, and the check for 1 then keeps it. If neither option is enabled, the
            ' value stays as it was.
            If mTarKikiBaseFlg.AirInType = 0 Then
                If diaKiki.optAirInType_0.Enabled = True Then
                    '処理しない
                Else
                    If diaKiki.optAirInType_1.Enabled = True Then
                        mTarKikiBaseFlg.AirInType = 1
                    End If
                End If
            End If
            If mTarKikiBaseFlg.AirInType = 1 Then
                If diaKiki.optAirInType_1.Enabled = True Then
                    '処理しない
                Else
                    If diaKiki.optAirInType_0.Enabled = True Then
                        mTarKikiBaseFlg.AirInType = 0
                    End If
                End If
            End If
            ' Type 2 depends on the slit switch, not on optAirInType_2, whose Enabled state is set
            ' only after this block. With slits off it moves to 0 if option 0 is enabled and then
            ' to 1 if option 1 is enabled, so with both enabled it ends at 1.
            If mTarKikiBaseFlg.AirInType = 2 Then
                If intSlitDisp = 1 Then
                    '処理しない
                Else
                    If diaKiki.optAirInType_0.Enabled = True Then
                        mTarKikiBaseFlg.AirInType = 0
                    End If
                    If diaKiki.optAirInType_1.Enabled = True Then
                        mTarKikiBaseFlg.AirInType = 1
                    End If
                End If
            End If


        Else
            ' With the frame disabled, AirInType is not adjusted.
            diaKiki.fra_In.Enabled = False
        End If
        'ANAE
        If intSlitDisp = 1 Then
            ' The slit option follows SlitDisp even when the air-inlet frame is disabled.
            diaKiki.optAirInType_2.Enabled = True
        Else
            diaKiki.optAirInType_2.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' For each slot, looks up the OA hood and then the EA hood in tblHinHood and writes the result
    ''' to that hood's label: either the series found for the chosen variant or the no-match
    ''' message. The query matches group, duct 100, material, shape, use, wind and the Garari and
    ''' Ami values, and the FD and VB fields then pick one of six part-number columns from the first
    ''' matching row.
    ''' </summary>
    Public Sub chkHoodPtn(ByRef intPlanGroupNo As Short, KikiBaseFlgPtn() As basKikiBaseSet.KikiBase)

        Dim intDuct As Short = 100
        Dim intZai As Short = 0
        Dim intShape As Short = 0
        Dim intUse As Short = 0
        Dim intWind As Short = 0
        Dim intGarari As Short = 0
        Dim intAmi As Short = 0
        '
        Dim strFY_Hinban As String = ""
        Dim strFY_Hinban_FD As String = ""
        Dim strVB_Hinban As String = ""
        Dim strVB_Hinban_FD As String = ""
        Dim strOther_Hinban As String = ""
        Dim strOther_Hinban_FD As String = ""
        Dim intNoMach As Short = 0
        Dim intQS As Short = 0
        Dim intEX_OA As Short = 0
        Dim strErrMsg As String = ""
        Dim strSeriesName As String = ""
        For intQS = 0 To 1
            ' intEX_OA = 1 starts the OA pass; the EA pass further down sets it to 0 and repeats
            ' the same steps with the _EA fields.
            intEX_OA = 1
            intZai = KikiBaseFlgPtn(intQS).Zai_OA
            intShape = KikiBaseFlgPtn(intQS).Shape_OA
            intUse = KikiBaseFlgPtn(intQS).Use_OA

            ' Wind depends on slot and side: slot 0 uses 0 for OA and 1 for EA, and slot 1 uses 3
            ' for OA and 4 for EA.
            If intQS = 0 Then
                If intEX_OA = 0 Then intWind = 1 Else intWind = 0
            Else
                If intEX_OA = 0 Then intWind = 4 Else intWind = 3
            End If

            intGarari = KikiBaseFlgPtn(intQS).Garari_OA
            intAmi = KikiBaseFlgPtn(intQS).Ami_OA
            If intPlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            gcmdMstHinAuto.CommandText = "select * from tblHinHood WHERE GroupNo=" & intPlanGroupNo _
            & " AND duct=" & intDuct _
            & " AND Zaisitu=" & intZai _
            & " AND Keijyou=" & intShape _
            & " AND Youto=" & intUse _
            & " AND Wind=" & intWind _
            & " AND Fuzoku_Garari=" & intGarari _
            & " AND Fuzoku_Musiami=" & intAmi _
            & " ORDER BY GroupNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            ' With no matching row, all six part-number strings are cleared, so whichever column
            ' is picked below is empty and the no-match message is shown.
            If Not gdbRDMstHinAuto.HasRows Then
                strFY_Hinban = ""
                strFY_Hinban_FD = ""
                strVB_Hinban = ""
                strVB_Hinban_FD = ""
                strOther_Hinban = ""
                strOther_Hinban_FD = ""
            Else
                Do While gdbRDMstHinAuto.Read
                    strFY_Hinban = Trim(gdbRDMstHinAuto("FY_Hinban").ToString)
                    strFY_Hinban_FD = Trim(gdbRDMstHinAuto("FY_Hinban_FD").ToString)
                    strVB_Hinban = Trim(gdbRDMstHinAuto("VB_Hinban").ToString)
                    strVB_Hinban_FD = Trim(gdbRDMstHinAuto("VB_Hinban_FD").ToString)
                    strOther_Hinban = Trim(gdbRDMstHinAuto("Other_Hinban").ToString)
                    strOther_Hinban_FD = Trim(gdbRDMstHinAuto("Other_Hinban_FD").ToString)
                    Exit Do
                Loop
            End If
            ' Closed before the EA pass reuses the shared command.
            gdbRDMstHinAuto.Close()
            '
            strSeriesName = ""
            intNoMach = 0
            ' With intEX_OA set to 1 above, this pass takes the OA branch. An FD of 0 picks from
            ' the plain columns and any other FD from the _FD columns, and VB 0, 1 and 2 pick the
            ' FY, VB and Other column. For example, FD_OA 1 with VB_OA 2 uses Other_Hinban_FD. A
            ' VB outside 0 to 2 matches no case, so neither a series nor the no-match flag is set
            ' and the label text ends up empty.
            If intEX_OA = 0 Then
                If KikiBaseFlgPtn(intQS).FD_EA = 0 Then
                    Select Case KikiBaseFlgPtn(intQS).VB_EA
                        Case 0
                            If Trim(strFY_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban
                            End If
                        Case 1
                            If Trim(strVB_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban
                            End If
                        Case 2
                            If Trim(strOther_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban
                            End If
                    End Select
                Else
                    Select Case KikiBaseFlgPtn(intQS).VB_EA
                        Case 0
                            If Trim(strFY_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban_FD
                            End If
                        Case 1
                            If Trim(strVB_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban_FD
                            End If
                        Case 2
                            If Trim(strOther_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban_FD
                            End If
                    End Select
                End If
            Else
                If KikiBaseFlgPtn(intQS).FD_OA = 0 Then
                    Select Case KikiBaseFlgPtn(intQS).VB_OA
                        Case 0
                            If Trim(strFY_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban
                            End If
                        Case 1
                            If Trim(strVB_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban
                            End If
                        Case 2
                            If Trim(strOther_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban
                            End If
                    End Select
                Else
                    Select Case KikiBaseFlgPtn(intQS).VB_OA
                        Case 0
                            If Trim(strFY_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban_FD
                            End If
                        Case 1
                            If Trim(strVB_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban_FD
                            End If
                        Case 2
                            If Trim(strOther_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban_FD
                            End If
                    End Select
                End If

            End If
            '
            Dim lblCrt As Label
            strErrMsg = ""
            If intEX_OA = 0 Then
                lblCrt = diaKiki.lblMsgHood_EA(intQS)
            Else
                lblCrt = diaKiki.lblMsgHood_OA(intQS)
            End If
            ' A part number P found above is shown as ｢P」シリーズ; an empty result leaves the text
            ' empty.
            If Not strSeriesName = "" Then
                strSeriesName = "｢" & strSeriesName & "」シリーズ"
            End If

            ' The no-match text takes precedence over any series name, and the label is made
            ' visible in both cases.
            If intNoMach = 1 Then
                lblCrt.Text = "選択条件のフードはありません。"
            Else
                lblCrt.Text = strSeriesName
            End If
            lblCrt.Visible = True


            ' EA pass: the same lookup and column choice using the _EA fields, with wind 1 or 4.
            intEX_OA = 0
            intZai = KikiBaseFlgPtn(intQS).Zai_EA
            intShape = KikiBaseFlgPtn(intQS).Shape_EA
            intUse = KikiBaseFlgPtn(intQS).Use_EA

            If intQS = 0 Then
                If intEX_OA = 0 Then intWind = 1 Else intWind = 0
            Else
                If intEX_OA = 0 Then intWind = 4 Else intWind = 3
            End If

            intGarari = KikiBaseFlgPtn(intQS).Garari_EA
            intAmi = KikiBaseFlgPtn(intQS).Ami_EA
            If intPlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            gcmdMstHinAuto.CommandText = "select * from tblHinHood WHERE GroupNo=" & intPlanGroupNo _
            & " AND duct=" & intDuct _
            & " AND Zaisitu=" & intZai _
            & " AND Keijyou=" & intShape _
            & " AND Youto=" & intUse _
            & " AND Wind=" & intWind _
            & " AND Fuzoku_Garari=" & intGarari _
            & " AND Fuzoku_Musiami=" & intAmi _
            & " ORDER BY GroupNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            If Not gdbRDMstHinAuto.HasRows Then
                strFY_Hinban = ""
                strFY_Hinban_FD = ""
                strVB_Hinban = ""
                strVB_Hinban_FD = ""
                strOther_Hinban = ""
                strOther_Hinban_FD = ""
            Else
                Do While gdbRDMstHinAuto.Read
                    strFY_Hinban = Trim(gdbRDMstHinAuto("FY_Hinban").ToString)
                    strFY_Hinban_FD = Trim(gdbRDMstHinAuto("FY_Hinban_FD").ToString)
                    strVB_Hinban = Trim(gdbRDMstHinAuto("VB_Hinban").ToString)
                    strVB_Hinban_FD = Trim(gdbRDMstHinAuto("VB_Hinban_FD").ToString)
                    strOther_Hinban = Trim(gdbRDMstHinAuto("Other_Hinban").ToString)
                    strOther_Hinban_FD = Trim(gdbRDMstHinAuto("Other_Hinban_FD").ToString)
                    Exit Do
                Loop
            End If
            gdbRDMstHinAuto.Close()
            '
            strSeriesName = ""
            intNoMach = 0
            ' Here intEX_OA is 0, so the EA branch is taken with FD_EA and VB_EA.
            If intEX_OA = 0 Then
                If KikiBaseFlgPtn(intQS).FD_EA = 0 Then
                    Select Case KikiBaseFlgPtn(intQS).VB_EA
                        Case 0
                            If Trim(strFY_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban
                            End If
                        Case 1
                            If Trim(strVB_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban
                            End If
                        Case 2
                            If Trim(strOther_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban
                            End If
                    End Select
                Else
                    Select Case KikiBaseFlgPtn(intQS).VB_EA
                        Case 0
                            If Trim(strFY_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban_FD
                            End If
                        Case 1
                            If Trim(strVB_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban_FD
                            End If
                        Case 2
                            If Trim(strOther_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban_FD
                            End If
                    End Select
                End If
            Else
                If KikiBaseFlgPtn(intQS).FD_OA = 0 Then
                    Select Case KikiBaseFlgPtn(intQS).VB_OA
                        Case 0
                            If Trim(strFY_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban
                            End If
                        Case 1
                            If Trim(strVB_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban
                            End If
                        Case 2
                            If Trim(strOther_Hinban) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban
                            End If
                    End Select
                Else
                    Select Case KikiBaseFlgPtn(intQS).VB_OA
                        Case 0
                            If Trim(strFY_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strFY_Hinban_FD
                            End If
                        Case 1
                            If Trim(strVB_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strVB_Hinban_FD
                            End If
                        Case 2
                            If Trim(strOther_Hinban_FD) = "" Then
                                intNoMach = 1
                            Else
                                strSeriesName = strOther_Hinban_FD
                            End If
                    End Select
                End If

            End If
            '
            strErrMsg = ""
            ' The EA result goes to lblMsgHood_EA of the same slot.
            If intEX_OA = 0 Then
                lblCrt = diaKiki.lblMsgHood_EA(intQS)
            Else
                lblCrt = diaKiki.lblMsgHood_OA(intQS)
            End If
            If Not strSeriesName = "" Then
                strSeriesName = "｢" & strSeriesName & "」シリーズ"
            End If

            If intNoMach = 1 Then
                lblCrt.Text = "選択条件のフードはありません。"
            Else
                lblCrt.Text = strSeriesName
            End If
            lblCrt.Visible = True
        Next
    End Sub
    ''' <summary>
    ''' Runs the same series lookup for the Qhi hood of each slot, but builds the material, shape,
    ''' wind and duct codes from the Qhi fields and does not filter on the Garari and Ami columns.
    ''' The result for each slot goes to lblMsgHoodQhi.
    ''' </summary>
    Public Sub chkHoodPtnQhi(ByRef intPlanGroupNo As Short, KikiBaseFlgPtn() As basKikiBaseSet.KikiBase)
        'Option設定
        Dim intDuct As Short = 100
        Dim intZai As Short = 0
        Dim intShape As Short = 0
        Dim intUse As Short = 0
        Dim intWind As Short = 0
        '
        Dim strFY_Hinban As String = ""
        Dim strFY_Hinban_FD As String = ""
        Dim strVB_Hinban As String = ""
        Dim strVB_Hinban_FD As String = ""
        Dim strOther_Hinban As String = ""
        Dim strOther_Hinban_FD As String = ""
        Dim intNoMach As Short = 0
        Dim intQS As Short = 0
        Dim strSeriesName As String = ""
        Dim strErrMsg As String = ""
        For intQS = 0 To 1
            ' The Qhi flags map to fixed master codes: QhiZai 0 gives 93 and any other value 91,
            ' QhiShape 0 gives 91 and any other value 94, use is always 0, wind is 2 for slot 0
            ' and 5 for slot 1, and type 4 uses duct 150 instead of 100. For example, slot 1 with
            ' QhiZai 1, QhiShape 0 and QhiType 4 queries Zaisitu 91, Keijyou 91, Wind 5 and duct
            ' 150.
            If KikiBaseFlgPtn(intQS).QhiZai = 0 Then intZai = 93 Else intZai = 91
            If KikiBaseFlgPtn(intQS).QhiShape = 0 Then intShape = 91 Else intShape = 94
            intUse = 0
            If intQS = 0 Then intWind = 2 Else intWind = 5
            If KikiBaseFlgPtn(intQS).QhiType = 4 Then intDuct = 150 Else intDuct = 100
            If intPlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            gcmdMstHinAuto.CommandText = "select * from tblHinHood WHERE GroupNo=" & intPlanGroupNo _
            & " AND duct=" & intDuct _
            & " AND Zaisitu=" & intZai _
            & " AND Keijyou=" & intShape _
            & " AND Youto=" & intUse _
            & " AND Wind=" & intWind _
            & " ORDER BY GroupNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            If Not gdbRDMstHinAuto.HasRows Then
                strFY_Hinban = ""
                strFY_Hinban_FD = ""
                strVB_Hinban = ""
                strVB_Hinban_FD = ""
                strOther_Hinban = ""
                strOther_Hinban_FD = ""
            Else
                Do While gdbRDMstHinAuto.Read
                    strFY_Hinban = Trim(gdbRDMstHinAuto("FY_Hinban").ToString)
                    strFY_Hinban_FD = Trim(gdbRDMstHinAuto("FY_Hinban_FD").ToString)
                    strVB_Hinban = Trim(gdbRDMstHinAuto("VB_Hinban").ToString)
                    strVB_Hinban_FD = Trim(gdbRDMstHinAuto("VB_Hinban_FD").ToString)
                    strOther_Hinban = Trim(gdbRDMstHinAuto("Other_Hinban").ToString)
                    strOther_Hinban_FD = Trim(gdbRDMstHinAuto("Other_Hinban_FD").ToString)
                    Exit Do
                Loop
            End If
            gdbRDMstHinAuto.Close()
            '
            strSeriesName = ""
            intNoMach = 0
            ' QhiFD and QhiVB choose the part-number column the same way FD and VB do in
            ' chkHoodPtn.
            If KikiBaseFlgPtn(intQS).QhiFD = 0 Then
                Select Case KikiBaseFlgPtn(intQS).QhiVB
                    Case 0
                        If Trim(strFY_Hinban) = "" Then
                            intNoMach = 1
                        Else
                            strSeriesName = strFY_Hinban
                        End If
                    Case 1
                        If Trim(strVB_Hinban) = "" Then
                            intNoMach = 1
                        Else
                            strSeriesName = strVB_Hinban
                        End If
                    Case 2
                        If Trim(strOther_Hinban) = "" Then
                            intNoMach = 1
                        Else
                            strSeriesName = strOther_Hinban
                        End If
                End Select
            Else
                Select Case KikiBaseFlgPtn(intQS).QhiVB
                    Case 0
                        If Trim(strFY_Hinban_FD) = "" Then
                            intNoMach = 1
                        Else
                            strSeriesName = strFY_Hinban_FD
                        End If
                    Case 1
                        If Trim(strVB_Hinban_FD) = "" Then
                            intNoMach = 1
                        Else
                            strSeriesName = strVB_Hinban_FD
                        End If
                    Case 2
                        If Trim(strOther_Hinban_FD) = "" Then
                            intNoMach = 1
                        Else
                            strSeriesName = strOther_Hinban_FD
                        End If
                End Select
            End If
            '
            Dim lblCrt As Label
            strErrMsg = ""
            lblCrt = diaKiki.lblMsgHoodQhi(intQS)
            If Not strSeriesName = "" Then
                strSeriesName = "｢" & strSeriesName & "」シリーズ"
            End If

            If intNoMach = 1 Then
                lblCrt.Text = "選択条件のフードはありません。"
            Else
                lblCrt.Text = strSeriesName
            End If
            lblCrt.Visible = True
        Next
    End Sub
    ''' <summary>
    ''' Makes slot 0 or 1 current by copying it into mTarKikiBaseFlg, stamps the copy's HinbanSW and
    ''' refreshes mtargetKikiBaseInout. Any other argument leaves the previous mTarKikiBaseFlg
    ''' contents in place but still changes mintNowBase_HinbanSw and the copy's HinbanSW.
    ''' </summary>
    Public Sub setNowBaseFlg(ByVal intHinbanSW As Short)
        mintNowBase_HinbanSw = intHinbanSW
        Select Case mintNowBase_HinbanSw
            Case 0
                mTarKikiBaseFlg = KikiBaseFlgNew(0)
            Case 1
                mTarKikiBaseFlg = KikiBaseFlgNew(1)
        End Select
        mTarKikiBaseFlg.HinbanSW = mintNowBase_HinbanSw
        Call setNowBaseInout()
    End Sub
    ''' <summary>
    ''' Splits mTarKikiBaseFlg into mtargetKikiBaseInout, with element 0 taking the EA fields and
    ''' element 1 the OA fields, the reverse of the OA-then-EA order used in chkHoodPtn. The array
    ''' must already have two elements, which ReadKikiBaseFlg provides, and later edits to it do not
    ''' flow back into mTarKikiBaseFlg.
    ''' </summary>
    Public Sub setNowBaseInout()
        Dim intQS As Short = 0
        For intQS = 0 To 1
            With mtargetKikiBaseInout(intQS)
                Select Case intQS
                    Case 0
                        .FD = mTarKikiBaseFlg.FD_EA
                        .Zai = mTarKikiBaseFlg.Zai_EA
                        .Shape = mTarKikiBaseFlg.Shape_EA
                        .Use = mTarKikiBaseFlg.Use_EA
                        .Garari = mTarKikiBaseFlg.Garari_EA
                        .Ami = mTarKikiBaseFlg.Ami_EA
                        .VB = mTarKikiBaseFlg.VB_EA
                        .Iro = mTarKikiBaseFlg.Iro_EA
                    Case 1
                        .FD = mTarKikiBaseFlg.FD_OA
                        .Zai = mTarKikiBaseFlg.Zai_OA
                        .Shape = mTarKikiBaseFlg.Shape_OA
                        .Use = mTarKikiBaseFlg.Use_OA
                        .Garari = mTarKikiBaseFlg.Garari_OA
                        .Ami = mTarKikiBaseFlg.Ami_OA
                        .VB = mTarKikiBaseFlg.VB_OA
                        .Iro = mTarKikiBaseFlg.Iro_OA
                End Select
            End With
        Next
    End Sub
End Module
