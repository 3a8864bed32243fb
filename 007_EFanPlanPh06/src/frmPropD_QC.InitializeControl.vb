' Gets the form's controls ready before use. Numbered controls are gathered into indexed arrays so
' that other code can reach them by position. The flexSetuzoku grid is set up with its trailing
' columns hidden. The floor and share-type drop-downs are filled, and the room button, text box
' and check box are reset to their starting state.
Partial Class frmPropD_QC
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	Public WithEvents lblStatic_17 As System.Windows.Forms.Label
	Public WithEvents lblStatic_16 As System.Windows.Forms.Label
	Public WithEvents lblStatic_15 As System.Windows.Forms.Label
	Public WithEvents lblStatic_14 As System.Windows.Forms.Label
	Public WithEvents lblStatic_13 As System.Windows.Forms.Label
	Public WithEvents lblStatic_10 As System.Windows.Forms.Label
	Public WithEvents lblStatic_9 As System.Windows.Forms.Label
	Public WithEvents lblStatic_3 As System.Windows.Forms.Label
	Public WithEvents lblStatic_2 As System.Windows.Forms.Label
	Public WithEvents leadPic_4 As AxTalsaZa.AxLEAD
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents line_3 As System.Windows.Forms.Label
    Public WithEvents leadPic_8 As AxTalsaZa.AxLEAD
    Public WithEvents cmbSyat As System.Windows.Forms.ComboBox
    Public WithEvents leadPic_9 As AxTalsaZa.AxLEAD
    Public WithEvents lblStatic_20 As System.Windows.Forms.Label
#End Region
	
	Private Sub InitiailizeControl()
		
		Dim i As Short
		
		' With KeyPreview on, the form gets key presses before the focused control does.
		Me.KeyPreview = True
		
		' Index n of leadPic refers to leadPic_n, so a loop over the array reaches all ten
		' pictures in order.
		leadPic(0) = leadPic_0
		leadPic(1) = leadPic_1
		leadPic(2) = leadPic_2
		leadPic(3) = leadPic_3
		leadPic(4) = leadPic_4
		leadPic(5) = leadPic_5
		leadPic(6) = leadPic_6
		leadPic(7) = leadPic_7
		leadPic(8) = leadPic_8
		leadPic(9) = leadPic_9
		
		cmbDU(0) = cmbDU_0
		cmbDU(1) = cmbDU_1
		cmbDU(2) = cmbDU_2
		cmbDU(3) = cmbDU_3
		
		cmbEL(0) = cmbEL_0
		cmbEL(1) = cmbEL_1
		cmbEL(2) = cmbEL_2
		
		'初期設定
		With flexSetuzoku
			' Columns 6 to 11 get zero display width, so they stay in the grid and can hold values
			' without being shown.
			.Rows.Count = 1
			.Cols.Count = 12
			.Cols(6).WidthDisplay = 0
			.Cols(7).WidthDisplay = 0
			.Cols(8).WidthDisplay = 0
			.Cols(9).WidthDisplay = 0
			.Cols(10).WidthDisplay = 0
			.Cols(11).WidthDisplay = 0
		End With
		
		With cboFloor 
			' DropDownList allows only the listed floors and no typed text.
			.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
			
			.Items.Add(L_W.Floor_1)
			.Items.Add(L_W.Floor_2)
			.Items.Add(L_W.Floor_3)
			.Items.Add(L_W.Floor_4)
			.Items.Add(L_W.Floor_5)
			.Items.Add(L_W.Floor_6)
			.Items.Add(L_W.Floor_7)
			.Items.Add(L_W.Floor_8)
			.Items.Add(L_W.Floor_9)
		End With
		
		With cboRoom 
			.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
			.Height = 76
		End With
		
		With cboNotch 
			.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
		End With
		
		With cboKobetu 
			.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
			
			.Items.Add("個別")
			.Items.Add("共用1")
			
			' Entries after the first two are numbered from 2 up to gintMaxAreaNo. With
			' gintMaxAreaNo = 4 the list holds five entries, and any value below 2 leaves just the
			' first two.
			For i = 2 To gintMaxAreaNo
				.Items.Add("共用" & CStr(i))
			Next i
			
			' Index 0 makes "個別" the starting choice.
			.SelectedIndex = 0
		End With
		
		cmdRoom.Visible = False
		
		With txtKeitou
			.Text = ""
		End With
		
		With chkLocal
			.Checked = False
		End With
		
		With cboNotch_L 
			.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
		End With
		
	End Sub
End Class
