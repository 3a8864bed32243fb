' Partial designer half of the main form: the constructor calls InitializeComponent, Dispose
' releases the components container before the base form, and the fields declare the named
' controls plus arrays of buttons, radio buttons and grids.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form ł̃I[o[ChăRecieveClebA[폜Ɏgp܂B
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed cleanup runs only when Disposing is True, which is the case for an explicit
        ' Dispose call and not for finalization.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows t[on_[ŕKvłB

    Public WithEvents cmdMode_2 As System.Windows.Forms.Button
    Public WithEvents cmdMode_1 As System.Windows.Forms.Button
    Public WithEvents cmdMode_0 As System.Windows.Forms.Button
    Public WithEvents picPQ_1 As System.Windows.Forms.PictureBox
    Public WithEvents picPQ_0 As System.Windows.Forms.PictureBox
    Public WithEvents lblSw As System.Windows.Forms.Label
    Public WithEvents lblSyori As System.Windows.Forms.Label
    Public WithEvents fraSyori As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' A VB bound is the upper index, so this array has four slots, 0 through 3.
    ''' </summary>
    Private cmdMode(3) As System.Windows.Forms.Button
    ''' <summary>
    ''' This array has eleven slots, indexes 0 through 10.
    ''' </summary>
    Public cmdNoti(10) As System.Windows.Forms.Button
    Public optRASA(2) As System.Windows.Forms.RadioButton   'Żی¼®ɓؓ̃ojhbNp
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid
End Class
