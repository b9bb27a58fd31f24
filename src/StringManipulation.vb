''' <summary>
''' Removes every ordinary space character; other whitespace is kept.
''' </summary>
Public Class StringManipulation
    Public Shared Function RemoveSpaces(ByVal strText As String) As String
        strText = strText.Replace(" ", "")
        Return strText
    End Function
End Class
