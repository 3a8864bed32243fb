' Declares the form's ListBox fields for the N27, N28, N29 and N30 groups and for the smaller N16,
' N17 and N18 groups. Each group has one set per numeric suffix, and N27 to N30 each also have a
' parallel "_ID_" set. All fields are Public, so any code in the program can read or replace these
' controls directly. Each field holds Nothing until some code assigns a ListBox to it. Option
' Strict Off lets code in this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Friend Class frmDuctMitu
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	''' <summary>
	''' WithEvents means that when a new ListBox is assigned to one of these fields, any Handles
	''' clause naming that field moves its handler from the old instance to the new one. The N27
	''' "_ID_" fields declared here run from suffix 1 to 7, while lstN27_0 through lstN27_7 run from
	''' 0 to 7.
	''' </summary>
	Public WithEvents lstN27_ID_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_ID_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_ID_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_ID_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_ID_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_ID_6 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_ID_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_6 As System.Windows.Forms.ListBox
	Public WithEvents lstN27_7 As System.Windows.Forms.ListBox
	''' <summary>
	''' Unlike N27, both N28 sets cover every suffix from 0 to 7, giving sixteen fields.
	''' </summary>
	Public WithEvents lstN28_ID_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_6 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_ID_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_6 As System.Windows.Forms.ListBox
	Public WithEvents lstN28_7 As System.Windows.Forms.ListBox
	''' <summary>
	''' The N29 and N30 declarations are interleaved out of numeric order. Fields are reached by
	''' name, so this order has no effect on behaviour. Both groups still declare suffixes 0 through
	''' 7 for both the "_ID_" set and the plain set.
	''' </summary>
	Public WithEvents lstN29_ID_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_6 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_6 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_ID_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_5 As System.Windows.Forms.ListBox
	Public WithEvents lstN29_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_ID_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_2 As System.Windows.Forms.ListBox
	''' <summary>
	''' The N16 fields are spread across this block: suffixes 0 through 4 come first, then 7 and
	''' then 6.
	''' </summary>
	Public WithEvents lstN16_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN30_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN16_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN16_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN16_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN16_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN16_7 As System.Windows.Forms.ListBox
	Public WithEvents lstN16_6 As System.Windows.Forms.ListBox
	''' <summary>
	''' The N18 set declares suffixes 0 to 3 here and 4 to 5 after the N17 fields, for six fields in
	''' all.
	''' </summary>
	Public WithEvents lstN18_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN18_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN18_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN18_3 As System.Windows.Forms.ListBox
	''' <summary>
	''' N17 declares suffixes 0 through 3 only, with no "_ID_" counterpart.
	''' </summary>
	Public WithEvents lstN17_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN17_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN17_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN17_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN18_4 As System.Windows.Forms.ListBox
	Public WithEvents lstN18_5 As System.Windows.Forms.ListBox
#End Region 
End Class
