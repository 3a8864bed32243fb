' Sets up a dialog that lists drawing equipment in a grid, lets the user choose which text items
' to label and which image to paste, and can discard its setting changes on cancel.
' InitiailizeControl builds both grids and the layout, and saves copies of three global settings.
' cmdCansel_Click writes those copies back before closing. cmdFileOpen_Click loads a chosen image
' into leadPicturePaste, stores its path in the current grid row and remembers its folder for the
' next dialog.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents optDirection_1 As System.Windows.Forms.RadioButton
    Public WithEvents optDirection_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblKikiType2 As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Shows the wait cursor for the whole setup and resets it at the end. The backups must be
    ''' taken here, before the user can change anything, because cancel restores exactly these
    ''' values.
    ''' </summary>
    Private Sub InitiailizeControl()

        Dim i As Integer

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Me.KeyPreview = True
        Call OpenMstDB()

        '風量設定・凡例分離・屋外フード色情報のバックアップ（ｷｬﾝｾﾙで戻す）
        Legend_Notch_D_Bak = gintLegend_Notch_D
        ' These three copies are written back to the globals by cmdCansel_Click.
        HanreiBunri_Bak = gintHanreiBunri
        Legend_HoodCLR_D_Bak = gintLegend_HoodCLR_D

        With Me.flexKikiList
            '図面器具のリストを表示
            .Rows.Count = 2
            ' Columns 0 to 37 exist, and row 0 is the fixed header. Zero-width columns still hold
            ' data: for example, column 16 receives the image path from cmdFileOpen_Click.
            .Cols.Count = 38

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 7, "選択")
            .SetData(0, 8, "記号")
            .SetData(0, 9, "階")
            .SetData(0, 10, "部屋名")
            .SetData(0, 11, "品　番")
            .SetData(0, 12, "品　名")
            .SetData(0, 13, "台数")
            .SetData(0, 35, "風量ﾉｯﾁ")

            .SetData(0, 14, "価格")
            .SetData(0, 15, "写真")
            .SetData(0, 37, "ﾌｰﾄﾞ色")

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            ' Widths are multiples of lblDummy.Width, so columns scale with that label. If it is
            ' 12 px wide, column 7 gets 24 px and column 24 gets 96 px.
            .Cols(7).WidthDisplay = Me.lblDummy.Width * 2
            .Cols(8).WidthDisplay = Me.lblDummy.Width * 2
            ' A width of zero hides the floor and room name columns although they have headers.
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = Me.lblDummy.Width * 7
            .Cols(12).WidthDisplay = Me.lblDummy.Width * 7
            .Cols(13).WidthDisplay = Me.lblDummy.Width * 2
            .Cols(14).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .Cols(23).WidthDisplay = 0
            .Cols(24).WidthDisplay = Me.lblDummy.Width * 8
            .Cols(25).WidthDisplay = 0
            '-------
            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(3).WidthDisplay = 0
            .Cols(4).WidthDisplay = 0
            .Cols(5).WidthDisplay = 0
            .Cols(6).WidthDisplay = 0
            .Cols(26).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0
            .Cols(29).WidthDisplay = 0
            .Cols(30).WidthDisplay = 0
            .Cols(31).WidthDisplay = 0
            .Cols(32).WidthDisplay = 0
            .Cols(33).WidthDisplay = 0
            .Cols(34).WidthDisplay = 0
            .Cols(35).WidthDisplay = Me.lblDummy.Width * 5
            .Cols(36).WidthDisplay = 0
            .Cols(37).WidthDisplay = Me.lblDummy.Width * 3

            ' A Boolean data type makes the selection column show as checkboxes.
            .Cols(7).DataType = GetType(System.Boolean)
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange

            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
        End With


        ' One header row plus four item rows, with a checkbox column beside each item name.
        With Me.flexMojiMode
            .Rows.Count = 5
            .Cols.Count = 2

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "選択")
            .SetData(0, 1, "　項目")
            .SetData(1, 1, "階数・部屋名")
            .SetData(2, 1, "品番")
            .SetData(3, 1, "品名")
            .SetData(4, 1, "価格")

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Cols(0).WidthDisplay = Me.lblDummy.Width * 2
            .Cols(1).WidthDisplay = Me.lblDummy.Width * 6
            .Cols(0).DataType = GetType(System.Boolean)
            ' All four label items start out selected.
            .SetCellCheck(1, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            .SetCellCheck(2, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            .SetCellCheck(3, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            .SetCellCheck(4, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)

        End With


        With Me.leadPicturePaste
        End With

        '外観制御
        '***変更
        Me.picContainer_0.Location = New Point(60, 8)
        Me.lblKikiType.Size = New System.Drawing.Size(50, 32)

        Me.lblKokei.Visible = True
        Me.lblKokei.Size = New System.Drawing.Size(100, 20)

        ' Places lblKikiType2 directly above lblLabel, and brings it in front of any controls it
        ' overlaps.
        Me.lblKikiType2.Top = Me.lblLabel.Top - Me.lblKikiType2.Height
        Me.lblKikiType2.BringToFront()

        Me.chkHanreiBunri.Checked = False

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
#Region "帳票の凡例を出力しない"
    ''' <summary>
    ''' Restores the global settings saved at startup, so changes made while the form was open are
    ''' discarded. The caller sees a DialogResult of Cancel.
    ''' </summary>
    Private Sub cmdCansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCansel.Click
        gintLegend_Notch_D = Legend_Notch_D_Bak
        gintHanreiBunri = HanreiBunri_Bak
        gintLegend_HoodCLR_D = Legend_HoodCLR_D_Bak

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
#End Region

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        Dim r As Integer

        ' Reruns the grid's row-change handler for the current row, passing empty event arguments.
        Call flexKikiList_RowColChange(Me.flexKikiList, New System.EventArgs())

    End Sub

    Private Sub cmdFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim strFName As String
        Dim strFPath As String
        Dim strImageBack(3) As String
        Dim blnOpenDlgFlg As Boolean

        With Me.OpenFileDialog1
            .CheckPathExists = True
            .ShowReadOnly = False
            ' The process's current folder is left where the user navigated.
            .RestoreDirectory = False    'カレントフォルダを復元しない
            .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif)|*.bmp;*.jpg;*.jpeg;*.tif"
            ' Any error while setting the start folder from gIni.strImageFolder is ignored, so the
            ' dialog still opens.
            On Error Resume Next
            .InitialDirectory = gIni.strImageFolder
            On Error GoTo 0
            On Error Resume Next

            ' Cancelling leaves the text box, image and grid unchanged.
            If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                Me.txtFileName.Text = .FileName
                ' Moves the caret to the end so the file name part of a long path stays visible.
                Me.txtFileName.SelectionStart = Len(txtFileName.Text)
            End If
        End With


        blnOpenDlgFlg = False


        blnOpenDlgFlg = True


        If blnOpenDlgFlg = True Then
            strFName = GetFileName(Trim(txtFileName.Text))
            ' image配列に最後に読み込んだイメージを設定
            strImageBack(0) = Me.leadPicturePaste.Tag
            On Error Resume Next

            strFPath = Trim(txtFileName.Text)
            ' Load errors do not stop the method. Err.Number is tested afterwards, so the path
            ' goes into column 16 of the current row only if no error occurred. The Tag is set
            ' either way.
            Me.leadPicturePaste.Load(strFPath, 24, 1, 1)
            Me.leadPicturePaste.Tag = strFPath
            If Err.Number = 0 Then
                Me.flexKikiList.SetData(Me.flexKikiList.Row, 16, strFPath)
            End If

            On Error GoTo 0
            ' Saving the folder makes the next dialog start there.
            gIni.strImageFolder = GetFilePath(Trim(txtFileName.Text))
        End If

        On Error Resume Next
        ' Returns focus to the equipment grid, ignoring any error.
        Me.flexKikiList.Focus()
        On Error GoTo 0
        Exit Sub
    End Sub


End Class
