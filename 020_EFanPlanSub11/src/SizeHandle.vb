' Holds one computed reference point: its X and Y coordinates, a type string and the mouse pointer
' kind to show there.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Data.OleDb


''' <summary>
''' 基準点計算結果を格納
''' </summary>
''' <remarks></remarks>
Class SizeHandle
    Public lngX As Int32
    Public lngY As Int32
    Public strType As String
    Public intMousePointer As Int16 ' マウスポインタの種類
End Class
