Option Strict Off
Option Explicit On

Partial Module basMituTotal
    ''' <summary>
    ''' D_C1_SetNew (basPrint.DC1SetNew) marks each entry with its IsPAC count; 013's D_C1_DATA, linked
    ''' here, has no such field.
    ''' </summary>
    Partial Public Structure D_C1_DATA
        Public PACFlg As Short
    End Structure
End Module
