Option Strict Off
Option Explicit On

Partial Module basCommon
    ''' <summary>
    ''' The current-drive change the programs make at Load (ChDrive(exe folder)). A path without a drive
    ''' letter has no drive to change to, so nothing is done; Microsoft.VisualBasic's ChDrive throws there.
    ''' </summary>
    Public Sub ChDrive(ByVal Drive As String)
        If Len(Drive) >= 2 AndAlso Mid(Drive, 2, 1) = ":" Then FileSystem.ChDrive(Drive)
    End Sub
End Module
