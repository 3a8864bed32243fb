' Finds a product's power draw and sensible heat in MstHinSPEC for one notch, airflow side and
' grille value, and turns the draw into a running cost. It first resolves the product through
' GetMainPN_D, GetKikiFlg_N and GetMainPN. Unless L_W.PlanNo is 80, it replaces the caller's
' grille value with the one in tbl_Hontai. It picks the 50 Hz or 60 Hz columns from L_W.Hz. Both
' queries run on the shared gcmdMst command and gdbRDMst reader, each closed before the next step.
Option Strict Off
Option Explicit On

''' <summary>
''' 004's GetPow_MstHinSPEC, kept apart from the rest of basFigure so that 010 (which builds 020's basFigure)
''' can build it too.
''' </summary>
Partial Module basFigure

    Public Function GetPow_MstHinSPEC(ByVal strHinban As String, _
                                      ByVal intNotch As Short, _
                                      ByVal strRASA As String, _
                                      ByVal intGrille As Short, _
                                      ByRef sngRun As Single, _
                                      ByRef sngRunCost As Integer, _
                                      Optional ByRef sngSensibleHeat As Single = 100 _
                                      ) As Boolean

        Dim strHinban_D As String
        Dim strMainPN As String
        Dim strTemp(-1) As String
        Dim intKikiFlg As Integer
        Dim sngCharge As Single
        Dim strGrille As String

        strHinban_D = ""
        strMainPN = ""

        ' The outputs are cleared first, so a missing spec row gives 0 and 0 while the function
        ' still returns True. sngSensibleHeat is not cleared and keeps the caller's value in that
        ' case (100 when omitted).
        GetPow_MstHinSPEC = False
        sngRun = 0
        sngRunCost = 0


        strHinban_D = GetMainPN_D(strHinban)


        intKikiFlg = GetKikiFlg_N(strHinban)


        strMainPN = GetMainPN(strHinban)

        ' With plan 80 the caller's intGrille is used as passed; otherwise only the first
        ' tbl_Hontai row counts.
        If L_W.PlanNo = 80 Then

        Else

            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@MainPN", If(strMainPN, ""))

            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()
            While gdbRDMst.Read

                strGrille = gdbRDMst("grille").ToString
                intGrille = CIntSafty(strGrille)

                ' A grille of 999 is replaced by the RA_Max value. intGrille is ByVal, so the
                ' looked-up value only feeds the query below.
                If intGrille = 999 Then
                    strGrille = gdbRDMst("RA_Max").ToString
                    intGrille = CIntSafty(strGrille)
                End If

                Exit While

            End While
            gdbRDMst.Close()
        End If

        ' An empty side is filled from the device flag: GetInOut giving 1 means "SA", and anything
        ' else means "EA".
        If strRASA = "" Then
            Select Case GetInOut(intKikiFlg)
                Case 1
                    strRASA = "SA"
                Case Else
                    strRASA = "EA"
            End Select
        End If


        ' notch and grille go into the text as numbers. The two ? are bound by position, so the
        ' MainPN value (strHinban_D, not strMainPN) must be added before wind.
        gcmdMst.CommandText = "select * from MstHinSPEC WHERE MainPN = ? AND " & _
            "wind = ? AND " & _
            "notch =" & intNotch & " AND " & _
            "grille =" & intGrille & " order by MainPN,notch"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", If(strHinban_D, ""))
        gcmdMst.Parameters.AddWithValue("@wind", If(strRASA, ""))

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        If gdbRDMst.HasRows Then
            While gdbRDMst.Read
                ' Any Hz other than exactly 50 reads the 60 columns. A Null power leaves sngRun at
                ' 0.
                If L_W.Hz = 50 Then
                    If Not IsDBNull(gdbRDMst("PowerConsumption50")) Then sngRun = gdbRDMst("PowerConsumption50")
                    sngSensibleHeat = CSngSafty(gdbRDMst("SensibleHeat50").ToString)
                Else
                    If Not IsDBNull(gdbRDMst("PowerConsumption60")) Then sngRun = gdbRDMst("PowerConsumption60")
                    sngSensibleHeat = CSngSafty(gdbRDMst("SensibleHeat60").ToString)
                End If

                Exit While
            End While
        End If
        gdbRDMst.Close()

        sngCharge = gIni.sngRunCost

        ' Watts are turned into kilowatts and multiplied by 720 and the rate from the ini. For
        ' example, 20 W at a rate of 27 gives 0.02 × 720 × 27 = 388.8, which Option Strict Off
        ' rounds to 389 when storing it in the Integer output.
        sngRunCost = (sngRun / 1000) * 720 * sngCharge

        GetPow_MstHinSPEC = True

    End Function

End Module
