Public Class TCalcMat
    Public Function doCalc() As Integer
        Return 0
    End Function
End Class
