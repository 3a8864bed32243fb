' Adds every file under a folder tree to the shared C1Zip archive in m_Zip, which must be assigned
' first. AddFolder recurses depth-first, adding one to the level count per depth, and AddFileList
' turns that count into each entry's path-level argument.
Option Strict On
Option Explicit On

Module basZipUtil

    Public m_Zip As C1.C1Zip.C1ZipFile
    Public m_Pas As String = ""

    Public Sub AddFolder(ByVal folderName As String, ByVal pathLevels As Short)

        If folderName.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString) = False Then
            folderName = folderName & System.IO.Path.DirectorySeparatorChar
        End If

        ' Called with 0, the top folder's files get level 1 and use plain Add; files one folder
        ' down get 2 and pass 1.
        pathLevels = CShort(pathLevels + 1)

        Dim files As String() = New String() {}
        files = IO.Directory.GetFiles(folderName)
        AddFileList(files, pathLevels)

        Dim folders As String() = New String() {}
        Dim i As Short = 0
        folders = IO.Directory.GetDirectories(folderName)
        For i = 0 To CShort(folders.GetUpperBound(0))
            AddFolder(folders(i), pathLevels)
        Next
    End Sub

    Public Sub AddFileList(ByVal files As String(), ByVal pathLevels As Short)
        Dim File As String
        For Each File In files
            If pathLevels > 1 Then
                m_Zip.Entries.Add(File, pathLevels - 1)
            Else
                m_Zip.Entries.Add(File)
            End If
        Next
    End Sub

End Module
