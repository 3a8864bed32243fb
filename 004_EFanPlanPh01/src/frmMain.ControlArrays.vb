' Declares the main form's per-slot control arrays, each declared (4) so it holds five elements
' indexed 0 through 4. Controls that share an index belong to the same slot. The constructor
' builds the designer controls, and Dispose releases the component container before the base form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。

    Private txtFileName(4) As System.Windows.Forms.TextBox
    Private txtFileNamePre(4) As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These two arrays are Public, unlike most of their neighbours, so code outside the form can
    ''' reach the selection size boxes.
    ''' </summary>
    Public txtSelectWidth(4) As System.Windows.Forms.TextBox
    Public txtSelectHeight(4) As System.Windows.Forms.TextBox

    Private txtRealWidth(4) As System.Windows.Forms.TextBox
    Private txtRealHeight(4) As System.Windows.Forms.TextBox
    Private txtScaleFactor(4) As System.Windows.Forms.TextBox
    Private txtZumenName(4) As System.Windows.Forms.TextBox
    Private cmdBrowse(4) As System.Windows.Forms.Button
    Private cmdCalculate(4) As System.Windows.Forms.Button
    Private cmdSyncScale(4) As System.Windows.Forms.Button
    Private cmdDelete(4) As System.Windows.Forms.Button
    Private cmdRev(4) As System.Windows.Forms.Button
    Private cmdEdit(4) As System.Windows.Forms.Button
    Private lblLead(4) As System.Windows.Forms.Label

    Public leadMain(4) As AxTalsaZa.AxLEAD

    Private mintZumenCntPre As Short = 0

    ''' <summary>
    ''' These start as empty strings rather than Nothing.
    ''' </summary>
    Private mstrOutPut_A As String = "", mstrOutPut_B As String = "", mstrOutPut_C As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this is in Finally, the base form is still disposed even if
            ' components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
