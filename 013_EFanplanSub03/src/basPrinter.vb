''' <summary>
''' Public, program-wide printer output state: a destination switch, line counters, page margin
''' values and one coordinate-array structure instance.
''' </summary>
Module basPrinter
    Public gintPrnSw As Short
    '出力先区分（gintPrnSw 2 = Excel、016 の「If gintPrnSw = 2 Then 'エクセルの場合」と同じ値）
    Public Enum ePrn_Kbn
        PrnSw_Excel = 2
    End Enum
    Public gintLineMax As Short
    Public gintLineCnt As Short
    Public gintP_Top As Short
    Public gintP_Left As Short
    Public gintP_Bottom As Short
    Public gintP_Right As Short
    Public gintP_End As Short
    Structure Printer_XY
        ''' <summary>
        ''' X and Y stay Nothing until sized with ReDim, so Pz needs them sized before they are
        ''' indexed.
        ''' </summary>
        Dim X() As Single
        Dim Y() As Single
    End Structure
    Public Pz As Printer_XY

End Module
