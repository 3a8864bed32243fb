' Partial form class holding disposal, the constructor and per-form state: four parallel two-slot
' arrays describing connection partners, plus a duct type code and numeric flags.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class frmPropDuct
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only disposes the designer's components when called explicitly and some were created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    '相手コントロール配列
    Dim lblSetuzoku(1) As Label
    Dim chkSetuzoku(1) As CheckBox
    ''' <summary>
    ''' Bound 1 gives two slots, indices 0 and 1, matching lblSetuzoku and chkSetuzoku.
    ''' </summary>
    Dim mAiteID(1) As Short
    Dim mAiteSubNo(1) As Short
    Dim mintFreeDuct As Short = 0 '自由ダクト編集フラグ
    Dim mstrDuctSyuruiCode As String = ""
    '20110517 情報ウインドウ処理用フラグ
    Dim mintInfoWindowSw As Short = 0

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
