' Stand-in for the Windows gdi32 drawing functions and user32's FillRect (not the vendor's code).
' Under Mono gdi32 maps to libgdiplus, which lacks these entry points. A device context here is a
' handle from the LEAD stand-in (GetClientDC: the control's window, GetBitmapDC: its bitmap); the
' functions draw on the bitmap behind it with System.Drawing. Pens, brushes and fonts are handles
' too, and SetROP2's mix modes go through LeadStandIn.Raster (XOR drawn twice takes itself off).
' A handle that Graphics.GetHdc gave (a print page, a picture) draws on that Graphics (see GraphicsDC).
' Same names and parameters as the parts' Declare lines; a structure passed ByRef (POINTAPI, RECT)
' is the part's own, read as the Integers that follow it, as the DLL did.
Imports System.Drawing.Drawing2D
Imports LeadStandIn

Namespace WinApi

    Public Module Gdi32

        Friend Class GdiPen
            Public Style As Integer
            Public Width As Integer
            Public Color As Color
        End Class

        Friend Class GdiBrush
            Public Hatch As Integer = -1   ' -1 solid, -2 hollow, else HS_ style
            Public Color As Color
        End Class

        Friend Class GdiFont
            Public Font As Font
            Public Escapement As Integer   ' tenths of a degree, counter-clockwise
        End Class

        ''' <summary>What is selected into a DC, and its drawing modes.</summary>
        Friend Class DcState
            Public Pen As Integer
            Public Brush As Integer
            Public Font As Integer
            Public Bitmap As Integer
            Public TextColor As Integer = 0
            Public BkColor As Integer = &HFFFFFF
            Public BkMode As Integer = 2       ' OPAQUE
            Public Rop2 As Integer = 13        ' R2_COPYPEN
            Public Pos As Point
            Public Hdc As IntPtr               ' a Graphics.GetHdc DC: Mono's handle of the Graphics drawn on
        End Class

        Private ReadOnly mStock As New Dictionary(Of Integer, Integer)

        ''' <summary>The stock objects a new DC starts with: black pen, white brush, system font.</summary>
        Private Function Stock(ByVal nIndex As Integer) As Integer
            SyncLock mStock
                If Not mStock.ContainsKey(nIndex) Then
                    Select Case nIndex
                        Case 0 : mStock(nIndex) = GdiHandles.Add(New GdiBrush With {.Color = Color.White})
                        Case 5 : mStock(nIndex) = GdiHandles.Add(New GdiBrush With {.Hatch = -2})
                        Case 7 : mStock(nIndex) = GdiHandles.Add(New GdiPen With {.Color = Color.Black})
                        Case Else : mStock(nIndex) = GdiHandles.Add(New GdiFont With {.Font = MakeFont("", 16, 400, False, False, False)})
                    End Select
                End If
                Return mStock(nIndex)
            End SyncLock
        End Function

        Friend Function GetDC(ByVal hdc As Integer) As DeviceContext
            Dim o As Object = GdiHandles.Get(hdc)
            Return If(o Is Nothing, GraphicsDC(hdc), TryCast(o, DeviceContext))
        End Function

        Private ReadOnly mGraphicsDCs As New Dictionary(Of Integer, DeviceContext)
        <ThreadStatic> Private mProbe As Long
        Private ReadOnly mLast As Reflection.FieldInfo = GetType(GdiHandles).GetField("last", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Private ReadOnly mNative As Reflection.FieldInfo = GetType(Graphics).GetField("nativeObject", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ''' <summary>
        ''' The DC of a Graphics.GetHdc handle. Under Mono that handle is the address of the Graphics'
        ''' native object, which the callers cut to its low 32 bits (CInt, ToInt32). The address is made
        ''' whole from one of the same heap (a Graphics made here on the same thread): the two lie within
        ''' 2 GB. Handles of ours that were released (up to GdiHandles' last) are no Graphics.
        ''' </summary>
        Private Function GraphicsDC(ByVal hdc As Integer) As DeviceContext
            If hdc = 0 OrElse (hdc > &H1000 AndAlso hdc <= CInt(mLast.GetValue(Nothing))) Then Return Nothing
            If mProbe = 0 Then
                Using b As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(b)
                    mProbe = g.GetHdc().ToInt64() : g.ReleaseHdc()
                End Using
            End If
            SyncLock mGraphicsDCs
                Dim dc As DeviceContext = Nothing
                If Not mGraphicsDCs.TryGetValue(hdc, dc) Then
                    Dim lngDiff As Long = (CLng(hdc) - mProbe) And &HFFFFFFFFL
                    If lngDiff >= &H80000000L Then lngDiff -= &H100000000L
                    dc = New DeviceContext(Nothing, Nothing)
                    State(dc).Hdc = New IntPtr(mProbe + lngDiff)
                    mGraphicsDCs(hdc) = dc
                End If
                Return dc
            End SyncLock
        End Function

        ''' <summary>Runs body on a Graphics over the same picture as the DC's (Graphics.FromHdc).</summary>
        Private Function OnGraphics(ByVal st As DcState, ByVal body As Action(Of Graphics)) As Integer
            If st.Hdc = IntPtr.Zero Then Return 0
            Dim g As Graphics = Graphics.FromHdc(st.Hdc)
            ' A printer's Graphics comes back as itself (the same native object), still held by the caller's
            ' GetHdc (libgdiplus answers "Object is busy"): let go while drawn on, held again after; not ours to free.
            ' A DC counts in device pixels whatever page unit the caller's Graphics has (010 prints in millimetres).
            ' The caller's Graphics gets its own state back (page unit, transform, modes) when the DC has drawn.
            Dim blnSame As Boolean = mNative IsNot Nothing AndAlso CType(mNative.GetValue(g), IntPtr) = st.Hdc
            Dim hdcHeld As IntPtr = IntPtr.Zero
            Dim gsCaller As GraphicsState = Nothing
            Try
                If blnSame Then GdipReleaseDC(st.Hdc, st.Hdc) : gsCaller = g.Save() : g.PageUnit = GraphicsUnit.Pixel : g.PageScale = 1
                g.SmoothingMode = SmoothingMode.None
                mPrinting = blnSame
                body(g)
            Finally
                mPrinting = False
                If blnSame Then g.Restore(gsCaller) : GdipGetDC(st.Hdc, hdcHeld) : GC.SuppressFinalize(g) Else g.Dispose()
            End Try
            Return 1
        End Function

        <ThreadStatic> Private mPrinting As Boolean   ' drawing on a printer's Graphics (OnGraphics)

        ''' <summary>
        ''' 1; on a print page, which then counts in points, the points of a device pixel: libgdiplus sets a printer's
        ''' text and pictures in points whatever the page's units (a font's pixel size is the points it spans).
        ''' </summary>
        Private Function PrintScale(ByVal g As Graphics) As Single
            If Not mPrinting Then Return 1
            g.PageUnit = GraphicsUnit.Point
            Return 72.0F / g.DpiX
        End Function

        Private Declare Function GdipGetDC Lib "gdiplus" (ByVal graphics As IntPtr, ByRef hdc As IntPtr) As Integer
        Private Declare Function GdipReleaseDC Lib "gdiplus" (ByVal graphics As IntPtr, ByVal hdc As IntPtr) As Integer

        Friend Function State(ByVal dc As DeviceContext) As DcState
            If dc.State Is Nothing Then dc.State = New DcState With {.Pen = Stock(7), .Brush = Stock(0), .Font = Stock(13)}
            Return DirectCast(dc.State, DcState)
        End Function

        Private Function WinColor(ByVal crColor As Integer) As Color
            Return ColorTranslator.FromWin32(crColor And &HFFFFFF)
        End Function

        Private Function MakePen(ByVal st As DcState) As Pen
            Dim p As GdiPen = TryCast(GdiHandles.Get(st.Pen), GdiPen)
            If p Is Nothing OrElse p.Style = 5 Then Return Nothing   ' PS_NULL
            Dim pen As New Pen(p.Color, Math.Max(1, p.Width))
            If p.Style >= 1 AndAlso p.Style <= 4 Then pen.DashStyle = CType(p.Style, DashStyle)
            Return pen
        End Function

        Private Function PenWidth(ByVal st As DcState) As Integer
            Dim p As GdiPen = TryCast(GdiHandles.Get(st.Pen), GdiPen)
            Return If(p Is Nothing, 1, Math.Max(1, p.Width))
        End Function

        Private Function MakeBrush(ByVal st As DcState, ByVal hBrush As Integer) As Brush
            Dim b As GdiBrush = TryCast(GdiHandles.Get(hBrush), GdiBrush)
            If b Is Nothing OrElse b.Hatch = -2 Then Return Nothing
            If b.Hatch = -1 Then Return New SolidBrush(b.Color)
            Dim styles() As HatchStyle = {HatchStyle.Horizontal, HatchStyle.Vertical, HatchStyle.ForwardDiagonal, HatchStyle.BackwardDiagonal, HatchStyle.Cross, HatchStyle.DiagonalCross}
            Dim back As Color = If(st.BkMode = 1, Color.Transparent, WinColor(st.BkColor))
            Return New HatchBrush(styles(Math.Max(0, Math.Min(5, b.Hatch))), b.Color, back)
        End Function

        ''' <summary>Draws on the DC's bitmap with its ROP2 mode, then shows the change (client DC); on a Graphics' DC as R2_COPYPEN (R2_NOP draws nothing).</summary>
        Private Function Draw(ByVal hdc As Integer, ByVal bounds As Drawing.Rectangle, ByVal body As Action(Of Graphics, Pen, Brush)) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            Dim st As DcState = State(dc)
            If dc.Target Is Nothing Then
                If st.Rop2 = 11 Then Return 0
                Using pen As Pen = MakePen(st), brush As Brush = MakeBrush(st, st.Brush)
                    Return OnGraphics(st, Sub(g)
                                              ' A print page takes a pen's width in points (libgdiplus): the device pixels it is.
                                              If mPrinting AndAlso pen IsNot Nothing Then pen.Width *= 72.0F / g.DpiX
                                              body(g, pen, brush)
                                          End Sub)
                End Using
            End If
            bounds.Inflate(PenWidth(st) + 2, PenWidth(st) + 2)
            Using pen As Pen = MakePen(st), brush As Brush = MakeBrush(st, st.Brush)
                Raster.Draw(dc.Target, st.Rop2, bounds, Sub(g) body(g, pen, brush))
            End Using
            If dc.Changed IsNot Nothing Then dc.Changed.Invoke()
            Return 1
        End Function

        Private Function Box(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Drawing.Rectangle
            Return Drawing.Rectangle.FromLTRB(Math.Min(X1, X2), Math.Min(Y1, Y2), Math.Max(X1, X2), Math.Max(Y1, Y2))
        End Function

        Private Function Bounds(ByVal pts() As Point) As Drawing.Rectangle
            If pts.Length = 0 Then Return Drawing.Rectangle.Empty
            Dim r As Drawing.Rectangle = Box(pts(0).X, pts(0).Y, pts(0).X, pts(0).Y)
            For Each p As Point In pts
                r = Drawing.Rectangle.Union(r, Box(p.X, p.Y, p.X, p.Y))
            Next
            Return r
        End Function

        ''' <summary>n points from the POINTAPI array that lpPoint is the first element of.</summary>
        Private Function ReadPoints(Of T As Structure)(ByRef lpPoint As T, ByVal n As Integer) As Point()
            Dim pts(Math.Max(0, n) - 1) As Point
            For i As Integer = 0 To n - 1
                pts(i) = New Point(Structs.ReadInt(lpPoint, 2 * i), Structs.ReadInt(lpPoint, 2 * i + 1))
            Next
            Return pts
        End Function

        ' ---- objects

        Public Function CreatePen(ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
            Return GdiHandles.Add(New GdiPen With {.Style = nPenStyle, .Width = nWidth, .Color = WinColor(crColor)})
        End Function

        Public Function CreateSolidBrush(ByVal crColor As Integer) As Integer
            Return GdiHandles.Add(New GdiBrush With {.Color = WinColor(crColor)})
        End Function

        Public Function CreateHatchBrush(ByVal nIndex As Integer, ByVal crColor As Integer) As Integer
            Return GdiHandles.Add(New GdiBrush With {.Hatch = nIndex, .Color = WinColor(crColor)})
        End Function

        ''' <summary>Height H in pixels (negative: character height); E is the escapement in tenths of a degree.</summary>
        Public Function CreateFont(ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal c As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
            Return GdiHandles.Add(New GdiFont With {.Font = MakeFont(F, If(H = 0, 16, Math.Abs(H)), p4, i <> 0, u <> 0, S <> 0), .Escapement = E})
        End Function

        ''' <summary>The face if installed, else a Japanese face (fonts-ipafont), else the default sans serif.</summary>
        Private Function MakeFont(ByVal face As String, ByVal px As Integer, ByVal weight As Integer, ByVal italic As Boolean, ByVal underline As Boolean, ByVal strike As Boolean) As Font
            Dim style As FontStyle = If(weight >= 600, FontStyle.Bold, FontStyle.Regular) Or If(italic, FontStyle.Italic, 0) Or If(underline, FontStyle.Underline, 0) Or If(strike, FontStyle.Strikeout, 0)
            For Each name As String In {face, "IPAGothic", "IPAPGothic"}
                If Not String.IsNullOrEmpty(name) Then
                    Try
                        Dim family As New FontFamily(name)
                        Return New Font(family, px, style, GraphicsUnit.Pixel)
                    Catch ex As ArgumentException
                    End Try
                End If
            Next
            Return New Font(FontFamily.GenericSansSerif, px, style, GraphicsUnit.Pixel)
        End Function

        Public Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            Dim st As DcState = State(dc)
            Dim o As Object = GdiHandles.Get(hObject)
            Dim old As Integer
            If TypeOf o Is GdiPen Then
                old = st.Pen : st.Pen = hObject
            ElseIf TypeOf o Is GdiBrush Then
                old = st.Brush : st.Brush = hObject
            ElseIf TypeOf o Is GdiFont Then
                old = st.Font : st.Font = hObject
            ElseIf TypeOf o Is Bitmap Then
                old = st.Bitmap : st.Bitmap = hObject : dc.Target = DirectCast(o, Bitmap)
            End If
            Return old
        End Function

        Public Function DeleteObject(ByVal hObject As Integer) As Integer
            If mStock.ContainsValue(hObject) OrElse GdiHandles.Get(hObject) Is Nothing Then Return 0
            Dim f As GdiFont = TryCast(GdiHandles.Get(hObject), GdiFont)
            If f IsNot Nothing Then f.Font.Dispose()
            GdiHandles.Remove(hObject)
            Return 1
        End Function

        ' ---- modes

        Public Function SetROP2(ByVal hdc As Integer, ByVal nDrawMode As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            SetROP2 = State(dc).Rop2 : State(dc).Rop2 = nDrawMode
        End Function

        Public Function SetBkMode(ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            SetBkMode = State(dc).BkMode : State(dc).BkMode = nBkMode
        End Function

        Public Function SetBkColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return -1
            SetBkColor = State(dc).BkColor : State(dc).BkColor = crColor
        End Function

        Public Function SetTextColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return -1
            SetTextColor = State(dc).TextColor : State(dc).TextColor = crColor
        End Function

        ''' <summary>LOGPIXELSX/Y (88/90) answer 96 dpi; HORZRES/VERTRES (8/10) the bitmap's size.</summary>
        Public Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            Select Case nIndex
                Case 88, 90 : Return 96
                Case 8 : Return If(dc Is Nothing OrElse dc.Target Is Nothing, 0, dc.Target.Width)
                Case 10 : Return If(dc Is Nothing OrElse dc.Target Is Nothing, 0, dc.Target.Height)
                Case 12 : Return 24
                Case 14 : Return 1
                Case Else : Return 0
            End Select
        End Function

        ' ---- lines and shapes (GDI leaves out the right and bottom edge of a box, and a line's last point)

        Public Function MoveToEx(Of T As Structure)(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As T) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            Dim st As DcState = State(dc)
            Structs.WriteInt(lpPoint, 0, st.Pos.X)
            Structs.WriteInt(lpPoint, 1, st.Pos.Y)
            st.Pos = New Point(X, Y)
            Return 1
        End Function

        Public Function LineTo(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            Dim p0 As Point = State(dc).Pos
            State(dc).Pos = New Point(X, Y)
            Return Draw(hdc, Box(p0.X, p0.Y, X, Y), Sub(g, pen, brush)
                                                        If pen IsNot Nothing Then g.DrawLine(pen, p0.X, p0.Y, X, Y)
                                                    End Sub)
        End Function

        Public Function Rectangle(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
            Dim r As Drawing.Rectangle = Box(X1, Y1, X2, Y2)
            Return Draw(hdc, r, Sub(g, pen, brush)
                                    If brush IsNot Nothing Then g.FillRectangle(brush, r)
                                    If pen IsNot Nothing Then g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1)
                                End Sub)
        End Function

        Public Function Ellipse(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
            Dim r As Drawing.Rectangle = Box(X1, Y1, X2, Y2)
            Return Draw(hdc, r, Sub(g, pen, brush)
                                    If brush IsNot Nothing Then g.FillEllipse(brush, r.X, r.Y, r.Width - 1, r.Height - 1)
                                    If pen IsNot Nothing Then g.DrawEllipse(pen, r.X, r.Y, r.Width - 1, r.Height - 1)
                                End Sub)
        End Function

        ''' <summary>The wedge of the ellipse in the box from the ray through (X3,Y3) counter-clockwise to the ray through (X4,Y4).</summary>
        Public Function Pie(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
            Dim r As Drawing.Rectangle = Box(X1, Y1, X2, Y2)
            If r.Width < 2 OrElse r.Height < 2 Then Return 0
            Dim cx As Double = r.X + r.Width / 2, cy As Double = r.Y + r.Height / 2
            ' System.Drawing measures angles clockwise (y down); GDI's arc runs counter-clockwise on screen.
            Dim a1 As Single = CSng(Math.Atan2(Y3 - cy, X3 - cx) * 180 / Math.PI)
            Dim a2 As Single = CSng(Math.Atan2(Y4 - cy, X4 - cx) * 180 / Math.PI)
            Dim sweep As Single = -(((a1 - a2) Mod 360 + 360) Mod 360)
            If sweep = 0 Then sweep = -360
            Return Draw(hdc, r, Sub(g, pen, brush)
                                    If brush IsNot Nothing Then g.FillPie(brush, r.X, r.Y, r.Width - 1, r.Height - 1, a1, sweep)
                                    If pen IsNot Nothing Then g.DrawPie(pen, r.X, r.Y, r.Width - 1, r.Height - 1, a1, sweep)
                                End Sub)
        End Function

        Public Function Polygon(Of T As Structure)(ByVal hdc As Integer, ByRef lpPoint As T, ByVal nCount As Integer) As Integer
            If nCount < 2 Then Return 0
            Dim pts() As Point = ReadPoints(lpPoint, nCount)
            Return Draw(hdc, Bounds(pts), Sub(g, pen, brush)
                                              If brush IsNot Nothing Then g.FillPolygon(brush, pts, FillMode.Alternate)
                                              If pen IsNot Nothing Then g.DrawPolygon(pen, pts)
                                          End Sub)
        End Function

        Public Function PolyBezier(Of T As Structure)(ByVal hdc As Integer, ByRef lppt As T, ByVal cPoints As Integer) As Integer
            If cPoints < 4 OrElse (cPoints - 1) Mod 3 <> 0 Then Return 0
            Dim pts() As Point = ReadPoints(lppt, cPoints)
            Return Draw(hdc, Bounds(pts), Sub(g, pen, brush)
                                              If pen IsNot Nothing Then g.DrawBeziers(pen, pts)
                                          End Sub)
        End Function

        ''' <summary>Types: PT_MOVETO 6, PT_LINETO 2, PT_BEZIERTO 4 (three points), or'ed with PT_CLOSEFIGURE 1.</summary>
        Public Function PolyDraw(Of T As Structure)(ByVal hDC As Integer, ByRef lppt As T, ByRef Types As Byte, ByVal cPoints As Integer) As Long
            Dim dc As DeviceContext = GetDC(hDC)
            If dc Is Nothing OrElse cPoints < 1 Then Return 0
            Dim pts() As Point = ReadPoints(lppt, cPoints)
            Dim path As New GraphicsPath()
            Dim cur As Point = State(dc).Pos
            Dim i As Integer = 0
            While i < cPoints
                Dim kind As Integer = Structs.ReadByte(Types, i)
                Select Case kind And 6
                    Case 6
                        path.StartFigure() : cur = pts(i) : i += 1
                    Case 2
                        path.AddLine(cur, pts(i)) : cur = pts(i) : i += 1
                    Case Else
                        If i + 2 >= cPoints Then Exit While
                        path.AddBezier(cur, pts(i), pts(i + 1), pts(i + 2)) : cur = pts(i + 2) : kind = Structs.ReadByte(Types, i + 2) : i += 3
                End Select
                If (kind And 1) <> 0 Then path.CloseFigure()
            End While
            State(dc).Pos = cur
            Using path
                Return Draw(hDC, Bounds(pts), Sub(g, pen, brush)
                                                  If pen IsNot Nothing Then g.DrawPath(pen, path)
                                              End Sub)
            End Using
        End Function

        ''' <summary>user32 FillRect: fills the RECT (left, top, right, bottom) with the brush, whatever the ROP2 mode.</summary>
        Public Function FillRect(Of T As Structure)(ByVal hdc As Integer, ByRef lpRect As T, ByVal hBrush As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing Then Return 0
            Dim r As Drawing.Rectangle = Drawing.Rectangle.FromLTRB(Structs.ReadInt(lpRect, 0), Structs.ReadInt(lpRect, 1), Structs.ReadInt(lpRect, 2), Structs.ReadInt(lpRect, 3))
            If dc.Target Is Nothing Then
                Using brush As Brush = MakeBrush(State(dc), hBrush)
                    Return OnGraphics(State(dc), Sub(g) If brush IsNot Nothing Then g.FillRectangle(brush, r))
                End Using
            End If
            Using brush As Brush = MakeBrush(State(dc), hBrush), g As Graphics = Graphics.FromImage(dc.Target)
                If brush IsNot Nothing Then g.FillRectangle(brush, r)
            End Using
            If dc.Changed IsNot Nothing Then dc.Changed.Invoke()
            Return 1
        End Function

        ' ---- text

        ''' <summary>Text with its top left at (X, Y) (rotated by the font's escapement), in the text colour, on the background colour when OPAQUE.</summary>
        Public Function TextOut(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal lpString As String, ByVal nCount As Integer) As Integer
            Dim dc As DeviceContext = GetDC(hdc)
            If dc Is Nothing OrElse lpString Is Nothing Then Return 0
            Dim st As DcState = State(dc)
            Dim f As GdiFont = TryCast(GdiHandles.Get(st.Font), GdiFont)
            Dim s As String = lpString.Substring(0, Math.Max(0, Math.Min(nCount, lpString.Length)))
            Dim size As SizeF
            Using g0 As Graphics = Graphics.FromImage(If(dc.Target, New Bitmap(1, 1)))
                size = g0.MeasureString(s, f.Font, PointF.Empty, StringFormat.GenericTypographic)
            End Using
            Dim reach As Integer = CInt(size.Width + size.Height) + 2
            Return Draw(hdc, New Drawing.Rectangle(X - reach, Y - reach, 2 * reach, 2 * reach),
                        Sub(g, pen, brush)
                            Dim k As Single = PrintScale(g)
                            g.TranslateTransform(X * k, Y * k)
                            g.RotateTransform(-f.Escapement / 10.0F)
                            If st.BkMode = 2 Then
                                Using b As New SolidBrush(WinColor(st.BkColor))
                                    g.FillRectangle(b, 0, 0, size.Width * k, size.Height * k)
                                End Using
                            End If
                            Using b As New SolidBrush(WinColor(st.TextColor)), fnt As New Font(f.Font.FontFamily, f.Font.Size * k, f.Font.Style, GraphicsUnit.Pixel)
                                g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
                                g.DrawString(s, fnt, b, 0, 0, StringFormat.GenericTypographic)
                            End Using
                        End Sub)
        End Function

        ''' <summary>The parts pass the string itself here (nCount UTF-16 characters).</summary>
        Public Function TextOutW(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal lpString As String, ByVal nCount As Integer) As Integer
            Return TextOut(hdc, x, y, lpString, nCount)
        End Function

        ''' <summary>As declared: lpString is the address of pinned UTF-16 text (it fits an Integer only in a 32-bit process).</summary>
        Public Function TextOutW(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal lpString As Integer, ByVal nCount As Integer) As Integer
            Return TextOut(hdc, x, y, Runtime.InteropServices.Marshal.PtrToStringUni(New IntPtr(lpString), nCount), nCount)
        End Function

        ' ---- bitmaps

        ''' <summary>Copies a block between DCs; dwRop is a raster operation of source, pattern (the brush) and destination (onto a Graphics' DC: a copy).</summary>
        Public Function BitBlt(ByVal hDestDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
            Dim d As DeviceContext = GetDC(hDestDC), s As DeviceContext = GetDC(hSrcDC)
            If d Is Nothing OrElse s Is Nothing OrElse s.Target Is Nothing Then Return 0
            If d.Target Is Nothing Then
                Return OnGraphics(State(d), Sub(g)
                                                Dim k As Single = PrintScale(g)
                                                g.DrawImage(s.Target, New RectangleF(X * k, Y * k, nWidth * k, nHeight * k), New RectangleF(xSrc, ySrc, nWidth, nHeight), GraphicsUnit.Pixel)
                                            End Sub)
            End If
            Dim b As GdiBrush = TryCast(GdiHandles.Get(State(d).Brush), GdiBrush)
            Raster.Blt(d.Target, New Drawing.Rectangle(X, Y, nWidth, nHeight), s.Target, New Point(xSrc, ySrc), dwRop, If(b Is Nothing, Color.Black, b.Color))
            If d.Changed IsNot Nothing Then d.Changed.Invoke()
            Return 1
        End Function

    End Module

End Namespace
