' Helpers for driving the program's modal dialogs and message boxes from a test.
Friend Module TestUtil

    ' Messages shown through MsgBox (showError/showInformation/showConfirm) while Answer runs.
    Friend Messages As New List(Of String)

    ' Runs act on the first shown form of type T, once the code under test opens it (modal or not).
    Friend Sub OnDialog(Of T As Form)(act As Action(Of T))
        Dim tm As New Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        act(DirectCast(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' Answers every message box that opens with the given button and records its text.
    Friend Function AnswerMessages(answer As DialogResult) As Timer
        Messages.Clear()
        Dim tm As New Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                        Messages.Add(CStr(fld.GetValue(f)))
                                        f.DialogResult = answer
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ' Pumps messages until cond holds or the time runs out.
    Friend Sub WaitFor(cond As Func(Of Boolean), Optional ms As Integer = 5000)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While Not cond() AndAlso sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ' Presses a LinkLabel as the mouse does: button down and up at the middle of its drawn text.
    Friend Sub PressLink(l As LinkLabel)
        Dim w = TextRenderer.MeasureText(l.Text, l.Font).Width
        Dim x = If((l.TextAlign And &H111) <> 0, w \ 2, If((l.TextAlign And &H444) <> 0, l.Width - w \ 2, l.Width \ 2))
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, l.Height \ 2, 0)
        For Each m In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(l, {e})
        Next
    End Sub

End Module
