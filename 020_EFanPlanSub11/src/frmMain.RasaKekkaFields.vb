' Declares one group box with two radio buttons, a set of labels, and a second group box with two
' more radio buttons as WithEvents fields of the form. Nothing here creates these controls, so
' each field holds Nothing until other code of the class assigns it.
Imports C1.Win.C1FlexGrid


Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Public here still means assembly-wide only, because the enclosing class is Friend.
    ''' </summary>
    Public WithEvents fraRASA As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches any
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Public WithEvents optRASA_1 As System.Windows.Forms.RadioButton
    Public WithEvents optRASA_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblStatic12_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic12_0 As System.Windows.Forms.Label
	Public WithEvents lblStatic12_6 As System.Windows.Forms.Label
	Public WithEvents lblStatic12_2 As System.Windows.Forms.Label
	''' <summary>
	''' Reading Text or any other member of these labels before assignment throws a
	''' NullReferenceException.
	''' </summary>
	Public WithEvents lblD2_1 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_5 As System.Windows.Forms.Label
	Public WithEvents lblD3_1 As System.Windows.Forms.Label
	Public WithEvents lblD1_1 As System.Windows.Forms.Label
	Public WithEvents lblD4_1 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_7 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_6 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_4 As System.Windows.Forms.Label
	Public WithEvents lblD2_0 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_1 As System.Windows.Forms.Label
	Public WithEvents lblD3_0 As System.Windows.Forms.Label
	Public WithEvents lblD1_0 As System.Windows.Forms.Label
	Public WithEvents lblD4_0 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_3 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_2 As System.Windows.Forms.Label
	Public WithEvents lblKekkaD_0 As System.Windows.Forms.Label
	Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
	Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
End Class
