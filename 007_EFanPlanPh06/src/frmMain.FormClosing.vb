' Saves the user's work and window layout, then releases shared resources when the main form
' closes. Unless an upload has started, it may first run a final page output, shows the copy
' dialog, and writes the settings objects; either step can cancel the close. It then closes every
' other open form and every open database connection, and deletes the Undo files in the work
' folder. Errors during that cleanup are ignored, so the close always reaches the end.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Holds the cancel flag as it was on entry, so it can be put back after the cleanup at the
        ' end.
        Dim Cancel As Boolean = e.Cancel
        Dim frm As Form

        Dim Reason As CloseReason = e.CloseReason
        Dim i As Integer
        Dim strPath As String

        ' When an upload has started (flag equals 1), saving and the copy dialog are skipped and
        ' only the cleanup runs.
        If mintUploadStart = 1 Then

        Else
            ' In phase 11 the close goes ahead only if ProcessPageOutPlanningAll returns True.
            ' mintMituDispSw is 1 only for the length of that call and is reset on both paths.
            If L_W.PhaseNo = 11 Then
                mintMituDispSw = 1
                If ProcessPageOutPlanningAll() = False Then
                    e.Cancel = True
                    mintMituDispSw = 0
                    Exit Sub
                End If
                mintMituDispSw = 0
            End If

            'コピー画面表示
            i = frmCopy.ShowDialog()
            ' Cancelling the copy dialog keeps the form open, and nothing is written.
            If i = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If

            ' L_W is reset here, before its WriteSettings call below.
            L_WInit()

            'ウィンドウ状態を記憶
            Select Case My.Application.Info.AssemblyName
                ' Each known assembly keeps its own window state. Only a Normal state records the
                ' current bounds. For example, if gintWindowState is Maximized under EFanPlanPh06,
                ' WinState_06 stores Maximized and intWindowState becomes Normal, but the earlier
                ' bounds are left unchanged.
                Case "EFanPlanPh01", "EFANPlANPH01"
                    gIni.WinState_01 = gintWindowState
                    If gIni.WinState_01 = FormWindowState.Normal Then
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                        gIni.lngLeft = Me.Left
                        gIni.lngTop = Me.Top
                        gIni.lngWidth = Me.Width
                        gIni.lngHeight = Me.Height
                    Else
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                    End If
                Case "EFanPlanPh04", "EFANPlANPH04"
                    gIni.WinState_04 = gintWindowState
                    If gIni.WinState_04 = FormWindowState.Normal Then
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                        gIni.lngLeft = Me.Left
                        gIni.lngTop = Me.Top
                        gIni.lngWidth = Me.Width
                        gIni.lngHeight = Me.Height
                    Else
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                    End If
                Case "EFanPlanPh06", "EFANPlANPH06"
                    gIni.WinState_06 = gintWindowState
                    If gIni.WinState_06 = FormWindowState.Normal Then
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                        gIni.lngLeft = Me.Left
                        gIni.lngTop = Me.Top
                        gIni.lngWidth = Me.Width
                        gIni.lngHeight = Me.Height
                    Else
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                    End If
                Case "EFanPlanPh09", "EFANPlANPH09"
                    gIni.WinState_09 = gintWindowState
                    If gIni.WinState_09 = FormWindowState.Normal Then
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                        gIni.lngLeft = Me.Left
                        gIni.lngTop = Me.Top
                        gIni.lngWidth = Me.Width
                        gIni.lngHeight = Me.Height
                    Else
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                    End If
                Case "EFanPlanPh10", "EFANPlANPH10"
                    gIni.WinState_10 = gintWindowState
                    If gIni.WinState_10 = FormWindowState.Normal Then
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                        gIni.lngLeft = Me.Left
                        gIni.lngTop = Me.Top
                        gIni.lngWidth = Me.Width
                        gIni.lngHeight = Me.Height
                    Else
                        gIni.intWindowState = CInt(FormWindowState.Normal)
                    End If
                ' Any other assembly always records the current bounds.
                Case Else
                    gIni.intWindowState = CInt(FormWindowState.Normal)
                    gIni.lngLeft = Me.Left
                    gIni.lngTop = Me.Top
                    gIni.lngWidth = Me.Width
                    gIni.lngHeight = Me.Height
            End Select


            ' Both settings objects are written only after the window fields above are set.
            gIni.WriteSettings()
            L_W.WriteSettings()
        End If

        On Error Resume Next
        ' Copies OpenForms into a new list first, because closing a form removes it from the live
        ' collection being looped over.
        For Each frm In New System.Collections.ArrayList(My.Application.OpenForms)
            If frm.Name <> Me.Name Then
                frm.Close()
            End If
        Next

        ' gcmd is disposed only when the main connection is open.
        If gcnDatabase.State = ConnectionState.Open Then
            gcmd.Dispose()
            gcnDatabase.Close()
        End If

        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If
        '*** add 20140205
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoPESDatabase.Close()
        End If
        '*** 20140707
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoSPDatabase.Close()
        End If

        strPath = gIni.strWorkFolder & "\Undo*.*"
        ' Only files whose names start with Undo, directly in the work folder, are deleted.
        ' Subfolders are not searched.
        For Each strPath In My.Computer.FileSystem.GetFiles(gIni.strWorkFolder, FileIO.SearchOption.SearchTopLevelOnly, "Undo*.*")
            File.Delete(strPath)
        Next

        ' Turns normal error handling back on before the method returns.
        On Error GoTo 0
        ' Puts back the cancel value read on entry.
        e.Cancel = Cancel

    End Sub

End Class
