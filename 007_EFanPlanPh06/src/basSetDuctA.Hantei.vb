' Marks every area from 2 to 6 as unused, then restores the judgement labels of areas 2 to
' gintMaxAreaNo. With gintMultiAreaSw = 1 it enables those areas' apply options and shows panel 0;
' otherwise it locks the display to panel 1.
Option Strict Off
Option Explicit On

''' <summary>
''' The areas' judgement labels and views set up for the areas in use, moved unchanged out of InitSheetControl
''' (basSetDuctA.InitSheetControl.vb), which calls it in place, so that 006 links it for its 共用換気 判定 panel.
''' </summary>
Partial Module basSetDuctA
    Public Sub InitHanteiLabels()
        Dim ii As Short

        ii = 0

        ' Areas above gintMaxAreaNo keep this unused state, because the loop below undoes it only
        ' up to that area. The label arrays are indexed ii - 1, so area 2 is index 1.
        For ii = 2 To 6
            frmMain.lblTitle1(ii - 1).Visible = False
            frmMain.lblTitle2(ii - 1).Visible = False
            frmMain.lblTitle3(ii - 1).Visible = False
            frmMain.lblTitle4(ii - 1).Visible = False
            frmMain.lblHantei1(ii - 1).Visible = False
            frmMain.lblHantei2(ii - 1).Visible = False
            frmMain.lblHantei3(ii - 1).Visible = True
            frmMain.lblHantei3(ii - 1).Text = "(未使用)"
            frmMain.lblHantei3(ii - 1).ForeColor = System.Drawing.Color.DarkSlateGray
        Next

        frmMain.optApplyKbn(0).Checked = True
        If gintMultiAreaSw = 1 Then
            ' optApplyKbn is indexed by the area number itself, not by ii - 1.
            For ii = 2 To gintMaxAreaNo
                frmMain.optApplyKbn(ii).Enabled = True
            Next
        End If
        ' When gintMaxAreaNo is below 2, this loop does not run, and areas 2 to 6 all stay marked
        ' unused.
        For ii = 2 To gintMaxAreaNo
            frmMain.lblTitle1(ii - 1).Visible = True
            frmMain.lblTitle2(ii - 1).Visible = True
            frmMain.lblTitle3(ii - 1).Visible = True
            frmMain.lblTitle4(ii - 1).Visible = True
            frmMain.lblHantei1(ii - 1).Visible = True
            frmMain.lblHantei2(ii - 1).Visible = True
            frmMain.lblHantei3(ii - 1).Visible = False
        Next


        ' mintSyousaiDisp follows the checked mode: 0 goes with panHantei_0 and 1 with
        ' panHantei_1.
        If gintMultiAreaSw = 1 Then
            frmMain.mintSyousaiDisp = 0
            frmMain.optHanteiMode_0.Checked = True
            frmMain.panHantei_0.Visible = True
            frmMain.panHantei_1.Visible = False
        Else
            frmMain.optHanteiMode_0.Enabled = False
            frmMain.mintSyousaiDisp = 1
            frmMain.optHanteiMode_1.Checked = True
            frmMain.panHantei_0.Visible = False
            frmMain.panHantei_1.Visible = True
        End If
    End Sub
End Module
