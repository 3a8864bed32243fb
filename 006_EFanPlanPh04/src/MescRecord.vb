''' <summary>One row of the mesc table of the auto-selection DB: main part number and its mesc1..n flags.</summary>
Public Class MescRecord
    Public strMainHinban As String = ""
    Public strMescNo As New List(Of String)
End Class
