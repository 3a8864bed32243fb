''' <summary>
''' グリッド列インデックス
''' </summary>
Public Enum flexFloorCol As Integer
    ''' <summary>
    ''' Values run consecutively from 0, so each member is a zero-based column position.
    ''' </summary>
    ID = 0
    Floor_Org = 1
    Floor_New = 2
    Floor_Kizyun = 3
    Floor_Edit = 4
End Enum
