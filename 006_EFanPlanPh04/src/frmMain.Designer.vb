Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    ' Windows フォーム デザイナーを使用して変更できます。  
    ' コード エディターを使って変更しないでください。

    'フォームを作成するコードを入力します。
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid      '2012/02/28 追加 積載データ用


    Public optApplyKbn(7) As System.Windows.Forms.RadioButton

    Public lblTitle1(5) As System.Windows.Forms.Label
    Public lblTitle2(5) As System.Windows.Forms.Label
    Public lblTitle3(5) As System.Windows.Forms.Label
    Public lblTitle4(5) As System.Windows.Forms.Label

    Public lblHantei1(5) As System.Windows.Forms.Label
    Public lblHantei2(5) As System.Windows.Forms.Label
    Public lblHantei3(5) As System.Windows.Forms.Label

    Public mintSyousaiDisp As Short = 0

    Dim mintStartSw As Short = 0
    Dim mintAutoStartSw As Short = 0
    Dim mintAutoSwFlg As Short = 0
    Dim mintAddEstimateFlg As Short = 0 '2012/02/28 追加見積もり用フラグ  0:見積追加時以外　1:見積追加時
    Dim mintBuzaiAddNo As Short = 0


    Public mintSwFlg As Short = 0
End Class
