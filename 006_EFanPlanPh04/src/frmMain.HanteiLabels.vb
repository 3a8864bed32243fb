' Declares fields on the shared frmMain form class for a two-option mode choice, a block of labels
' in six numbered groups, and three standalone labels. Nothing here creates these controls, so
' every field is Nothing until something assigns it. Any member access before that throws a
' NullReferenceException. With Option Strict Off, late-bound calls and implicit narrowing
' conversions on these fields compile without casts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These two options are Public, unlike the buttons, so code in any referencing assembly can
    ''' also read or set the check mode. WithEvents lets a Handles clause react to either option's
    ''' CheckedChanged event.
    ''' </summary>
    Public WithEvents optHanteiMode_1 As System.Windows.Forms.RadioButton
    Public WithEvents optHanteiMode_0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The labels form six groups, with suffixes running from _5 down to _0. Each group holds three
    ''' lblHantei fields and four lblTitle fields, declared in the same order. A change to one
    ''' group's fields by name must be repeated in the other five to keep them alike.
    ''' </summary>
    Public WithEvents lblHantei3_5 As System.Windows.Forms.Label
    Public WithEvents lblHantei2_5 As System.Windows.Forms.Label
    Public WithEvents lblTitle4_5 As System.Windows.Forms.Label
    Public WithEvents lblTitle2_5 As System.Windows.Forms.Label
    Public WithEvents lblHantei1_5 As System.Windows.Forms.Label
    Public WithEvents lblTitle3_5 As System.Windows.Forms.Label
    Public WithEvents lblTitle1_5 As System.Windows.Forms.Label
    Public WithEvents lblHantei3_4 As System.Windows.Forms.Label
    Public WithEvents lblHantei2_4 As System.Windows.Forms.Label
    Public WithEvents lblTitle4_4 As System.Windows.Forms.Label
    Public WithEvents lblTitle2_4 As System.Windows.Forms.Label
    Public WithEvents lblHantei1_4 As System.Windows.Forms.Label
    Public WithEvents lblTitle3_4 As System.Windows.Forms.Label
    Public WithEvents lblTitle1_4 As System.Windows.Forms.Label
    Public WithEvents lblHantei3_3 As System.Windows.Forms.Label
    Public WithEvents lblHantei2_3 As System.Windows.Forms.Label
    Public WithEvents lblTitle4_3 As System.Windows.Forms.Label
    Public WithEvents lblTitle2_3 As System.Windows.Forms.Label
    Public WithEvents lblHantei1_3 As System.Windows.Forms.Label
    Public WithEvents lblTitle3_3 As System.Windows.Forms.Label
    Public WithEvents lblTitle1_3 As System.Windows.Forms.Label
    Public WithEvents lblHantei3_2 As System.Windows.Forms.Label
    Public WithEvents lblHantei2_2 As System.Windows.Forms.Label
    Public WithEvents lblTitle4_2 As System.Windows.Forms.Label
    Public WithEvents lblTitle2_2 As System.Windows.Forms.Label
    Public WithEvents lblHantei1_2 As System.Windows.Forms.Label
    Public WithEvents lblTitle3_2 As System.Windows.Forms.Label
    Public WithEvents lblTitle1_2 As System.Windows.Forms.Label
    Public WithEvents lblHantei3_1 As System.Windows.Forms.Label
    Public WithEvents lblHantei2_1 As System.Windows.Forms.Label
    Public WithEvents lblTitle4_1 As System.Windows.Forms.Label
    Public WithEvents lblTitle2_1 As System.Windows.Forms.Label
    Public WithEvents lblHantei1_1 As System.Windows.Forms.Label
    Public WithEvents lblTitle3_1 As System.Windows.Forms.Label
    Public WithEvents lblTitle1_1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The _0 group is declared last. Field declaration order has no effect on on-screen layout or
    ''' tab order; those come from whatever code creates and places the controls.
    ''' </summary>
    Public WithEvents lblHantei3_0 As System.Windows.Forms.Label
    Public WithEvents lblHantei2_0 As System.Windows.Forms.Label
    Public WithEvents lblTitle4_0 As System.Windows.Forms.Label
    Public WithEvents lblTitle2_0 As System.Windows.Forms.Label
    Public WithEvents lblHantei1_0 As System.Windows.Forms.Label
    Public WithEvents lblTitle3_0 As System.Windows.Forms.Label
    Public WithEvents lblTitle1_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' These three labels sit outside the numbered groups. lblKankiMes_1 has no _0 counterpart
    ''' declared here.
    ''' </summary>
    Public WithEvents lblKankiMes_1 As System.Windows.Forms.Label
    Public WithEvents lblTarget As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label

End Class
