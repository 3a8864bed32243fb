Option Strict Off
Option Explicit On

Module basSub09
    '013's basMituTotal global, read by the linked SetTugite (basMituTotal.SetTugite); 0: standard (non-FD) joints
    Public mintFDType As Short
End Module
