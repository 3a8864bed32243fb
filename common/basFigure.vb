' Opens the PES and SP automatic-estimate Jet databases from the master folder on shared,
' program-wide connections. Each open routine checks that the file exists, then opens its
' connection only if it is closed. An empty connection-string field tells callers that the file is
' missing or the open failed.
Option Strict Off
Option Explicit On

''' <summary>
''' The PES/SP automatic-estimate master databases (MstHinAutoPES.mdb, MstHinAutoSP.mdb) that most
''' programs open, shared by every program; callers write basFigure.gcmdMstHinAuto or the bare names.
''' </summary>
Partial Module basFigure
    Public Const gcstrMstHinAutoPES As String = "MstHinAutoPES.mdb"
    Public gcnMstHinAutoPESDatabase As New OleDb.OleDbConnection

    ''' <summary>
    ''' Holds the string last used to open the PES database, or is empty after a missing file or
    ''' failed open.
    ''' </summary>
    Public gcnMstHinAutoPESCnStr As String
    Public gcmdMstHinAuto As New OleDb.OleDbCommand
    Public gdbRDMstHinAuto As OleDb.OleDbDataReader

    Public Const gcstrMstHinAutoSP As String = "MstHinAutoSP.mdb"
    Public gcnMstHinAutoSPDatabase As New OleDb.OleDbConnection
    Public gcnMstHinAutoSPCnStr As String

    Public Sub OpenAutoPESDB()

        If My.Computer.FileSystem.FileExists(gIni.strMstaFolder & "\" & gcstrMstHinAutoPES) = False Then
            gcnMstHinAutoPESCnStr = ""
            Exit Sub
        End If

        With gcnMstHinAutoPESDatabase
            ' An already open connection is left as is, so repeated calls do nothing and the
            ' string keeps its last value.
            If .State = ConnectionState.Closed Then
                gcnMstHinAutoPESCnStr = _
                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                         gIni.strMstaFolder & "\" & gcstrMstHinAutoPES & _
                        ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

                .ConnectionString = gcnMstHinAutoPESCnStr
                Try
                    .Open()
                Catch ex As Exception
                    ' Only a failure with exactly this message shows it with the file name and
                    ' ends the whole program. Any other failure just clears the string.
                    If ex.Message = "パスワードが正しくありません。" Then
                        MsgBox(ex.Message & vbCrLf & "  " & gcstrMstHinAutoPES)
                        End
                    End If

                    gcnMstHinAutoPESCnStr = ""
                    Exit Sub
                End Try

            End If
        End With

    End Sub
    Public Sub OpenAutoSPDB()

        If My.Computer.FileSystem.FileExists(gIni.strMstaFolder & "\" & gcstrMstHinAutoSP) = False Then
            gcnMstHinAutoSPCnStr = ""
            Exit Sub
        End If

        With gcnMstHinAutoSPDatabase
            If .State = ConnectionState.Closed Then
                gcnMstHinAutoSPCnStr = _
                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                         gIni.strMstaFolder & "\" & gcstrMstHinAutoSP & _
                        ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

                .ConnectionString = gcnMstHinAutoSPCnStr
                Try
                    .Open()
                Catch ex As Exception
                    ' Same rule as the PES open: this one message ends the program, and any other
                    ' failure leaves the SP string empty.
                    If ex.Message = "パスワードが正しくありません。" Then
                        MsgBox(ex.Message & vbCrLf & "  " & gcstrMstHinAutoSP)
                        End
                    End If

                    gcnMstHinAutoSPCnStr = ""
                    Exit Sub
                End Try
            End If
        End With

    End Sub
End Module
