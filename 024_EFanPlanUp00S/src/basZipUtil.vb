' Walks a folder tree into the shared zip archive m_Zip and lists that archive's entries in a
' form's list view. AddFolder hands each directory's files to AddFileList, then recurses into
' subfolders, raising the path level at each depth. m_Zip must be assigned before any call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.C1Zip
Module basZipUtil
	'*-----------------------------------*
	'* ƒtƒ@ƒCƒ‹ˆ³k/“WŠJðZˆ— *
	'* Class/Library *
	'*   C1.C1Zip.dll *
	'*-----------------------------------*
	
	Public m_Zip As C1ZipFile
	Public m_Pas As String = ""
	Public Sub AddFolder(ByVal folderName As String, ByVal pathLevels As Short)

		Dim files() As String
		Dim i As Short
		Dim dirs() As String
		
		If folderName.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString) = False Then folderName = folderName & System.IO.Path.DirectorySeparatorChar

		' Level rises by one per depth, so a top call with 0 gives 1 for the root folder's files.
		pathLevels = pathLevels + 1

        ReDim files(-1)
		files = System.IO.Directory.GetFiles(folderName)

		AddFileList((files), pathLevels)

        ReDim dirs(-1)
        i = 0


		dirs = System.IO.Directory.GetDirectories(folderName)
		For i = 0 To dirs.GetUpperBound(0)
			AddFolder(dirs(i), pathLevels)
		Next 
	End Sub
	
	Public Sub AddFileList(ByVal files() As String, ByVal pathLevels As Short)
		Dim Filename As String
		For	Each Filename In files
			' Files at level 1 are added plainly; deeper files pass level minus one, so level 3
			' passes 2.
			If pathLevels > 1 Then
				m_Zip.Entries.Add(Filename, pathLevels - 1)
			Else
				m_Zip.Entries.Add(Filename)
			End If
		Next 
	End Sub
	
	Public Sub UpdateDisplay()
		'*----------------------------*
		'* ©LDG¨•\¦XV *
		'* 2005/8/9(Tu) PavoriteƒtƒHƒ‹ƒ_.net‚©‚çŽåùŒU•–ˆÚA
		'*----------------------------*
		
		Dim lvs As System.Windows.Forms.ListView
#If UP00 Then
		lvs = My.Forms.EFanplanUp00.ListView1
#Else
		lvs = My.Forms.EFanplanUp00S.ListView1
#End If
		With lvs
			.Items.Clear()
			Dim ent As C1ZipEntry
			For	Each ent In m_Zip.Entries
				Dim rateCP As Double = 0
				' Empty files keep rate 0, skipping division by zero; 1000 bytes packed to 250
				' gives 0.75, shown as "75 %".
				If ent.SizeUncompressed > 0 Then _
				rateCP = 1 - ent.SizeCompressed / ent.SizeUncompressed
				Dim lvi As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem( _
				New String(){ent.FileName.ToString, _
				Format(ent.Date, "yyyy/MM/dd"), _
				Format(ent.SizeUncompressed, "#,##0"), _
				Format(ent.SizeCompressed, "#,##0"), _
				Format(rateCP, "00 %")})
				lvi.Tag = ent
				.Items.Add(lvi)
			Next 
		End With
	End Sub
End Module
