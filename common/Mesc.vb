Option Strict Off
Option Explicit On

''' <summary>
''' The special-mode control file MESC.ctl (gMesc), read as a plain ini file: section [MESC] with
''' the keys MescMode, strEcoIn and strEcoOut. It is looked for where 002 looks for it: in
''' LocalApplicationData\EfanPlan when the exe runs from under "\Program Files", else in the exe
''' folder. Without the file every value is "" (the normal mode). WriteSettings only updates the
''' folder keys of a MESC.ctl that exists; it never creates the file nor writes MescMode.
''' </summary>
Friend Class Mesc
    Private Const mcstrFileName As String = "MESC.ctl"
    Private Const mcstrSection As String = "MESC"

    Public MescMode As String
    Public strEcoIn As String
    Public strEcoOut As String

    Public Sub New()
        Dim strFile As String = Ini.IniFolder() & "\" & mcstrFileName

        MescMode = ""
        strEcoIn = ""
        strEcoOut = ""
        If Not System.IO.File.Exists(strFile) Then Exit Sub
        MescMode = ReadString(strFile, "MescMode")
        strEcoIn = ReadString(strFile, "strEcoIn")
        strEcoOut = ReadString(strFile, "strEcoOut")
    End Sub

    Public Sub WriteSettings()
        Dim strFile As String = Ini.IniFolder() & "\" & mcstrFileName

        If Not System.IO.File.Exists(strFile) Then Exit Sub
        Ini.WriteValues(strFile, mcstrSection, New String() {"strEcoIn", strEcoIn, "strEcoOut", strEcoOut})
    End Sub

    Private Function ReadString(ByVal strFile As String, ByVal strKey As String) As String
        Dim strBuf As New System.Text.StringBuilder(1024)
        Ini.GetPrivateProfileString(mcstrSection, strKey, "", strBuf, strBuf.Capacity, strFile)
        Return strBuf.ToString()
    End Function
End Class
