Module basKikiEnum
    ''' <summary>KikiBaseFlgNew AirInType: supply unit class wanted (ReadRoomDataSen compares it with 1/2/3).</summary>
    Public Enum enumAirIn
        AirInQhi = 1
        AirInQmid = 2
        AirInQlo = 3
    End Enum

    ''' <summary>OEM class (mstHin0New.OEM_Kbn) of a hood part number; "" when the master has none.</summary>
    Public Function GetHood_OEM(ByVal strHinban As String) As String
        GetHood_OEM = ""
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select OEM_Kbn from mstHin0New WHERE Hinban = ?"
        gcmdMst.Parameters.AddWithValue("?", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then GetHood_OEM = Trim(gdbRDMst.Item("OEM_Kbn").ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function
End Module
