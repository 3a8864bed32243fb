' Stand-in for DXF2Vup.dll's DxfPreView32 (not the vendor's code): reads a plain ASCII DXF file and
' draws the LINE, LWPOLYLINE, POLYLINE, CIRCLE, ARC and TEXT entities of its ENTITIES section into
' the DC, fitted into lngWidth x lngHeight pixels (centred, aspect kept, y upwards). TextFlg 0 leaves
' the text out; intColorDepthSwitch 2 draws in black, otherwise in the entities' colour numbers.
' Blocks (INSERT) and other entities are not drawn.
Imports LeadStandIn

Namespace WinApi

    Public Module Dxf2Vup

        Private Class Entity
            Public Kind As String
            Public Codes As New List(Of KeyValuePair(Of Integer, String))
            Public Points As New List(Of PointF)

            Public Function Num(ByVal code As Integer, Optional ByVal dflt As Double = 0) As Double
                For Each kv As KeyValuePair(Of Integer, String) In Codes
                    If kv.Key = code Then Return Val(kv.Value)
                Next
                Return dflt
            End Function

            Public Function Text(ByVal code As Integer) As String
                For Each kv As KeyValuePair(Of Integer, String) In Codes
                    If kv.Key = code Then Return kv.Value
                Next
                Return ""
            End Function
        End Class

        ''' <summary>The entities of the ENTITIES section; VERTEX points are gathered into their POLYLINE.</summary>
        Private Function ReadEntities(ByVal path As String) As List(Of Entity)
            Dim enc As Text.Encoding
            Try
                enc = Text.Encoding.GetEncoding(932)
            Catch ex As Exception
                enc = Text.Encoding.Default
            End Try
            Dim lines() As String = IO.File.ReadAllLines(path, enc)
            Dim list As New List(Of Entity)
            Dim inEntities As Boolean = False
            Dim cur As Entity = Nothing, poly As Entity = Nothing
            For i As Integer = 0 To lines.Length - 2 Step 2
                Dim code As Integer
                If Not Integer.TryParse(lines(i).Trim(), code) Then Continue For
                Dim value As String = lines(i + 1).Trim()
                If code = 2 AndAlso cur IsNot Nothing AndAlso cur.Kind = "SECTION" Then inEntities = (value = "ENTITIES")
                If code = 0 Then
                    If value = "ENDSEC" Then inEntities = False
                    cur = New Entity With {.Kind = value}
                    If inEntities Then
                        Select Case value
                            Case "VERTEX" : If poly Is Nothing Then cur = Nothing
                            Case "SEQEND" : poly = Nothing
                            Case Else
                                list.Add(cur)
                                If value = "POLYLINE" Then poly = cur
                        End Select
                    End If
                    Continue For
                End If
                If cur Is Nothing Then Continue For
                cur.Codes.Add(New KeyValuePair(Of Integer, String)(code, value))
                If code = 20 AndAlso (cur.Kind = "LWPOLYLINE" OrElse cur.Kind = "VERTEX") Then
                    Dim x As Double = 0
                    For k As Integer = cur.Codes.Count - 2 To 0 Step -1
                        If cur.Codes(k).Key = 10 Then x = Val(cur.Codes(k).Value) : Exit For
                    Next
                    Dim target As Entity = If(cur.Kind = "VERTEX", poly, cur)
                    If target IsNot Nothing Then target.Points.Add(New PointF(CSng(x), CSng(Val(value))))
                End If
            Next
            Return list
        End Function

        ''' <summary>AutoCAD colour numbers 1 to 9; 7, BYLAYER and the rest draw black on the white sheet.</summary>
        Private Function AciColor(ByVal aci As Integer) As Color
            Select Case aci
                Case 1 : Return Color.Red
                Case 2 : Return Color.Yellow
                Case 3 : Return Color.Lime
                Case 4 : Return Color.Cyan
                Case 5 : Return Color.Blue
                Case 6 : Return Color.Magenta
                Case 8 : Return Color.FromArgb(128, 128, 128)
                Case 9 : Return Color.FromArgb(192, 192, 192)
                Case Else : Return Color.Black
            End Select
        End Function

        Public Function DxfPreView32(ByVal hWnd As Integer, ByVal hdcm As Integer, ByVal pszFileName As String, ByVal TextFlg As Short, ByVal lngWidth As Integer, ByVal lngHeight As Integer, ByVal intColorDepthSwitch As Short) As Boolean
            Dim dc As DeviceContext = Gdi32.GetDC(hdcm)
            If dc Is Nothing OrElse dc.Target Is Nothing OrElse Not IO.File.Exists(pszFileName) Then Return False
            Dim ents As List(Of Entity)
            Try
                ents = ReadEntities(pszFileName)
            Catch ex As Exception
                Return False
            End Try

            ' Extents of what is drawn.
            Dim minX As Double = Double.MaxValue, minY As Double = Double.MaxValue, maxX As Double = Double.MinValue, maxY As Double = Double.MinValue
            Dim grow = Sub(x As Double, y As Double, r As Double)
                           minX = Math.Min(minX, x - r) : maxX = Math.Max(maxX, x + r)
                           minY = Math.Min(minY, y - r) : maxY = Math.Max(maxY, y + r)
                       End Sub
            For Each e As Entity In ents
                Select Case e.Kind
                    Case "LINE" : grow(e.Num(10), e.Num(20), 0) : grow(e.Num(11), e.Num(21), 0)
                    Case "CIRCLE", "ARC" : grow(e.Num(10), e.Num(20), e.Num(40))
                    Case "TEXT" : If TextFlg <> 0 Then grow(e.Num(10), e.Num(20), 0)
                    Case "LWPOLYLINE", "POLYLINE" : For Each p As PointF In e.Points : grow(p.X, p.Y, 0) : Next
                End Select
            Next
            If minX > maxX Then Return True

            Const margin As Integer = 4
            Dim k As Double = Math.Min((lngWidth - 2 * margin) / Math.Max(maxX - minX, 0.000001), (lngHeight - 2 * margin) / Math.Max(maxY - minY, 0.000001))
            Dim ox As Double = (lngWidth - (maxX - minX) * k) / 2, oy As Double = (lngHeight - (maxY - minY) * k) / 2
            Dim ToPx = Function(x As Double, y As Double) New PointF(CSng(ox + (x - minX) * k), CSng(lngHeight - oy - (y - minY) * k))

            Using g As Graphics = Graphics.FromImage(dc.Target)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                For Each e As Entity In ents
                    Using pen As New Pen(If(intColorDepthSwitch = 2, Color.Black, AciColor(CInt(e.Num(62, 256)))), 1)
                        Select Case e.Kind
                            Case "LINE"
                                g.DrawLine(pen, ToPx(e.Num(10), e.Num(20)), ToPx(e.Num(11), e.Num(21)))
                            Case "LWPOLYLINE", "POLYLINE"
                                If e.Points.Count >= 2 Then
                                    Dim pts() As PointF = e.Points.Select(Function(q) ToPx(q.X, q.Y)).ToArray()
                                    If (CInt(e.Num(70)) And 1) <> 0 Then g.DrawPolygon(pen, pts) Else g.DrawLines(pen, pts)
                                End If
                            Case "CIRCLE", "ARC"
                                Dim r As Single = CSng(e.Num(40) * k)
                                Dim c As PointF = ToPx(e.Num(10), e.Num(20))
                                If r > 0 Then
                                    If e.Kind = "CIRCLE" Then
                                        g.DrawEllipse(pen, c.X - r, c.Y - r, 2 * r, 2 * r)
                                    Else
                                        ' Counter-clockwise from angle 50 to 51 with y up is clockwise on the screen from -51.
                                        Dim a1 As Double = e.Num(50), a2 As Double = e.Num(51)
                                        Dim sweep As Single = CSng(((a2 - a1) Mod 360 + 360) Mod 360)
                                        If sweep = 0 Then sweep = 360
                                        g.DrawArc(pen, c.X - r, c.Y - r, 2 * r, 2 * r, CSng(-a2), sweep)
                                    End If
                                End If
                            Case "TEXT"
                                Dim px As Single = CSng(e.Num(40) * k)
                                If TextFlg <> 0 AndAlso px >= 1 Then
                                    Dim s As String = e.Text(1).Replace("%%c", "φ").Replace("%%C", "φ").Replace("%%d", "°").Replace("%%D", "°").Replace("%%p", "±").Replace("%%P", "±")
                                    Using f As New Font(If(FontFamily.Families.Any(Function(ff) ff.Name = "IPAGothic"), New FontFamily("IPAGothic"), FontFamily.GenericSansSerif), px, GraphicsUnit.Pixel),
                                          b As New SolidBrush(pen.Color)
                                        ' The insertion point is the left end of the base line.
                                        Dim ascent As Single = px * f.FontFamily.GetCellAscent(FontStyle.Regular) / f.FontFamily.GetEmHeight(FontStyle.Regular)
                                        Dim at As PointF = ToPx(e.Num(10), e.Num(20))
                                        Dim state As Drawing2D.GraphicsState = g.Save()
                                        g.TranslateTransform(at.X, at.Y)
                                        g.RotateTransform(CSng(-e.Num(50)))
                                        g.DrawString(s, f, b, 0, -ascent, StringFormat.GenericTypographic)
                                        g.Restore(state)
                                    End Using
                                End If
                        End Select
                    End Using
                Next
            End Using
            If dc.Changed IsNot Nothing Then dc.Changed.Invoke()
            Return True
        End Function

    End Module

End Namespace
