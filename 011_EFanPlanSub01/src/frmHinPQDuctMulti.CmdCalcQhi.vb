' Each notch button works out the operating point of a branched duct system. It runs a first
' duct-loss pass, fetches the notch's P-Q curve, splines it and finds its intersection, then
' recomputes the loss at that airflow. The RA/SA buttons switch mintMode and reload the inputs.
' The form fields mintMode, mintLH and SelectNoti carry the current choice from one handler to the
' other.
Option Strict Off
Option Explicit On

Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    'ノッチボタン押下 : 選んだノッチで分岐ダクトの圧損を計算し、運転点 (lblQ1/lblP1) を出す
    Public Sub cmdCalc_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc_0.Click, cmdCalc_1.Click, _
            cmdCalc_2.Click, cmdCalc_3.Click, cmdCalc_4.Click, cmdCalc_5.Click, cmdCalc_6.Click, cmdCalc_7.Click, cmdCalc_8.Click, cmdCalc_9.Click
        Dim Index As Short
        Dim intDispType As Short
        Dim intNoti As Short
        Dim sngY1 As Single
        Dim sngQ1 As Single
        Dim sngP1 As Single
        Dim sngWork As Single
        Dim sngTotalP As Single
        Dim sngTotalQ As Single
        Dim sngResultX(50) As Single
        Dim sngResultY(50) As Single

        If mintActivate = 1 Then Exit Sub
        If Sender Is Nothing Then Exit Sub

        ' The index is the text after the underscore in the button name. For example, "cmdCalc_3"
        ' gives 3, so SelectNoti and gintNoch become 4 (one-based), while mintLH stores the
        ' zero-based 3 for the current mode.
        Index = CShort(Mid(Sender.Name, InStr(Sender.Name, "_") + 1))
        SelectNoti = Index + 1
        gintNoch = SelectNoti
        mintLH(mintMode) = Index

        ' Y1切片は H (先頭ノッチ) だけに効く
        sngY1 = 0
        If Index = 0 Then sngY1 = CSngSafty(txtInput(12).Text)

        ' If IsPaipe_All_In returns 1, display type 1 is forced. Unit type 13, or IsTen_In
        ' returning 1, follows the current RA/SA mode. Everything else uses type 0.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            intDispType = 1
        ElseIf mintKikiType = 13 Or IsTen_In(mintKikiFlg_N) = 1 Then
            intDispType = mintMode
        Else
            intDispType = 0
        End If
        gintCalcTei = 1

        intNoti = 0
        ' This first pass gets sngY1 as its third argument, and the display is fed the current
        ' lblP1 text. The second pass below passes the operating airflow instead.
        Call CalcDuctPipeMulti(intNoti, intDispType, sngY1, sngP1)
        Call DisplayPQPipeSpline(intNoti, Trim(lblHinban.Text), intDispType, sngY1, CSngSafty(lblP1.Text))
        Call GetPqPointSpline(SelectNoti, L_W.Hz, intDispType, sngResultX, sngResultY, lblHinban.Text, sngTotalP, sngTotalQ, 1)

        ' 交点 (運転点) を求めて、その風量で圧損を計算し直す
        Call mSpline(sngResultX, sngResultY)
        ' mPQ_Plot returns the intersection airflow in sngQ1. The second value is not used.
        Call mPQ_Plot(sngResultX, sngResultY, sngQ1, sngWork)
        intNoti = 1
        Call CalcDuctPipeMulti(intNoti, intDispType, sngQ1, sngP1)
        Call DisplayPQPipeSpline(intNoti, Trim(lblHinban.Text), intDispType, sngQ1, sngP1)
        lblQ1.Text = Format(sngQ1, "0.00")
        lblP1.Text = Format(sngP1, "0.00")

        mintNoti_On = 0
        mCalcSw = 0
        cmdApply.Enabled = True
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    '排気 (cmdRA) / 給気 (cmdSA) の切替 : 入力をその向きで読み直す
    Private Sub cmdQhi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRA.Click, cmdSA.Click
        Dim Index As Short

        ' Only cmdSA gives 1. Clicking the side that is already active returns before GetData, so
        ' the inputs are not reread.
        Index = IIf(sender.Name = "cmdSA", 1, 0)
        If mintMode = Index Then Exit Sub

        mintMode = Index
        SelectRASA = Index
        ' The active side's button and the other one get two different fixed back colours, which
        ' tells them apart.
        cmdQhi(Index).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
        cmdQhi(1 - Index).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)

        Call GetData()
    End Sub
End Class
