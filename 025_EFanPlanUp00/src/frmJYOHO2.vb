' Shows update information in List1 by reading a text file from the tmp_up subfolder of the
' configured temporary folder when the form loads; if nothing is listed, a not-found message
' appears and activation then closes the form.
Imports VB = Microsoft.VisualBasic
Imports System.text

Friend Class frmJYOHO2
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------
    '　　機能：情報表示
    '　　返値：-1=表示あり　0=表示なし
    '----------------------------------------------------------------
    Function zyoho_disp() As Short

        Dim fno As Short
        Dim sAll1 As String
        Dim info_max As Short
        Dim zz As String
        Dim j As Short

        zyoho_disp = 0

        zz = gIni.strTmpFolderV3 & "\tmp_up\EFanPlanUp.txt"  '#V411

        ' Dir returns an empty string when the file is missing, so 0 is returned and nothing is
        ' listed.
        If Dir(zz) = "" Then Exit Function

        fno = FreeFile()

        info_max = 0

        On Error GoTo fopen_err1

        FileOpen(fno, zz, OpenMode.Input)
        Do Until EOF(fno)
            sAll1 = LineInput(fno)

            If sAll1 <> "" Then
                ' Lines starting with DISK or disk, like empty lines, appear as a 40-space blank
                ' row.
                If Mid$(sAll1, 1, 4) = "DISK" Or Mid$(sAll1, 1, 4) = "disk" Then
                    List1.Items.Add(New String(" ", 40))
                Else
                    List1.Items.Add(sAll1)
                    If VB.Right(sAll1, 1) = "*" Then
                        j = InStr(sAll1, "*")
                        ' For "ABC12*", j is 6 and Mid from 4 yields "12", so info_max becomes 12.
                        If j > 2 Then info_max = Val(Mid$(sAll1, j - 2, 2))
                    End If
                End If
            Else
                List1.Items.Add(New String(" ", 40))
            End If
        Loop
        FileClose(fno)

        On Error GoTo 0
' A failed open or read jumps here, keeping lines already added.
fopen_err1:
        FileClose(fno)

        ' An empty file also returns 0, with no row selected.
        If List1.Items.Count = 0 Then Exit Function

        List1.SelectedIndex = 0

        zyoho_disp = -1

    End Function

    Private Sub frmJYOHO2_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If List1.Items.Count = 0 Then
            SSCommand1_Click(SSCommand1, New System.EventArgs())
        End If
    End Sub

    Private Sub frmJYOHO2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If zyoho_disp() = 0 Then
            MsgBox("情報ファイルが見つかりません。", MsgBoxStyle.OkOnly, "アップデート情報")
        End If

    End sub

    Private Sub SSCommand1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSCommand1.Click
        Me.Close()
    End Sub

End Class
