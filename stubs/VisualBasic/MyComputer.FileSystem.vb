' Stand-in for one member of Mono's Visual Basic run-time (not the vendor's code): Mono's
' My.Computer.FileSystem.CopyFile(source, destination, UIOption, UICancelOption) hands the two files to
' CopyDirectory, which throws DirectoryNotFoundException for a file. My.Computer.FileSystem is given here
' as Microsoft.VisualBasic.FileIO.FileSystem, whose members the proxy hands on to, with that one overload
' going to FileIO.FileSystem.CopyFile, which copies the file; onto the file that is there where the names
' differ only in case, as on Windows (002 promotes EFanPlanUp00SN.EXE onto EFanPlanUp00S.exe). Compiled
' into 002, which makes the call.

Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As FileSystemStandIn
            Get
                Return New FileSystemStandIn
            End Get
        End Property
    End Class

    Friend Class FileSystemStandIn
        Inherits Microsoft.VisualBasic.FileIO.FileSystem

        Public Overloads Shared Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, _
                                             ByVal showUI As FileIO.UIOption, ByVal onUserCancel As FileIO.UICancelOption)
            Dim strDest As String = destinationFileName.Replace("\"c, "/"c)
            Dim strDir As String = IO.Path.GetDirectoryName(strDest)
            If IO.Directory.Exists(strDir) Then
                For Each strFile As String In IO.Directory.GetFiles(strDir)
                    If String.Compare(IO.Path.GetFileName(strFile), IO.Path.GetFileName(strDest), True) = 0 Then destinationFileName = strFile
                Next
            End If
            Microsoft.VisualBasic.FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName, showUI, onUserCancel)
        End Sub
    End Class

End Namespace
