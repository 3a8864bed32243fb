Partial Class frmKankiSub04
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblTan_Q As System.Windows.Forms.Label
    Friend WithEvents txtCalcQ As System.Windows.Forms.TextBox
    Friend WithEvents lblK_Q As System.Windows.Forms.Label
    Friend WithEvents lblRoomNo As System.Windows.Forms.Label
    Friend WithEvents lblRoomNo_Disp As System.Windows.Forms.Label
    Friend WithEvents lblFloor As System.Windows.Forms.Label
    Friend WithEvents txtRoomName As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomName As System.Windows.Forms.Label
    Friend WithEvents cmdRoom As System.Windows.Forms.Button
    Friend WithEvents cboFloor As System.Windows.Forms.ComboBox
    Friend WithEvents lblC_2 As System.Windows.Forms.Label
    Friend WithEvents lblC_1 As System.Windows.Forms.Label
    Friend WithEvents lblH_2 As System.Windows.Forms.Label
    Friend WithEvents lblH_1 As System.Windows.Forms.Label
    Friend WithEvents txtCalcV2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHantei As System.Windows.Forms.TextBox
    Friend WithEvents txtCalcV1 As System.Windows.Forms.TextBox
    Friend WithEvents lblC_3 As System.Windows.Forms.Label
    Friend WithEvents lblTan_2 As System.Windows.Forms.Label
    Friend WithEvents lblTan_1 As System.Windows.Forms.Label
    Friend WithEvents lblK_1 As System.Windows.Forms.Label
    Friend WithEvents lblK_2 As System.Windows.Forms.Label
    Friend WithEvents lblTan_4 As System.Windows.Forms.Label
    Friend WithEvents lblK_4 As System.Windows.Forms.Label
    Friend WithEvents txtIn_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIn_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIn_1 As System.Windows.Forms.TextBox
    Friend WithEvents lblK_7 As System.Windows.Forms.Label
    Friend WithEvents lblTan_7 As System.Windows.Forms.Label
    Friend WithEvents txtIn_3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdHoodAdd As System.Windows.Forms.Button
    Friend WithEvents cmdKiguAdd As System.Windows.Forms.Button
    Friend WithEvents cmdHoodDelete As System.Windows.Forms.Button
    Friend WithEvents cmdKiguDelete As System.Windows.Forms.Button
    Friend WithEvents flexHood As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents lblKigu As System.Windows.Forms.Label
End Class
