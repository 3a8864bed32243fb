' Stand-in for the Windows kernel32 and shell32 functions the parts call (not the vendor's code):
' Sleep, the version query, and FindExecutable, which names the desktop's opener for a file.
Imports System.Reflection

Namespace WinApi

    Public Module Kernel32

        Public Sub Sleep(ByVal dwMilliseconds As Integer)
            Threading.Thread.Sleep(dwMilliseconds)
        End Sub

        ''' <summary>Fills dwMajorVersion, dwMinorVersion, dwBuildNumber and dwPlatformId (2, the NT family) by name.</summary>
        Public Function GetVersionExA(Of T As Structure)(ByRef verinfo As T) As Integer
            Dim v As Version = Environment.OSVersion.Version
            Dim o As Object = verinfo
            For Each f As FieldInfo In o.GetType().GetFields()
                Select Case f.Name
                    Case "dwMajorVersion" : f.SetValue(o, v.Major)
                    Case "dwMinorVersion" : f.SetValue(o, v.Minor)
                    Case "dwBuildNumber" : f.SetValue(o, v.Build)
                    Case "dwPlatformId" : f.SetValue(o, 2)
                End Select
            Next
            verinfo = DirectCast(o, T)
            Return 1
        End Function

        Public Function GetVersionExW(Of T As Structure)(ByRef verinfo As T) As Integer
            Return GetVersionExA(verinfo)
        End Function

        ''' <summary>
        ''' The program that opens lpFile (a name in quotes without them): the desktop's opener (xdg-open) for an existing file. As in
        ''' Windows, above 32 is success; 2 means no such file, 31 no opener.
        ''' </summary>
        Public Function FindExecutable(ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As System.Text.StringBuilder) As Integer
            Dim path As String = lpFile.Trim(""""c)
            If Not String.IsNullOrEmpty(lpDirectory) Then path = IO.Path.Combine(lpDirectory, path)
            If Not IO.File.Exists(path) Then Return 2
            For Each dir As String In Environment.GetEnvironmentVariable("PATH").Split(IO.Path.PathSeparator)
                Dim opener As String = IO.Path.Combine(dir, "xdg-open")
                If IO.File.Exists(opener) Then
                    lpResult.Length = 0
                    lpResult.Append(opener)
                    Return 42
                End If
            Next
            Return 31
        End Function

    End Module

End Namespace
