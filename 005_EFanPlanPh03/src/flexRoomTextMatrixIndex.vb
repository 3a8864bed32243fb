Option Strict On

''' <summary>
''' flexRoom の列番号（部屋設定画面の並び）
''' </summary>
''' <remarks>
''' The shared basFanPlanning holds an enum of the same name for the grids of the later phases,
''' one column to the left and without Syousai. This part's grid has the fixed column 0 in front,
''' as the numbers in its code show (RoomID 23, RoomArea 9, Syousai 31). A type directly in the
''' root namespace wins over a module member of the same name.
''' </remarks>
Public Enum flexRoomTextMatrixIndex
    Area = 1
    ID = 2
    ApplyKbnCode = 3
    ApplyKbn = 4
    Floor = 5
    RoomName = 6
    KikiTypeDisp = 7
    RoomAreaInputJou = 8
    RoomArea = 9
    RoomHeight = 10
    KikiType_0 = 11
    KikiType_1 = 12
    RoomType = 13
    Ventilation = 14
    Venti_After = 15
    RoomCapacity = 16
    NeedQ = 17
    RoomBlockID = 18
    ZumenID = 19
    ZumenName = 20
    ColorCode = 21
    CalcType = 22
    RoomID = 23
    RoomIDSub = 24
    MatArea = 25
    X1 = 26
    Y1 = 27
    X2 = 28
    Y2 = 29
    Hinban = 30
    Syousai = 31
End Enum
