' Stand-in for the Windows user32 window functions the parts call (not the vendor's code). Windows
' here are this program's own forms and controls (an X server offers no list of other programs'
' windows to managed code); a window DC is a picture of the window taken from the screen. FillRect
' is with the drawing functions in Gdi32.vb.
Imports LeadStandIn

Namespace WinApi

    Public Module User32

        Private Function Window(ByVal hWnd As Integer) As Control
            Return Control.FromHandle(New IntPtr(hWnd))
        End Function

        ''' <summary>The window's rectangle on the screen.</summary>
        Private Function ScreenBounds(ByVal c As Control) As Rectangle
            Return If(c.Parent Is Nothing, c.Bounds, c.Parent.RectangleToScreen(c.Bounds))
        End Function

        ''' <summary>An open form of this program with the caption cap (the class name is not looked at).</summary>
        Public Function FindWindowA(ByVal cnm As String, ByVal cap As String) As Integer
            For Each f As Form In Application.OpenForms
                If cap IsNot Nothing AndAlso f.Text = cap Then Return f.Handle.ToInt32()
            Next
            Return 0
        End Function

        Public Function IsIconic(ByVal hWnd As Integer) As Integer
            Dim f As Form = TryCast(Window(hWnd), Form)
            Return If(f IsNot Nothing AndAlso f.WindowState = FormWindowState.Minimized, 1, 0)
        End Function

        Public Function GetWindowRect(Of T As Structure)(ByVal hWnd As Integer, ByRef lpRect As T) As Integer
            Dim c As Control = Window(hWnd)
            If c Is Nothing Then Return 0
            Dim r As Rectangle = ScreenBounds(c)
            Structs.WriteInt(lpRect, 0, r.Left) : Structs.WriteInt(lpRect, 1, r.Top)
            Structs.WriteInt(lpRect, 2, r.Right) : Structs.WriteInt(lpRect, 3, r.Bottom)
            Return 1
        End Function

        ''' <summary>A DC holding what the screen shows of the window now.</summary>
        Public Function GetWindowDC(ByVal hWnd As Integer) As Integer
            Dim c As Control = Window(hWnd)
            If c Is Nothing Then Return 0
            Dim r As Rectangle = ScreenBounds(c)
            Dim b As New Bitmap(Math.Max(1, r.Width), Math.Max(1, r.Height))
            Using g As Graphics = Graphics.FromImage(b)
                g.CopyFromScreen(r.Location, Point.Empty, r.Size)
            End Using
            Return GdiHandles.Add(New DeviceContext(b, Nothing))
        End Function

        ''' <summary>Gives back a DC from GetWindowDC: its picture is freed.</summary>
        Public Function ReleaseDC(ByVal hWnd As Integer, ByVal hDC As Integer) As Integer
            Dim dc As DeviceContext = TryCast(GdiHandles.Get(hDC), DeviceContext)
            If dc Is Nothing Then Return 0
            dc.Target.Dispose() : GdiHandles.Remove(hDC)
            Return 1
        End Function

        Public Function GetWindowTextLength(ByVal hWnd As Integer) As Integer
            Dim c As Control = Window(hWnd)
            Return If(c Is Nothing, 0, c.Text.Length)
        End Function

        ''' <summary>The caller's buffer is filled (ByRef here: a managed String can't be written in place).</summary>
        Public Function GetWindowText(ByVal hWnd As Integer, ByRef lpString As String, ByVal cch As Integer) As Integer
            Dim c As Control = Window(hWnd)
            If c Is Nothing OrElse cch <= 0 Then Return 0
            Dim s As String = c.Text
            If s.Length > cch - 1 Then s = s.Substring(0, cch - 1)
            lpString = s & New String(Chr(0), Math.Max(0, cch - s.Length))
            Return s.Length
        End Function

        ''' <summary>The two edit-control queries the code makes: EM_GETLINECOUNT (&amp;HBA) and EM_GETFIRSTVISIBLELINE (&amp;HCE).</summary>
        Public Function SendMessage(ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
            Dim t As TextBoxBase = TryCast(Window(hwnd), TextBoxBase)
            If t Is Nothing Then Return 0
            Select Case msg
                Case &HBA : Return t.GetLineFromCharIndex(t.TextLength) + 1
                Case &HCE : Return t.GetLineFromCharIndex(t.GetCharIndexFromPosition(New Point(1, 1)))
                Case Else : Return 0
            End Select
        End Function

        ''' <summary>hWndInsertAfter -1 (HWND_TOPMOST) and -2 (HWND_NOTOPMOST); a size or place is set unless SWP_NOSIZE (1) / SWP_NOMOVE (2).</summary>
        Public Function SetWindowPos(ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
            Dim c As Control = Window(hwnd)
            If c Is Nothing Then Return 0
            Dim f As Form = TryCast(c, Form)
            If f IsNot Nothing AndAlso hWndInsertAfter = -1 Then f.TopMost = True
            If f IsNot Nothing AndAlso hWndInsertAfter = -2 Then f.TopMost = False
            If (wFlags And 2) = 0 Then c.Location = New Point(X, Y)
            If (wFlags And 1) = 0 Then c.Size = New Size(cx, cy)
            Return 1
        End Function

    End Module

End Namespace
