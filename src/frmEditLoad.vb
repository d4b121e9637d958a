Public Class frmEditLoad
    Inherits System.Windows.Forms.Form
    Public edited As Integer
End Class
