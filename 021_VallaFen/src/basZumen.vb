Option Strict Off
Option Explicit On

''' <summary>
''' The drawing globals frmColorName reads and sets (the symbol colour names and the list of
''' shapes on show). This program shows no drawing, so the list stays empty.
''' </summary>
Module basZumen
    Public mcolZukeis As New Collection
    Public MstrColorName_B As String
    Public MstrColorName_C As String
    Public MstrColorName_P As String
End Module
