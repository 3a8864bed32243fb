' Handles the free-size duct inputs of the duct property form, where kind A0 uses one size box and
' kind A1 uses the other two. The option buttons choose the kind code and look it up in
' lstDuctSyu, whose items line up index by index with cboSyurui. If the code is missing, its name
' is read from CodeIndexD and added to both lists. Me.Tag works as a guard while the selection is
' changed from code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public NotInheritable Class frmPropDuct
	Inherits System.Windows.Forms.Form

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.Close()
	End Sub
	
	Private Sub txtSize_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSize_2.KeyPress, txtSize_1.KeyPress, txtSize_0.KeyPress
		' ChrW(8) is backspace, so deleting still works; any other key, including a decimal point
		' or minus sign, is dropped.
		If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ChrW(8) Then
		Else
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtSize_0_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSize_2.Validated, txtSize_1.Validated, txtSize_0.Validated
	End Sub
	
	
	''' <summary>
	''' A0 and A1 are the free kinds: the kind combo is locked, mintFreeDuct becomes 1 and only that
	''' kind's size boxes are enabled; any other code reverses this.
	''' </summary>
	Private Sub DispChange(ByVal strSyuruiCode As String)
		
		If strSyuruiCode = "A0" Or strSyuruiCode = "A1" Then
			panFree.Enabled = True
			cboSyurui.Enabled = False
			mintFreeDuct = 1
			Select Case strSyuruiCode
				Case "A0"
					txtSize_0.Enabled = True
					txtSize_1.Enabled = False
					txtSize_2.Enabled = False
					
				Case "A1"
					txtSize_0.Enabled = False
					txtSize_1.Enabled = True
					txtSize_2.Enabled = True
					
			End Select
			
		Else
			panFree.Enabled = False
			cboSyurui.Enabled = True
			mintFreeDuct = 0
			
		End If
		
	End Sub

	Private Sub optKei_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optKei_1.CheckedChanged, optKei_0.CheckedChanged
        Dim ii As Short
        Dim stri As String
        Dim flgSyuruiCode As Short
        Dim GetMESC As String
        
        ' A non-empty Tag means the selection is being set by code, so the event is ignored.
        If Me.Tag <> "" Then
            Exit Sub
        End If
        
        If optKei_0.Checked = True Then
            mstrDuctSyuruiCode = "A0"
        Else
            mstrDuctSyuruiCode = "A1"
        End If
        
        ' Index 0 is the fallback, so a match found only at index 0 still counts as not found.
        cboSyurui.SelectedIndex = 0
        For ii = 0 To lstDuctSyu.Items.Count - 1
            If lstDuctSyu.Items(ii).ToString = mstrDuctSyuruiCode Then
                cboSyurui.SelectedIndex = ii
                Exit For
            End If
        Next ii
        
        If cboSyurui.SelectedIndex = 0 Then
            stri = mstrDuctSyuruiCode
            
            flgSyuruiCode = 0
            gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1='DuctSyu' AND Code2='" & stri & "' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            
            ' At most one row is used; when intEcoMode is 0, a first row with MESC equal to 1 adds
            ' nothing.
            Do While gdbRDMst.Read
                If gIni.intEcoMode = 0 Then
                    GetMESC = CStr(gdbRDMst.Item("MESC"))
                    If CIntSafty(GetMESC) = 1 Then Exit Do
                End If
                
                cboSyurui.Items.Add(Trim(gdbRDMst.Item("Name").ToString))
                lstDuctSyu.Items.Add(stri)
                flgSyuruiCode = 1
                Exit Do
            Loop 
            
            gdbRDMst.Close()
            
            If flgSyuruiCode = 1 Then
                ' The Tag stays set while the new last item is selected, so handlers that check
                ' Tag skip this change.
                Me.Tag = "InitStart2"
                cboSyurui.SelectedIndex = cboSyurui.Items.Count - 1
                Me.Tag = ""
            End If
            
        End If

        Select Case mstrDuctSyuruiCode
            Case "A0"
                txtSize_0.Enabled = True
                txtSize_1.Enabled = False
                txtSize_2.Enabled = False
                
            Case "A1"
                txtSize_0.Enabled = False
                txtSize_1.Enabled = True
                txtSize_2.Enabled = True
                
        End Select
		
	End Sub
End Class
