' Part of the frmPlanSet form that declares a button array and a matching plan-number table, and
' handles its construction and disposal.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmPlanSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound 18 gives 19 slots, indexed 0 through 18, the same as mtblPlanNo.
    ''' </summary>
    Private cmdPlan(18) As System.Windows.Forms.Button
    Private mtblPlanNo(18) As Short

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
