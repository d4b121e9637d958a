Public Class frmSection
    Inherits System.Windows.Forms.Form
    Public target As Integer
    Public kind As Integer
    Public section As String = ""
    Public result(9) As Single
End Class
