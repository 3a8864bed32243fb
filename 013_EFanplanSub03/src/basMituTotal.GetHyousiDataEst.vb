' Builds the cover-sheet data for the ventilation estimate and decides the FD type flag used with
' it. Get_HyousiData_EST finds which of four product categories have rows in tblEstCalc and fills
' one H_D row per category with a label and an amount. It then stores the grand total in
' H_D.goukei and writes it to the Estimate column of the tblKenmei record for L_W.KanriNo.
' ApplyMintFDTypeForEstimate resets mintFDType to 0, then sets it to 1 from either tblBukken2 or
' the hood control settings, depending on L_W.PlanNo.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module basMituTotal
#Region "見積表出力(データセット)"
    '  機能      : 見積表出力(データセット)を作成する
    Public Function Get_HyousiData_EST(ByRef intSw As Short) As Object
        ' Ret becomes True only at the end. If an error occurs and ErrMsg returns False, Ret is
        ' returned while still unset.
        Dim Ret As Object
        Dim i As Short, j As Short
        Dim strSQL As String = ""
        Dim j2 As Integer, tnk As Integer
        Dim k As Short
        Dim Srts(2) As String
        Dim Sgrp(2) As Short
        Dim intkaisuu As Short, My As Short
        Dim blnFind As Boolean
        Dim intDanMax As Integer = 0, intDanNow As Short = 0
        Dim shinsyu_D(4) As String
        Dim syu_D(4) As String
        Dim blnRD As Boolean
        Dim S_Sort As String = ""
        Dim intSort As Short = 0

        On Error GoTo ErrorHandler

        '機種分使用数(最大台数分)
        shinsyu_D(0) = "FY-0"
        shinsyu_D(1) = "FY-1"
        shinsyu_D(2) = "VB"
        shinsyu_D(3) = "ZZ"
        For My = 0 To 3
            syu_D(My) = ""
        Next My
        j = 0
        intSort = 0
        'マスタから情報取得


        For My = 0 To 3
            gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" & shinsyu_D(My) & "' ORDER BY Syu,Hinban"
            gdbRDEst = gcmdEst.ExecuteReader()
            blnRD = gdbRDEst.HasRows()
            If blnRD = True Then
                Call gdbRDEst.Read()
                syu_D(j) = shinsyu_D(My)
                j = j + 1
            End If
            Call gdbRDEst.Close()
        Next My


        '初期化
        ReDim H_D.bangou(j)
        ' ReDim to j gives j+1 elements (0..j), but only indexes 0..j-1 are used below.
        ReDim H_D.hinmei(j)
        ReDim H_D.suryou(j)
        ReDim H_D.Kingaku(j)
        ReDim H_D.Hinban(j)
        ReDim H_D.Plan(j)
        ReDim H_D.RoomIDSub(j)
        ReDim H_D.kisyu_no(j)

        For My = 0 To j - 1
            H_D.bangou(My) = 0
            H_D.hinmei(My) = ""
            H_D.suryou(My) = 0
            H_D.Kingaku(My) = 0
            H_D.Hinban(My) = ""
            H_D.Plan(My) = ""
            H_D.RoomIDSub(My) = ""
            H_D.kisyu_no(My) = 0
        Next My

        ' bangou is the slot index among the categories that are present. The Case Else branch
        ' gets no label here, but slots 0..j-1 only ever hold the four codes.
        For My = 0 To j - 1
            S_Sort = ""

            Select Case syu_D(My)
                Case "FY-0"
                    S_Sort = "換気送風機器(FY品番)"
                    intSort = 0
                Case "FY-1"
                    S_Sort = "換気送風機器(FYﾀﾞｸﾄ用部材)"
                    intSort = 1
                Case "VB"
                    S_Sort = "換気送風機器(VB品番)"
                    intSort = 0
                Case "ZZ"
                    S_Sort = "換気送風機器(その他)"
                    intSort = 0
                Case Else

            End Select

            H_D.bangou(My) = My
            H_D.hinmei(My) = S_Sort
            H_D.suryou(My) = 1
            H_D.Kingaku(My) = 0
            H_D.Plan(My) = 1
            H_D.RoomIDSub(My) = 0
            H_D.kisyu_no(My) = 1
        Next My

        strSQL = ""
        'マスタから情報取得
        For My = 0 To j - 1
            ' Each category's amount is rebuilt from zero by summing quantity times adjusted unit
            ' price over all of its rows.
            intkaisuu = 0
            tnk = 0 : j2 = 0


            '機種分使用数(最大台数分)
            gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" & syu_D(My) & "' ORDER BY Syu,Hinban"
            gdbRDEst = gcmdEst.ExecuteReader()
            If gdbRDEst.HasRows() Then
                Do Until gdbRDEst.Read() = False
                    k = CIntSafty(gdbRDEst("Daisu").ToString)
                    tnk = CLngSafty(gdbRDEst("Tanka").ToString)
                    ' The stored Tanka goes through CalcTaskPrice before use. If CalcTaskPrice
                    ' gives 500 for one row with Daisu 2 and 100 for another with Daisu 3, j2 is
                    ' 1000 + 300 = 1300.
                    tnk = CalcTaskPrice(tnk)
                    j2 = j2 + CLngSafty(tnk * k)

                    intkaisuu = intkaisuu + 1
                Loop
            End If
            Call gdbRDEst.Close()

            H_D.Kingaku(My) = j2
        Next My

        '合計値
        j2 = 0
        ' j2 is reused here to hold the grand total across all category rows.
        For i = 0 To j - 1
            j2 = j2 + H_D.Kingaku(i)
        Next i

        H_D.goukei = j2

        Call OpenBukkenDB()
        ' The KanriNo parameter added for this SELECT is also used by the UPDATE, so
        ' Parameters.Clear must stay after ExecuteNonQuery.
        gcmdKen.CommandText = "select * from tblKenmei WHERE KanriNo=?"
        gcmdKen.Parameters.Clear()
        gcmdKen.Parameters.AddWithValue("@KanriNo", Trim(L_W.KanriNo))
        gdbRD = gcmdKen.ExecuteReader()
        blnFind = gdbRD.HasRows
        Call gdbRD.Close()
        ' If no tblKenmei record matches, nothing is written, but the function still returns True.
        If blnFind = True Then
            gcmdKen.CommandText = "UPDATE tblKenmei SET Estimate=" & j2 & " WHERE KanriNo=?"
            Call gcmdKen.ExecuteNonQuery()
        End If
        gcmdKen.Parameters.Clear()
        If gcnKenmeiDatabase.State = ConnectionState.Open Then gcnKenmeiDatabase.Close()

        Ret = True
        Return Ret


