' Declares the control fields that frmDuctMitu holds for runs of list boxes, three panels and a
' grid. Every field is WithEvents, so a handler tied to one by a Handles clause follows whichever
' control object the field holds at the time: assigning a new control moves the handler to it, and
' assigning Nothing detaches it. The list boxes come in runs named by a prefix and an index
' suffix, such as lstS9_ID_0 to lstS9_ID_7 and the same for S10 to S15. Each one is a separate
' field, so code that touches a whole run must name every member.
Partial Friend Class frmDuctMitu
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Only indices 4 down to 0 of the lstS8 run are declared here. Runs are written from the
    ''' highest index down, but field order has no effect on layout, tab order or event wiring, so
    ''' these lines can be regrouped without changing behaviour.
    ''' </summary>
    Public WithEvents lstS8_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS8_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS8_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS8_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS8_ID_0 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Each S run from S9 to S15 has exactly eight members, 0 to 7. Adding a ninth means declaring
    ''' another field by name, because nothing here indexes them.
    ''' </summary>
    Public WithEvents lstS9_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS9_ID_0 As System.Windows.Forms.ListBox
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
    ''' Pan_N0, Pan_S0, Pan_N1 and flexNS are Friend, and the list boxes are Public. Inside a Friend
    ''' class both reach only code in the same assembly, so the difference matters only if the
    ''' class's own access is widened.
    ''' </summary>
    Friend WithEvents Pan_N0 As System.Windows.Forms.Panel
    Friend WithEvents Pan_S0 As System.Windows.Forms.Panel
    ''' <summary>
    ''' flexNS is a ComponentOne C1FlexGrid rather than a standard Windows Forms control, so the
    ''' project must reference that library.
    ''' </summary>
    Friend WithEvents flexNS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pan_N1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' lstN16_5 stands alone, with no ID part and no sibling run in these declarations.
    ''' </summary>
    Public WithEvents lstN16_5 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' This run is declared in ascending order, 0 to 7, unlike the S runs. lstN21_0 and lstN21_1
    ''' below it are distinct fields despite the similar names, so renaming or removing one does not
    ''' affect lstN21_ID_0 or lstN21_ID_1.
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
#End Region

End Class
