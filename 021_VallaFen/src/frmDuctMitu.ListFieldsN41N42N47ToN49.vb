' Declares ListBox fields for the frmDuctMitu form and holds no logic. The fields fall into groups
' whose names carry N41, N42, N47, N48 and N49, with _ID_ names beside plain names that share the
' same trailing index, plus a single lstN31_0. Other parts of the partial class must create, place
' and fill these controls before any field is read. Because every field is Public WithEvents,
' other forms can reach the lists directly, and Visual Basic moves any Handles-clause event
' handlers each time a field is given a different ListBox.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents makes each field a property. Assigning a new ListBox detaches the Handles-bound
    ''' handlers from the old control and attaches them to the new one. Assigning Nothing leaves the
    ''' handlers bound to no control.
    ''' </summary>
    Public WithEvents lstN41_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_ID_7 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Each plain lstN41_k shares its trailing index with lstN41_ID_k, but these declarations do
    ''' not link their items. Code that needs matching rows must update both lists together.
    ''' </summary>
    Public WithEvents lstN41_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN41_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN42_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN47_7 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' From here the N48 and N49 declarations are interleaved rather than listed in index order.
    ''' None of these fields has an initializer, so regrouping the declarations does not change
    ''' behaviour.
    ''' </summary>
    Public WithEvents lstN48_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN48_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_ID_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_2 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' lstN31_0 is the only N31 field in this block, and it sits among the N49 fields. Its position
    ''' has no bearing on how it behaves.
    ''' </summary>
    Public WithEvents lstN31_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN49_1 As System.Windows.Forms.ListBox

End Class
