Option Strict Off
Option Explicit On

Imports C1.C1Zip

''' <summary>
''' What the menu forms share and no other part holds for this program: the message and answer
''' scratch strings (frmMain, frmOption, frmDataCopy) and the archive listing of frmDataCopy.
''' </summary>
Module basUtil

    Public mstrMsg As String = ""
    ''' <summary>
    ''' Holds the answer as the string form of the MsgBoxResult number (CStr(MsgBox(...))).
    ''' </summary>
    Public mstrAnser As String = ""

    ''' <summary>
    ''' Lists the entries of the open archive m_Zip in frmDataCopy.ListView1 (name, date, sizes,
    ''' compression rate), each item tagged with its C1ZipEntry; the import reads the entries back
    ''' from the list. Same columns as 024's UpdateDisplay, which fills its own form's list.
    ''' </summary>
    Public Sub UpdateDisplay()
        With frmDataCopy.ListView1
            .Items.Clear()
            Dim ent As C1ZipEntry
            For Each ent In m_Zip.Entries
                Dim rateCP As Double = 0
                If ent.SizeUncompressed > 0 Then rateCP = 1 - ent.SizeCompressed / ent.SizeUncompressed
                Dim lvi As New System.Windows.Forms.ListViewItem(New String() {ent.FileName.ToString, _
                    Format(ent.Date, "yyyy/MM/dd"), Format(ent.SizeUncompressed, "#,##0"), _
                    Format(ent.SizeCompressed, "#,##0"), Format(rateCP, "00 %")})
                lvi.Tag = ent
                .Items.Add(lvi)
            Next
        End With
    End Sub
End Module
