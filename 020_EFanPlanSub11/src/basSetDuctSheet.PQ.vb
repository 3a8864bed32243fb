Option Strict Off
Option Explicit On

' Moved unchanged out of basSetDuctSheet.vb (read by the P-Q drawing in basPqPrintSpline.3, which other parts link).
Partial Module basSetDuctSheet
	
	Public gintGFFlg As Short
	
End Module
