' Declares per-instance state for the frmHinban form: a mode string, a parent form reference, a
' device type name, a Short flag, one Short width per column, and two more Short flags.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmHinban
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region

	Dim mstrType As String 'チラシ（キチン外部）or作図
	Dim mfrmParent As System.Windows.Forms.Form
	
	Dim mstrKikiType As String 'RS27jだったら"RS27j"
	''' <summary>
	''' Typed Short, so assigning True under Option Strict Off stores -1 and False stores 0.
	''' </summary>
	Dim mintSenSw As Short '×の増減があればtrue
	Dim mintColWidth_Kubun As Short
	Dim mintColWidth_Bikou As Short
	Dim mintColWidth_HinName As Short
	Dim mintColWidth_Color As Short
	Dim mintColWidth_Hinban_FD As Short
	Dim mintColWidth_Ami As Short
	Dim mintColWidth_Zaisitu As Short
	Dim mintColWidth_Keijyou As Short
	Dim mintColWidth_Youto As Short
	Dim mintKikiFlg As Short
	
	Dim mintFoodChg As Short
End Class
