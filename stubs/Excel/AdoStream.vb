' Stand-in for the ADODB.Stream object (not the vendor's code), reached late-bound through
' CreateObject("ADODB.Stream"): reads a text file in the named Charset (.NET encodings by name, e.g.
' "UTF-8", "shift_jis"; the default "Unicode" is UTF-16) and hands it out whole or line by line.
' A leading byte-order mark is skipped. Lines end at CR LF, and also at a lone LF.
Namespace ExcelStandIn

    <ProgId("ADODB.Stream")>
    Public Class AdoStream
        Private strText As String = Nothing
        Private intPos As Integer = 0

        Public Property Charset As String = "Unicode"

        Public Sub Open()
            strText = ""
            intPos = 0
        End Sub

        Public Sub LoadFromFile(ByVal FileName As String)
            strText = Encoding.GetEncoding(Charset).GetString(File.ReadAllBytes(FileName))
            If strText.Length > 0 AndAlso strText(0) = ChrW(&HFEFF) Then strText = strText.Substring(1)
            intPos = 0
        End Sub

        Public ReadOnly Property EOS As Boolean
            Get
                Return strText Is Nothing OrElse intPos >= strText.Length
            End Get
        End Property

        ' -1 (adReadAll): the rest; -2 (adReadLine): the next line without its end; n > 0: n characters.
        Public Function ReadText(Optional ByVal NumChars As Integer = -1) As String
            Dim intEnd As Integer
            Dim intNext As Integer
            If NumChars = -2 Then
                intEnd = strText.IndexOf(vbLf, intPos)
                If intEnd < 0 Then intEnd = strText.Length
                intNext = Math.Min(intEnd + 1, strText.Length)
                If intEnd > intPos AndAlso strText(intEnd - 1) = vbCr Then intEnd -= 1
            Else
                intEnd = If(NumChars = -1, strText.Length, Math.Min(intPos + NumChars, strText.Length))
                intNext = intEnd
            End If
            Dim strResult As String = strText.Substring(intPos, intEnd - intPos)
            intPos = intNext
            Return strResult
        End Function

        Public Sub Close()
            strText = Nothing
        End Sub
    End Class
End Namespace
