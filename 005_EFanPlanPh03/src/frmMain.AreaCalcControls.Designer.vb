Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private optVentChkArray(2) As System.Windows.Forms.RadioButton
    Private mintVenti_AfterDispWith As Integer = 110
    Private lblMath(2) As System.Windows.Forms.Label
    Private mintSaveZumenChk As Integer = 0
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid
    Private flexAreaCalcAreaWork(6) As C1.Win.C1FlexGrid.C1FlexGrid
    Public optApplyKbn(6) As System.Windows.Forms.RadioButton
    Private mintSaveRoomDataChk As Integer = 0
    Public mintHeightDisplay As Integer = 0
    Private mintNeedQChk As Integer = 0
    Private mintNextWindow As Integer = 0
    Private mintRoomAreaChk As Integer = 0
    Private key_flag As Boolean = False

    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents flexAreaCalc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optVentChk_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optVentChk_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstRoomTypeCode As System.Windows.Forms.ListBox
    Friend WithEvents cmdFloorName As System.Windows.Forms.Button
    Friend WithEvents cmdSyousaiCalc As System.Windows.Forms.Button
    Friend WithEvents cmdMath_0 As System.Windows.Forms.Button
    Friend WithEvents cmdMath_1 As System.Windows.Forms.Button
    Friend WithEvents lblMath_0 As System.Windows.Forms.Label
    Friend WithEvents lblMath_1 As System.Windows.Forms.Label
    Friend WithEvents panRoom As System.Windows.Forms.Panel
    Friend WithEvents cmdJirei As System.Windows.Forms.Button
    Friend WithEvents lblRoomListTytle As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteAll As System.Windows.Forms.Button
    Public WithEvents cboFloorSelect As System.Windows.Forms.ComboBox
    Friend WithEvents lblRoomPat As System.Windows.Forms.Label
    Friend WithEvents lblRoomPatName As System.Windows.Forms.Label
    Friend WithEvents flexSelect As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexOther As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panZumen As System.Windows.Forms.Panel
    Public WithEvents lblZumen As System.Windows.Forms.Label
    Friend WithEvents cmdZumenSet As System.Windows.Forms.Button
    Public WithEvents cboZumen As System.Windows.Forms.ComboBox
    Public WithEvents cboFloor As System.Windows.Forms.ComboBox
    Friend WithEvents lstApplyKbn As System.Windows.Forms.ListBox
    Friend WithEvents lstApplyKbnName As System.Windows.Forms.ListBox
    Friend WithEvents flexAreaCalc_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_6 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pan_ApplyKbn As System.Windows.Forms.Panel
    Friend WithEvents optApplyKbn_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_6 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkSyousaiDisp As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cmdPaste As System.Windows.Forms.Button
    Friend WithEvents flexRoomWork As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents lblRoomCnt As System.Windows.Forms.Label
    Friend WithEvents cmdRoomK As System.Windows.Forms.Button
    Friend WithEvents flexAreaCalc_1W As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_2W As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_3W As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_4W As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_5W As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_6W As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdAddNo As System.Windows.Forms.Button

End Class
