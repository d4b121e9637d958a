' Temporary stand-in until the lateral part (issue 11) replaces this file.
Partial Public Class TCalc
    Private Function calcLateral() As Integer
        Return 1
    End Function
End Class
