' Holds private state for a designer-generated partial Windows Forms form: one String and four
' Short fields kept together with its plan settings.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPlanSet
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private mintBakPlan As Short

    ''' <summary>
    ''' Stays Nothing until some code assigns it.
    ''' </summary>
    Private mstrPlanName As String

    Private mintSelectPlanNo As Short         'インデックスを求める際のパラメーター
    Private mintSelectPlanGroupNo As Short
    Private mintSelectPlanGroupNoSelectIndex As Short

End Class
