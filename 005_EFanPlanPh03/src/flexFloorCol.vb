Option Strict On

''' <summary>
''' 定数を定義
''' </summary>
''' <remarks></remarks>
Public Enum flexFloorCol
    ''' <summary>
    ''' Values are grid column indexes, so they must match the grid's column order.
    ''' </summary>
    ID = 0
    Floor_Org = 1
    Floor_New = 2
    Floor_Kizyun = 3
    Floor_Edit = 4
End Enum
