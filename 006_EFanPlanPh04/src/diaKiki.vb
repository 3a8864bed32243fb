' Declares the controls of a Windows Forms dialog as Friend WithEvents fields of a partial form
' class, so event handlers in other parts of the class can attach to them through Handles clauses.
' The DesignerGenerated attribute tells the Visual Studio designer that it owns these members and
' may rewrite them. The controls are labels, combo boxes, list boxes, radio buttons, group boxes
' and one panel, several in numbered _0 and _1 pairs. The class also holds an IContainer field for
' components and a Short flag field.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaKiki
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is declared WithEvents, any Handles clause naming it is wired up when a
    ''' control is assigned to it. Assigning a new instance later moves those handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents lblQhiShape_0 As System.Windows.Forms.Label
    Friend WithEvents lblQhiZai_0 As System.Windows.Forms.Label
    Friend WithEvents lblQhiHilo_0 As System.Windows.Forms.Label
    Friend WithEvents lblQhiFD_0 As System.Windows.Forms.Label
    Friend WithEvents cboQhiType_0 As System.Windows.Forms.ComboBox
    Friend WithEvents lblQhi_0 As System.Windows.Forms.Label
    Friend WithEvents lblMsgHoodQhi_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Panel makes the RadioButtons placed directly inside it one exclusive group, separate from
    ''' radio buttons in any other container.
    ''' </summary>
    Friend WithEvents pan_Auto As System.Windows.Forms.Panel
    Friend WithEvents optAuto_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblLine_X1 As System.Windows.Forms.Label
    Friend WithEvents lblLine_X0 As System.Windows.Forms.Label
    Friend WithEvents lblLine_Y As System.Windows.Forms.Label
    Friend WithEvents lblTitle_1 As System.Windows.Forms.Label
    Friend WithEvents lblTitleQhi_1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle_0 As System.Windows.Forms.Label
    Friend WithEvents lblTitleQhi_0 As System.Windows.Forms.Label
    Friend WithEvents lstIro As System.Windows.Forms.ListBox
    Friend WithEvents lstVB As System.Windows.Forms.ListBox
    Friend WithEvents lstAmi As System.Windows.Forms.ListBox
    Friend WithEvents lstGarari As System.Windows.Forms.ListBox
    Friend WithEvents lstUse As System.Windows.Forms.ListBox
    Friend WithEvents lstShape As System.Windows.Forms.ListBox
    Friend WithEvents lstZai As System.Windows.Forms.ListBox
    Friend WithEvents lstFD As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiIro As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiVB As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiShape As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiZai As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiFD As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiHilo As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The type list is declared once for each suffix, _0 and _1, while every other lstQhi list is
    ''' declared only once.
    ''' </summary>
    Friend WithEvents lstQhiType_0 As System.Windows.Forms.ListBox
    Friend WithEvents gpIn_SWC As System.Windows.Forms.GroupBox
    Friend WithEvents cboSWC As System.Windows.Forms.ComboBox
    Friend WithEvents lblSWC As System.Windows.Forms.Label
    Friend WithEvents gpIn_SW As System.Windows.Forms.GroupBox
    Friend WithEvents cboSW As System.Windows.Forms.ComboBox
    Friend WithEvents lblSW As System.Windows.Forms.Label
    Friend WithEvents lstSWC As System.Windows.Forms.ListBox
    Friend WithEvents lstSW As System.Windows.Forms.ListBox
    Friend WithEvents lstQhiType_1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A GroupBox, like a Panel, limits radio button exclusivity to its own children, so checking
    ''' one RadioButton clears only the others inside the same box.
    ''' </summary>
    Friend WithEvents gpKW_KWC_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optKW_V_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optKW_V_0 As System.Windows.Forms.RadioButton
    Friend WithEvents gpKW_KWC_0 As System.Windows.Forms.GroupBox
    Friend WithEvents lblKW_KWC As System.Windows.Forms.Label
    Friend WithEvents optKW_D_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optKW_D_0 As System.Windows.Forms.RadioButton

    '個別換気専用（微風速除く）
    '排気側
    '中性帯図
    '2つのPanelのRadioButton
    '現換気量の選択
    '入力メッセージラベル

    '連動のための一時フラグ
    Dim mintLinkSw As Short
End Class
