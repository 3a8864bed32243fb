''' <summary>
''' Lists the titles of running processes' main windows and captures the chosen window's image into
''' the leadMain control on frmImage2JPG. Load fills the list once. Selecting or double-clicking an
''' entry brings that window to the front and copies its device context at the window's full size.
''' It then activates this tool's window again by its title. OK and Cancel only set DialogResult and
''' close.
''' </summary>
Friend Class frmScrrenList
    Inherits System.Windows.Forms.Form

    Private mintSw As Short

    Private Sub ListInit()

        Dim hwnd As Integer
        Dim lRet As Integer

        ' Only processes with a main window handle are considered. The handle for the minimized
        ' test comes from a title lookup, and windows reported as minimized or with blank titles
        ' are left out.
        For Each P As Process In Process.GetProcesses
            If Not P.MainWindowHandle.Equals(IntPtr.Zero) Then

                hwnd = FindWindow(vbNullString, Trim(P.MainWindowTitle))
                lRet = IsIconic(hwnd)
                If lRet = 1 Then

                Else
                    If Trim(P.MainWindowTitle) <> "" Then
                        lstScreen.Items.Add(P.MainWindowTitle)
                    End If

                End If

            End If
        Next P

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub lstScreen_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstScreen.SelectedIndexChanged

        ' A selection change reuses the double-click handler, so a single selection already
        ' triggers the capture.
        lstScreen_DoubleClick(lstScreen, New System.EventArgs())

    End Sub

    Private Sub lstScreen_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstScreen.DoubleClick

        Dim hwnd As Integer
        Dim mwR As RECT

        ' Errors, such as AppActivate finding no window with that title, are ignored and execution
        ' continues at the next line.
        On Error Resume Next

        If Trim(lstScreen.Text) <> "" Then
            frmImage2JPG.leadMain.ScaleMode = 3

            AppActivate(Trim(lstScreen.Text))

            Dim lRet As Integer
            hwnd = FindWindow(vbNullString, Trim(lstScreen.Text))
            If hwnd = 0 Then Exit Sub

            lRet = IsIconic(hwnd)
            If lRet = 1 Then Exit Sub
            ' The pause and the second AppActivate give the window time to come to the front and
            ' repaint before its pixels are copied.
            Sleep(100)


            AppActivate(Trim(lstScreen.Text))

            GetWindowRect(hwnd, mwR)
            Dim hdc As Integer = GetWindowDC(hwnd)
            ' Width and height come from the window rectangle: for Left 100, Right 900, Top 50 and
            ' Bottom 650, the capture is 800 by 600, starting at the DC origin.
            frmImage2JPG.leadMain.Capture(hdc, 0!, 0!, mwR.Right_Renamed - mwR.Left_Renamed, mwR.Bottom - mwR.Top)
            ReleaseDC(hwnd, hdc)
            frmImage2JPG.leadMain.ScaleMode = 3

            AppActivate("図面読込Tool")

        End If

    End Sub

    Private Sub frmScrrenList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ListInit()

        ' The loop repeats only while mintSw equals 1. It resets the flag before each Show, so
        ' another pass needs the flag set to 1 again; otherwise the loop exits at once.
        Do While True
            If mintSw <> 1 Then Exit Do

            mintSw = 0

            Call frmImage2JPG.Show()

        Loop

    End Sub
End Class
