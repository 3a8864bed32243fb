' Releases the designer's component container when the form is disposed, and holds form-level room
' fields.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still disposes if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These three fields are private to the form; the four below are Public, so code outside the
    ''' form can read and set them.
    ''' </summary>
    Dim mstrBeforeRoomType As String
    Dim mstrBeforeNeedQ As String
    Dim mstrBeforeRoomColor As String
    Public mintRoomPatRead As Integer
    Public mintRoomPatSyori As Short
    Public mintRevSw As Short
    Public mlngRoomID As Integer

End Class
