Option Strict Off
Option Explicit On

''' <summary>
''' gWelrania: the special customer mode that 010's FAX-guide and annotation-sheet buttons test for
''' ("MELBETEC"). Nothing sets it, so it stays
''' empty (the general mode), as gMesc.MescMode does without MESC.ctl.
''' </summary>
Friend Class Welrania
    Public WelraniaMode As String = ""
End Class

Friend Module basWelrania
    Friend gWelrania As New Welrania
End Module
