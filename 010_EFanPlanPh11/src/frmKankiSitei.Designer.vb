<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKankiSitei
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkPQ24h = New System.Windows.Forms.CheckBox
        Me.chkPQ24hAgg = New System.Windows.Forms.CheckBox
        Me.chkPQLocal = New System.Windows.Forms.CheckBox
        Me.chkPQLocalAgg = New System.Windows.Forms.CheckBox
        Me.chkPQLocalDel = New System.Windows.Forms.CheckBox
        Me.chk4th = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkPQ24h
        '
        Me.chkPQ24h.Location = New System.Drawing.Point(24, 20)
        Me.chkPQ24h.Name = "chkPQ24h"
        Me.chkPQ24h.Size = New System.Drawing.Size(360, 20)
        Me.chkPQ24h.TabIndex = 0
        Me.chkPQ24h.Text = "PQ計算書（常時換気）を出力する"
        '
        'chkPQ24hAgg
        '
        Me.chkPQ24hAgg.Location = New System.Drawing.Point(24, 46)
        Me.chkPQ24hAgg.Name = "chkPQ24hAgg"
        Me.chkPQ24hAgg.Size = New System.Drawing.Size(360, 20)
        Me.chkPQ24hAgg.TabIndex = 1
        Me.chkPQ24hAgg.Text = "常時換気のPQ計算書をまとめて出力する"
        '
        'chkPQLocal
        '
        Me.chkPQLocal.Location = New System.Drawing.Point(24, 72)
        Me.chkPQLocal.Name = "chkPQLocal"
        Me.chkPQLocal.Size = New System.Drawing.Size(360, 20)
        Me.chkPQLocal.TabIndex = 2
        Me.chkPQLocal.Text = "PQ計算書（局所換気）を出力する"
        '
        'chkPQLocalAgg
        '
        Me.chkPQLocalAgg.Location = New System.Drawing.Point(24, 98)
        Me.chkPQLocalAgg.Name = "chkPQLocalAgg"
        Me.chkPQLocalAgg.Size = New System.Drawing.Size(360, 20)
        Me.chkPQLocalAgg.TabIndex = 3
        Me.chkPQLocalAgg.Text = "局所換気のPQ計算書をまとめて出力する"
        '
        'chkPQLocalDel
        '
        Me.chkPQLocalDel.Location = New System.Drawing.Point(24, 124)
        Me.chkPQLocalDel.Name = "chkPQLocalDel"
        Me.chkPQLocalDel.Size = New System.Drawing.Size(360, 20)
        Me.chkPQLocalDel.TabIndex = 4
        Me.chkPQLocalDel.Text = "入力のある局所換気はPQ計算書を出力しない"
        '
        'chk4th
        '
        Me.chk4th.Location = New System.Drawing.Point(24, 150)
        Me.chk4th.Name = "chk4th"
        Me.chk4th.Size = New System.Drawing.Size(360, 20)
        Me.chk4th.TabIndex = 5
        Me.chk4th.Text = "局所判定書を出力する"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(204, 186)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 28)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "了解"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(300, 186)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "キャンセル"
        '
        'frmKankiSitei
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(400, 226)
        Me.Controls.Add(Me.chkPQ24h)
        Me.Controls.Add(Me.chkPQ24hAgg)
        Me.Controls.Add(Me.chkPQLocal)
        Me.Controls.Add(Me.chkPQLocalAgg)
        Me.Controls.Add(Me.chkPQLocalDel)
        Me.Controls.Add(Me.chk4th)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKankiSitei"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "換気計算書印刷指定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkPQ24h As System.Windows.Forms.CheckBox
    Friend WithEvents chkPQ24hAgg As System.Windows.Forms.CheckBox
    Friend WithEvents chkPQLocal As System.Windows.Forms.CheckBox
    Friend WithEvents chkPQLocalAgg As System.Windows.Forms.CheckBox
    Friend WithEvents chkPQLocalDel As System.Windows.Forms.CheckBox
    Friend WithEvents chk4th As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
