' Loads the image named by mstrFileNameOrg and draws it rotated by msngTilt degrees onto a white
' canvas sized to hold the result. That canvas is written as a JPEG to mstrFileNameTilt. Load sets
' the Initialize tag, and the first Activated event clears it, so the work runs once: rotate,
' delete any old target, save, then close. mintOK records whether the save worked, and the closing
' DialogResult follows it.
Imports System.IO
Public Class frmTiltWork
    Public mstrFileNameOrg As String
    Public mstrFileNameTilt As String
    Public msngTilt As Decimal
    ''' <summary>
    ''' 1 after a successful JPEG save, otherwise 0; cmdExit maps it to OK or Cancel.
    ''' </summary>
    Public mintOK As Short

    Dim org As Bitmap = Nothing
    Dim org2 As Bitmap = Nothing

    Private Sub frmTiltWork_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If Me.Tag = "Initialize" Then
            Me.Tag = ""

            ' Kept at 10 by 10 pixels so the form barely shows while the work runs.
            Me.Height = 10
            Me.Width = 10

            ' The rotated image must exist in picTilt before the save below reads it.
            Call cmdSyori.PerformClick()

            Dim file As String = mstrFileNameTilt
            If My.Computer.FileSystem.FileExists(file) Then
                My.Computer.FileSystem.DeleteFile(file)
            End If
            ' Save failures set Err instead of throwing, and the Err.Number test turns them into
            ' mintOK.
            On Error Resume Next
            picTilt.Image.Save(file.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)
            If (Err.Number = 0) Then
                mintOK = 1
            Else
                mintOK = 0
            End If
            On Error GoTo 0

            Call cmdExit.PerformClick()

        End If

    End Sub

    Private Sub frmTiltWork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
        InitiailizeControl()
    End Sub
    Private Sub InitiailizeControl()

        With Me
            .KeyPreview = True
            .Height = 10
            .Width = 10
            .StartPosition = FormStartPosition.CenterParent
        End With
        With picOrg
            ' AutoSize makes picOrg take the image's pixel size, which cmdSyori uses as width and
            ' height.
            .SizeMode = PictureBoxSizeMode.AutoSize
        End With
        With picTilt
        End With

    End Sub

    Private Sub cmdSyori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyori.Click
        'ファイルからBitmapオブジェクトを生成する
        Dim bmp As Bitmap = New Bitmap(mstrFileNameOrg.Replace("\", "/"))
        'Bitmapオブジェクトをコピーして描画できるようにする
        org = New Bitmap(bmp, bmp.Width, bmp.Height)
        'リソースを解放する
        bmp.Dispose()

        'picOrgに画像を表示する
        picOrg.Image = org

        Dim theta As Double

        Dim int_width_w As Integer
        Dim int_height_h As Integer
        Dim angle_touehnsuu As Decimal
        Dim x As Single

        angle_touehnsuu = msngTilt

        ' Bounding box of the rotated image: width W·cosθ + H·sinθ, height H·cosθ + W·sinθ. For a
        ' 100×50 image at 5°, x ≈ 4.36, width ≈ 104 and height ≈ 59.
        x = picOrg.Height * Math.Sin(ToRadian(angle_touehnsuu))
        int_width_w = CInt(picOrg.Width * Math.Cos(ToRadian(angle_touehnsuu)) + x)
        int_height_h = CInt(picOrg.Height * Math.Cos(ToRadian(angle_touehnsuu)) + picOrg.Width * Math.Sin(ToRadian(angle_touehnsuu)))


        theta = ToRadian(angle_touehnsuu)
        Const CX As Single = 0   '左上X座標
        Const CY As Single = 0   '左上Y座標
        Dim lngLeft As Single
        Dim lngRigt As Single
        Dim lngUpper As Single
        Dim lngLower As Single
        Dim shifty As Single

        lngLeft = CX + (org.Width * CSng(Math.Cos(theta)))
        lngUpper = CY + (org.Width * CSng(Math.Sin(theta)))

        lngRigt = CX - (org.Height * CSng(Math.Sin(theta)))
        lngLower = CY + (org.Height * CSng(Math.Cos(theta)))

        shifty = lngUpper
        ' Above 180 degrees the sine is negative, so the size comes from the corner offsets and
        ' the vertical shift is -lngUpper instead of 0.
        If msngTilt > 180 Then
            picTilt.Width = CInt(lngRigt + lngLeft)
            picTilt.Height = CInt(lngLower - lngUpper)
            shifty = -lngUpper
        Else
            picTilt.Width = int_width_w
            picTilt.Height = int_height_h
            shifty = 0
        End If

        picTilt.Image = RotateBitmap(org, msngTilt, x, shifty)

    End Sub

    Private Shared Function ToRadian(ByVal Degrees As Decimal) As Decimal
        Const coefficientToRadian As Double = Math.PI / 180
        Return coefficientToRadian * Degrees
    End Function

    ''' <summary>
    ''' x and y arrive as Integer, so the Single offsets are rounded here; the 4.36 above becomes 4.
    ''' </summary>
    Private Function RotateBitmap(ByVal bmp As Bitmap, ByVal angle As Single, ByVal x As Integer, ByVal y As Integer) As Bitmap

        Dim canvasBmp As Bitmap = New Bitmap(picTilt.Width, picTilt.Height)
        Dim g As Graphics = Graphics.FromImage(canvasBmp)
        g.Clear(Color.White)

        If y < 0 Then
            g.TranslateTransform(0.0F, -y)
        Else
        End If

        If x < 0 Then
            g.TranslateTransform(-x, 0.0F)
        Else
        End If

        g.RotateTransform(angle, Drawing2D.MatrixOrder.Prepend)
        ' The rotation about the top-left corner is applied first and the shifts after it. A
        ' positive angle swings the bottom-left corner to x = -Height*sin, and the shift by x
        ' moves it back to 0.
        g.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        ' DrawImageUnscaled draws the bitmap at its own size at the origin, so only the transforms
        ' decide where it lands.
        g.DrawImageUnscaled(bmp, 0, 0)
        g.Dispose()

        Return canvasBmp
    End Function

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        If mintOK = 1 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

End Class
Class SizeHandle

    Public lngX As Integer
    Public lngY As Integer
    Public strType As String
    Public intMousePointer As Short

End Class
