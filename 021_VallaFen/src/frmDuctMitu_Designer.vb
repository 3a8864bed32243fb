' Declares one part of the Windows Forms window frmDuctMitu. The class derives from Form, and this
' part holds only Public list box fields; it neither creates those list boxes nor sets any of
' their properties. Because the class is Partial, its other declarations merge with this one into
' a single type. Any base class named in another part must match Form, and code in every part
' shares these fields as the same instance state.
Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These list boxes are declared WithEvents so that any method in either part of this partial
    ''' class can handle their events through a Handles clause; removing WithEvents from a field
    ''' makes every Handles clause that names it fail to compile. Being Public, each list box can be
    ''' reached and changed by any code holding a reference to this form. The order of these field
    ''' declarations has no effect on layout or tab order, so entries may be reordered without
    ''' changing the window.
    ''' </summary>
    Public WithEvents lstS28_5 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' No field here has an initializer, so each one starts as Nothing. Reading any member of a
    ''' field before a ListBox has been assigned to it raises a NullReferenceException.
    ''' </summary>
    Public WithEvents lstS29_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS29_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS28_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS29_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS29_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS28_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS23_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS28_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS28_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS22_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS28_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_7 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' With WithEvents, each field behaves like a property. Assigning a different ListBox detaches
    ''' the Handles-clause handlers from the old instance and attaches them to the new one.
    ''' Assigning Nothing leaves no handler attached to any list box through that field.
    ''' </summary>
    Public WithEvents lstS26_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS23_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS22_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS26_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Each field is typed as ListBox. An instance of a class derived from ListBox can be stored in
    ''' it, but only ListBox members can be reached without a cast.
    ''' </summary>
    Public WithEvents lstS25_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS24_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS27_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS21_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS22_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS23_ID_6 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A field name must be unique across the whole class, including all of its partial
    ''' declarations. Declaring a member with the same name in another part of frmDuctMitu is a
    ''' compile error, so renaming here has to avoid clashes there too.
    ''' </summary>
    Public WithEvents lstS19_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS22_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS25_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS22_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstS19_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstS23_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS18_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS18_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS22_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstS18_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstS18_ID_4 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' These are instance fields, so each frmDuctMitu object holds its own set of references.
    ''' Changing a field on one open window leaves the same-named field on another window untouched.
    ''' </summary>
    Public WithEvents lstS24_7 As System.Windows.Forms.ListBox
    Public WithEvents lstS24_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS24_6 As System.Windows.Forms.ListBox
    Public WithEvents lstS18_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstS24_5 As System.Windows.Forms.ListBox
    Public WithEvents lstS20_ID_1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Clearing or replacing a field's reference does not take the old list box out of any control
    ''' collection it was added to. The field and the displayed control can therefore point to
    ''' different objects if only the field is reassigned.
    ''' </summary>
    Public WithEvents lstS24_4 As System.Windows.Forms.ListBox
End Class
