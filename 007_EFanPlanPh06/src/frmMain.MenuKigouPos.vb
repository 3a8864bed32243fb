' Opens the symbol-position dialog for the first selected figure, but only for certain figure
' kinds. The handler reads the kind code from the figure's comma-separated string and decides
' whether to enable the dialog. When enabled, it turns on symbol display, repaints the current
' drawing, replaces any open secondary form with frmKigouPos and shows it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
    Private Sub MenuKigouPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuKigouPos.Click
        Dim lngZumenID As Short
        ' ZumenID counts from 1 while leadMain is indexed from 0, so ZumenID 1 uses leadMain(0).
        lngZumenID = L_W.ZumenID - 1
        '-------------------------------------
        Dim lngEnableID As Short, sTmp() As String, sWork As String

        Dim i As Short
        Dim Zmn As Zukei = Nothing
        ReDim sTmp(-1)
        lngEnableID = 0
        '
        For Each Zmn In mcolZukeis
            If Zmn.blnSelect Then Exit For
        Next Zmn
        ' After a For Each loop that finds no match, Zmn holds the last item, so blnSelect is
        ' checked again; an empty collection leaves Zmn as Nothing.
        If Zmn Is Nothing OrElse Not Zmn.blnSelect Then Exit Sub
        '
        i = SplitStringByDelimiter(Zmn.strStrings, sTmp, ",")
        ' The second field, sTmp(1), holds the kind code, so it is read only when the split
        ' returns more than one field.
        If i > 1 Then
            sWork = sTmp(1)

            Select Case sWork
                Case "R" : lngEnableID = 0
                Case "A", "H", "G", "E", "F", "a"
                    lngEnableID = 1
                    '------------------------------------------
                    sWork = sTmp(1)

                    Select Case sWork
                        Case "A", "H", "G", "a"
                    End Select
                    '------------------------------------------
                Case "D", "V", "v"
                    lngEnableID = 1
                Case "B", "C", "K", "c"
                    lngEnableID = 1
                Case "T"
                    lngEnableID = 1
                Case "J"
                    lngEnableID = 1
                Case "P", "p"
                    lngEnableID = 0
                Case "S"
                    lngEnableID = 0
                Case "U"
                    lngEnableID = 0
                Case "X", "Y"
                    lngEnableID = 1
                Case "h"
                    lngEnableID = 1
                Case "W"
                    lngEnableID = 0
                Case "M"
                    lngEnableID = 1
                Case "w"
                    lngEnableID = 0
                Case "L"
                    lngEnableID = 0
                Case "t"
                    lngEnableID = 1
                ' Unknown codes, like "R", "P" or "L", leave the dialog closed.
                Case Else
                    lngEnableID = 0
            End Select
        End If
        '----------------------------

        If lngEnableID = 1 Then
            ' Symbol display is switched on only when it is off, and the drawing is repainted so
            ' the symbols show before the dialog opens.
            If KigouDisp.SW = 0 Then
                Me.Tag = "Start2"
                KigouDisp.SW = 1
                Me.Tag = "Start"
                leadMain(lngZumenID).ForceRepaint()
            End If
            ' Any form already held in f is closed first, so only one such form stays open.
            If f.Visible = True Then
                f.Close()
            End If
            f = My.Forms.frmKigouPos
            ' Passing Me makes frmMain the owner of the dialog.
            f.Show(Me)
            ' Made the active window: it draws its preview in Activated.
            f.Activate()
            '---------------------------------------------
            leadMain(lngZumenID).ForceRepaint()
            '---------------------------------------------
        End If

    End Sub
End Class
