Public Class frmBldInfo
    Inherits System.Windows.Forms.Form
    Public edited As Integer
    Public updating As Integer
End Class
