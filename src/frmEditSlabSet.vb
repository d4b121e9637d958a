Public Class frmEditSlabSet
    Inherits System.Windows.Forms.Form
    Public edited As Integer
End Class
