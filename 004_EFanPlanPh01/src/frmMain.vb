' Partial main form marked designer-generated, holding public fields other code can set, plus
' private form state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public mstrZumenName As String
    ''' <summary>
    ''' As a Short, this count tops out at 32767.
    ''' </summary>
    Private mintResizeCnt As Short

    Public mintDelZumenID As Short  '削除する図面のID

End Class
