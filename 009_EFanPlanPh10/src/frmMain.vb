' Designer-side part of the main form: declares its list boxes, grids, radio buttons, status
' labels and menu items as WithEvents fields, releases the designer's component container on
' disposal, and holds two private Short fields that every partial part of the form can read and
' set.
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose call (disposing True), not
            ' from the finalizer; the Nothing check skips a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form's cleanup still runs even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, methods with a Handles clause on them attach
    ''' automatically, and assigning another control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lstVentSize As System.Windows.Forms.ListBox
    Friend WithEvents flexAdjust As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panHanreiDisp As System.Windows.Forms.Panel
    Friend WithEvents optHanreiDisp_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHanreiDisp_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lstTagName_1 As System.Windows.Forms.ListBox
    Friend WithEvents lstTagName_0 As System.Windows.Forms.ListBox
    Friend WithEvents stbMainLabel_1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainDummy_0 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainLabel_Copy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainDummy_1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainCmdKaizyo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuVentCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubMenuPaste As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuPaste_Kaizyo As System.Windows.Forms.ToolStripMenuItem

    Private mintRoomChangeFlg As Short
    Private mintDuctRowColChg As Short

End Class
