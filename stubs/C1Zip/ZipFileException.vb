' Stand-in for the C1Zip zip-file classes (not the vendor's code): the exception raised when a zip file or
' one of its entries cannot be read. InnerException holds the cause (the callers read it).
Namespace C1.C1Zip

    Public Class ZipFileException
        Inherits IOException

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
