Public Class frmSetPrint
    Inherits System.Windows.Forms.Form
    Public done As Integer
    Public job As Integer
End Class
