''' <summary>
''' Dialog that fills an 11-entry name array with a chosen naming pattern and reads one number, used
''' for axis names with span length or for story names with story height. The caller sets target
''' before showing it: 0 or 1 gives the four axis patterns, and 2 or more gives the two story
''' patterns. Load builds the choices and applies dark colors when colorMode is 1. OK writes names
''' and value, then returns DialogResult.OK so the caller can read them.
''' </summary>
Public Class frmAutoName
    Public target As Integer ' 0=X軸名称, 1=Y軸名称, 2=Z軸名称
    ''' <summary>
    ''' Bounds 0 to 10 give 11 slots, and every pattern on OK fills all of them.
    ''' </summary>
    Public names(10) As String
    Public value As Integer
    Private Sub frmAutoName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '名称列挙
        If target < 2 Then
            Me.Text = "軸名称とスパン長の作成"
            Me.lblName.Text = "軸名称"
            Me.lblValue.Text = "スパン長"
            Dim modes() As String = {"X1 X2 X3 ...", "Y1 Y2 Y3 ...", "1 2 3 ...", "A B C ..."}
            For i As Integer = 0 To modes.Count - 1
                Me.cboName.Items.Add(modes(i))
            Next
            ' Target 0 preselects the X pattern and target 1 the Y pattern, because they are the
            ' first two items.
            Me.cboName.SelectedIndex = target

        Else
            Me.Text = "階名称と階高の作成"
            Me.lblName.Text = "階名称"
            Me.lblValue.Text = "階高"
            Dim modes() As String = {"Z1 Z2 Z3 ...", "1F 2F 3F ..."}
            For i As Integer = 0 To modes.Count - 1
                Me.cboName.Items.Add(modes(i))
            Next
            Me.cboName.SelectedIndex = 0
        End If

        If colorMode = 1 Then
            setDarkMode()
        End If
    End Sub


    Private Sub setDarkMode()
        Dim colorForm As Color = Color.FromArgb(56, 56, 56)
        Dim colorControl As Color = Color.FromArgb(64, 64, 64)
        Dim colorText As Color = Color.White

        Me.BackColor = colorForm
        Me.ForeColor = colorText

        For Each cb As Control In allComboBox(Me)
            CType(cb, ComboBox).FlatStyle = FlatStyle.Flat
            CType(cb, ComboBox).BackColor = colorControl
            CType(cb, ComboBox).ForeColor = colorText
        Next

        For Each tb As Control In allTextBox(Me)
            CType(tb, TextBox).BackColor = colorControl
            CType(tb, TextBox).ForeColor = colorText
        Next

        setDarkButton(Me.btnOk)
        setDarkButton(Me.btnCancel)

    End Sub


    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If target < 2 Then
            Select Case Me.cboName.SelectedIndex
                Case 0
                    For x = 0 To 10
                        ' The + binds tighter than &, so x=0 gives "X1" and x=10 gives "X11".
                        names(x) = "X" & x + 1
                    Next
                Case 1
                    For x = 0 To 10
                        names(x) = "Y" & x + 1
                    Next
                Case 2
                    For x = 0 To 10
                        ' The integer is converted implicitly into the String slot, giving "1" to
                        ' "11".
                        names(x) = x + 1
                    Next
                Case 3
                    ' Eleven letters, one for each slot from 0 to 10.
                    Dim listLetter() As String = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"}
                    For x = 0 To 10
                        names(x) = listLetter(x)
                    Next
            End Select
        Else
            Select Case Me.cboName.SelectedIndex
                Case 0
                    For z = 0 To 10
                        names(z) = "Z" & (z + 1)
                    Next
                Case 1
                    For z = 0 To 10
                        ' For example, z=0 gives "1F" and z=10 gives "11F".
                        names(z) = (z + 1) & "F"
                    Next
            End Select
        End If

        ' The value is read the same way whichever pattern is chosen.
        value = strToInt(Me.txtValue.Text)

        ' Setting DialogResult closes the modal dialog and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
