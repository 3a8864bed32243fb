' Declares, as part of the main form, public WithEvents fields for toolbar buttons, labels, two
' combo boxes, a check box, a button and an AxTalsaZa.AxLEAD control.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents ties any Handles-clause handler to this field rather than to one object, so
    ''' assigning a new instance moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents LEAD4 As AxTalsaZa.AxLEAD
    Public WithEvents Ventilation0U As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation0R As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation0D As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation1D As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation2D As System.Windows.Forms.ToolStripButton
    Public WithEvents FatLine2 As System.Windows.Forms.ToolStripButton
    Public WithEvents Bezier2 As System.Windows.Forms.ToolStripButton
    Public WithEvents RotateL45 As System.Windows.Forms.ToolStripButton
    Public WithEvents RotateR45 As System.Windows.Forms.ToolStripButton
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents AreaBox As System.Windows.Forms.ToolStripButton
    Public WithEvents chkMoveMode As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Being Public, other code can change the selection directly, and that change still raises the
    ''' combo box's events for handlers bound through this field.
    ''' </summary>
    Public WithEvents cboVentSize As System.Windows.Forms.ComboBox
    Public WithEvents lblVentSize As System.Windows.Forms.Label
    Public WithEvents lblPer As System.Windows.Forms.Label
    Public WithEvents cboDuctColor As System.Windows.Forms.ComboBox
    Public WithEvents lblDuctColor As System.Windows.Forms.Label

    Public WithEvents cmdAdjust As System.Windows.Forms.Button
End Class
