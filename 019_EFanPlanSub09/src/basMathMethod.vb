''' <summary>
''' Copies every row of tblMath_Method, in ID order, into the shared tblMathMethod array through the
''' shared gcmd command and gdbRD reader.
''' </summary>
Module basMathMethod
    Structure MathMethod
		Dim ID As Short
		Dim Method As Short
        Dim PositionS As Short
	End Structure
	Public tblMathMethod(4) As MathMethod
	
	Sub SetMathMethod()
		Dim bFound As Boolean
		Dim n_Renamed As Short
		Dim nRecord As Short
		Dim buf3 As String
		Dim StrSql As String
		Dim i As Short
		Dim Fld_Name As String
		
		buf3 = ""
		StrSql = ""
		i = 0
		n_Renamed = 0
		
		Fld_Name = "tblMath_Method"
		
		gcmd.CommandText = "select * from " & Fld_Name & " ORDER BY ID"
		
		gdbRD = gcmd.ExecuteReader()
		Try
		
		If gdbRD.HasRows = False Then
		Else
			Do While gdbRD.Read()
				
				' The array starts with slots 0 to 4, so the sixth row (n_Renamed = 5) grows it to
				' 0 to 5 and keeps the earlier entries.
				If n_Renamed > UBound(tblMathMethod) Then ReDim Preserve tblMathMethod(n_Renamed)
				tblMathMethod(n_Renamed).ID = gdbRD("ID") ' ID
				tblMathMethod(n_Renamed).Method = gdbRD("Method") ' Ë®àÁÆóÊñπÊ≥ï
				tblMathMethod(n_Renamed).PositionS = gdbRD("PositionS") ' ÂÄãÊï∞
				
				
				n_Renamed = n_Renamed + 1
			Loop 
		End If
		Finally
		' Runs even if a read or Short conversion throws, so the reader is always closed.
		gdbRD.Close()
		End Try
		
		Exit Sub
		
	End Sub
End Module
