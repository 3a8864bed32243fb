' Fills the shared LayIni object with drawing-layout and cost settings, using the shared gcmd
' command and gdbRD reader. GetLayout_DB picks tblLayout or tblLayoutD by L_W.PlanNo and copies
' the stored row's columns into LayIni. Only when that table is empty does it check tblZukei for a
' background shape, which decides whether built-in defaults are loaded.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic.FileIO
Module basLayout

    ''' <summary>
    ''' There is one shared instance, so each call of GetLayout_DB writes into this same object, and
    ''' other code reads whatever the last call left.
    ''' </summary>
    Public LayIni As New LayoutIni

    Public Sub GetLayout_DB()
        Dim intFlg As Short
        ' Plan numbers below 50 read tblLayout, and 50 and above read tblLayoutD; for example,
        ' PlanNo 80 reads tblLayoutD.
        If L_W.PlanNo < 50 Then
            gcmd.CommandText = "select * from tblLayout "
        Else
            gcmd.CommandText = "select * from tblLayoutD " '2013/03/10
        End If
        gdbRD = gcmd.ExecuteReader
        ' The flag lets the reader be closed before the fallback query reuses gcmd and gdbRD.
        If gdbRD.HasRows = False Then

            intFlg = 1
        Else
            intFlg = 0
            ' Each row overwrites every LayIni field, so when there are several rows the last one
            ' read wins.
            Do While gdbRD.Read
                LayIni.Mode0 = gdbRD.Item("Mode0")
                LayIni.Wide0 = gdbRD.Item("Wide0")
                LayIni.Heihgt0 = gdbRD.Item("Heihgt0")
                LayIni.CenterLeft0 = gdbRD.Item("CenterLeft0")
                LayIni.CenterTop0 = gdbRD.Item("CenterTop0")
                LayIni.Hanrei0 = gdbRD.Item("Hanrei0")
                LayIni.Moji0 = gdbRD.Item("Moji0")
                LayIni.Symbol = gdbRD.Item("Symbol")
                LayIni.Kiki = gdbRD.Item("Kiki")
                ' Direction values go through ToString and CIntSafty instead of the direct
                ' assignment used for the other columns.
                LayIni.Direction0 = CIntSafty(gdbRD.Item("Direction0").ToString)

                LayIni.Mode1 = gdbRD.Item("Mode1")
                LayIni.Wide1 = gdbRD.Item("Wide1")
                LayIni.Heihgt1 = gdbRD.Item("Heihgt1")
                LayIni.CenterLeft1 = gdbRD.Item("CenterLeft1")
                LayIni.CenterTop1 = gdbRD.Item("CenterTop1")
                LayIni.Hanrei1 = gdbRD.Item("Hanrei1")
                LayIni.Moji1 = gdbRD.Item("Moji1")
                LayIni.CostIni = gdbRD.Item("CostIni")
                LayIni.CostRun = gdbRD.Item("CostRun")

                ' A null CostPow becomes 1; the other columns are assigned as read, with no null
                ' check.
                If IsDBNull(gdbRD.Item("CostPow")) Then
                    LayIni.CostPow = 1
                Else
                    LayIni.CostPow = gdbRD.Item("CostPow")
                End If

                LayIni.Bukken = gdbRD.Item("Bukken")
                LayIni.Pict = gdbRD.Item("Pict")
                LayIni.Direction1 = CIntSafty(gdbRD.Item("Direction1").ToString)
            Loop
        End If
        gdbRD.Close()
        ' With no stored layout, defaults are applied only when the plan already has a background
        ' shape. If tblZukei has none, LayIni keeps whatever values it held before the call.
        If intFlg = 1 Then

            Dim intBack As Short

            intBack = 0
            gcmd.CommandText = "select * from tblZukei where ZukeiType='zktBackground'"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                intBack = 0
            Else
                ' Any returned row sets intBack to 1; the row contents are not used.
                Do While gdbRD.Read
                    intBack = 1
                Loop
            End If
            gdbRD.Close()

            If intBack = 1 Then
                '新規
                LayIni.Mode0 = 0
                If L_W.PlanNo < 50 Then
                    LayIni.Wide0 = 210
                    LayIni.Heihgt0 = 148
                    LayIni.CenterLeft0 = 200
                    LayIni.CenterTop0 = 180
                Else
                    LayIni.Wide0 = 210
                    LayIni.Heihgt0 = 148
                    LayIni.CenterLeft0 = 200
                    LayIni.CenterTop0 = 180
                End If
                LayIni.Hanrei0 = 0
                LayIni.Moji0 = 5
                LayIni.Symbol = 1
                LayIni.Kiki = 1
                LayIni.Direction0 = 0

                LayIni.Mode1 = 0
                If L_W.PlanNo < 50 Then
                    LayIni.Wide1 = 210
                    LayIni.Heihgt1 = 148
                    LayIni.CenterLeft1 = 200
                    LayIni.CenterTop1 = 180
                Else
                    LayIni.Wide1 = 210
                    LayIni.Heihgt1 = 148
                    LayIni.CenterLeft1 = 200
                    LayIni.CenterTop1 = 180
                End If

                LayIni.Hanrei1 = 0
                LayIni.Moji1 = 5
                If L_W.PlanNo < 50 Then
                    LayIni.CostIni = 0
                    LayIni.CostRun = 0
                    LayIni.CostPow = 1  '0.1kWh
                Else
                    LayIni.CostIni = 0
                    LayIni.CostRun = 0
                    LayIni.CostPow = 1  '0.1kWh
                End If
                LayIni.Bukken = 1
                LayIni.Pict = 30
                LayIni.Direction1 = 1   '2013/05/18
            End If
        End If
    End Sub

End Module
