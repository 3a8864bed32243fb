' Holds module-wide Short values: four IDs, plus two values that start at zero.
Partial Module basSetDuctA
    Public mintStartHontaiID As Short
    Public mintHontaiID As Short
    Public mintBuzaiID As Short
    Public mintConnID As Short

    Public gintSecondCalc As Short = 0
    Public mintSizeRev As Short = 0

End Module
