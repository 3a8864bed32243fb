' Declares the list boxes, panels and grid that make up a Windows Forms window, as one part of a
' partial class whose other parts can add methods and event handlers. Each field is WithEvents, so
' a method anywhere in the class with a Handles clause naming it is attached to whichever control
' the field holds. Assigning a new control to such a field detaches those handlers from the old
' one and attaches them to the new one. Every field is Nothing until some code assigns it, so
' handlers and layout code must not touch a control before that.
Partial Friend Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The S9 set has five lists, suffixed 4 down to 0, while each set from S10 to S15 has eight.
    ''' Code that builds these names from a set number and an index must not expect an _ID_5 to
    ''' _ID_7 for S9.
    ''' </summary>
    Public WithEvents lstS9_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_0 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Listing the suffixes from 7 down to 0 fixes neither screen position nor tab order. Those
    ''' come from each control's properties and from the order it is added to a Controls collection.
    ''' </summary>
    Public WithEvents lstS10_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS10_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS11_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS12_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS13_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS14_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS15_ID_0 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The panels and the grid are Friend while the list boxes are Public. Since the class itself
    ''' is Friend, both levels are reachable only from inside this assembly.
    ''' </summary>
    Friend WithEvents Pan_N0 As System.Windows.Forms.Panel
    Friend WithEvents Pan_S0 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Grid events such as cell changes can be handled by any method in this class that names
    ''' flexNS in its Handles clause.
    ''' </summary>
    Friend WithEvents flexNS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pan_N1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' lstN16_5 is declared with no other N16 list beside it, so its suffix does not imply a set
    ''' here.
    ''' </summary>
    Public WithEvents lstN16_5 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' N21 has two parallel eight-member sets, lstN21_ID_n and lstN21_n, whose names differ only by
    ''' the _ID_ infix. Check which set a change targets, because the two are easy to confuse.
    ''' </summary>
    Public WithEvents lstN21_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN21_7 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The N22_ID set stops at index 2, so it has three lists rather than the eight of the N21
    ''' sets.
    ''' </summary>
    Public WithEvents lstN22_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN22_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN22_ID_2 As System.Windows.Forms.ListBox
End Class
