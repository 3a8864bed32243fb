Option Strict Off
Option Explicit On
Partial Friend Class frmMain
    ' The linked drawing layer (004's Zukei and basZumen) paints on frmMain.leadMain(TabControl.SelectedIndex).
    ' This menu has no drawing sheets, so both stay Nothing; frmColorName draws its preview on a bitmap.
    Friend ReadOnly TabControl As System.Windows.Forms.TabControl
    Friend ReadOnly leadMain() As AxTalsaZa.AxLEAD
End Class