ErrorHandler:
        ' When ErrMsg returns True, execution resumes at the statement after the one that failed.
        If ErrMsg(Err.Number, "Get_HyousiData_EST") Then Resume Next

        On Error GoTo 0
        Return Ret
    End Function
#End Region

    Public Sub ApplyMintFDTypeFromHoodControl()
        ' The flag is reset first, so an error or a missing row leaves it at 0.
        mintFDType = 0
        Dim intFD As Short = 0

        On Error GoTo ErrorHandler

        ' Only the first row of the flag table is read.
        gcmd.CommandText = "select QhiFD,FD_OA from tblKikiBaseFlgNew_0"
        Dim rdFlg As OleDbDataReader = gcmd.ExecuteReader()
        If rdFlg IsNot Nothing AndAlso rdFlg.HasRows Then
            Call rdFlg.Read()
            Call OpenAutoPESDB()
            Call OpenAutoSPDB()
            Dim cmdHood As New OleDbCommand()
            ' PlanGroupNo 1 reads the PES master and any other group reads the SP master, so both
            ' databases are opened beforehand.
            If L_W.PlanGroupNo = 1 Then
                cmdHood.Connection = gcnMstHinAutoPESDatabase
            Else
                cmdHood.Connection = gcnMstHinAutoSPDatabase
            End If
            cmdHood.CommandText = "select * from tblHinHoodControl WHERE GroupNo=" & CInt(L_W.PlanGroupNo) & " and ButtonNo=" & CInt(L_W.PlanNo)
            Dim rdHood As OleDbDataReader = cmdHood.ExecuteReader()
            If rdHood IsNot Nothing AndAlso rdHood.HasRows Then
                Call rdHood.Read()
                Dim intQhi As Integer = 0
                Dim intHood As Integer = 0
                If Not IsDBNull(rdHood("QhiDisp")) Then
                    intQhi = CIntSafty(rdHood("QhiDisp").ToString())
                End If
                If Not IsDBNull(rdHood("HoodDisp")) Then
                    intHood = CIntSafty(rdHood("HoodDisp").ToString())
                End If
                ' In effect, HoodDisp = 1 selects FD_OA and anything else selects QhiFD. For
                ' example, QhiDisp = 1 with HoodDisp = 0 picks QhiFD. If no hood-control row
                ' matches, intFD stays 0.
                If intQhi = 1 And intHood = 1 Then
                    intFD = CIntSafty(rdFlg("FD_OA").ToString())
                ElseIf intQhi = 1 Then
                    intFD = CIntSafty(rdFlg("QhiFD").ToString())
                ElseIf intHood = 1 Then
                    intFD = CIntSafty(rdFlg("FD_OA").ToString())
                Else
                    intFD = CIntSafty(rdFlg("QhiFD").ToString())
                End If
            End If
            If rdHood IsNot Nothing Then
                If Not rdHood.IsClosed Then
                    Call rdHood.Close()
                End If
            End If
            Call cmdHood.Dispose()
        End If
        If rdFlg IsNot Nothing Then
            If Not rdFlg.IsClosed Then
                Call rdFlg.Close()
            End If
        End If
        ' Any positive value in the chosen column gives type 1.
        If intFD > 0 Then
            mintFDType = 1
        End If

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        On Error GoTo 0
    End Sub

    Public Sub ApplyMintFDTypeFromBukken2()
        mintFDType = 0

        On Error GoTo ErrorHandler

        gcmd.CommandText = "SELECT FDType FROM tblBukken2"
        Dim rdBukken As OleDbDataReader = gcmd.ExecuteReader()
        If rdBukken IsNot Nothing AndAlso rdBukken.HasRows Then
            Call rdBukken.Read()
            ' Only an FDType of exactly 1 on the first row sets the flag.
            If CIntSafty(rdBukken("FDType").ToString()) = 1 Then
                mintFDType = 1
            End If
        End If
        If rdBukken IsNot Nothing AndAlso Not rdBukken.IsClosed Then
            Call rdBukken.Close()
        End If

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        On Error GoTo 0
    End Sub

    Public Sub ApplyMintFDTypeForEstimate()
        ' Plans numbered 50 or above take the flag from tblBukken2, and lower numbers take it from
        ' the hood control settings.
        If Not (L_W.PlanNo < 50) Then
            Call ApplyMintFDTypeFromBukken2()
        Else
            Call ApplyMintFDTypeFromHoodControl()
        End If
    End Sub
End Module
