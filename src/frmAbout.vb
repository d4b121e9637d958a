''' <summary>
''' Program name and the executable's version (strVerInfo), closed with 閉じる.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblVersion.Text = strVerInfo()

        If colorMode = 1 Then
            Me.BackColor = Color.FromArgb(56, 56, 56)
            Me.ForeColor = Color.White
            setDarkButton(btnOk)
        End If
    End Sub

End Class
