''' <summary>
''' A ComboBox that draws a plain one-pixel border around itself.
''' </summary>
Public Class BorderedComboBox
    Inherits ComboBox

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        ' WM_PAINT: the border is drawn over the control after it has painted itself.
        If m.Msg = &HF Then
            Using g As Graphics = Graphics.FromHwnd(Handle)
                g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            End Using
        End If
    End Sub
End Class

''' <summary>
''' A GroupBox that draws a plain one-pixel border in place of the themed frame.
''' </summary>
Public Class BorderedGroupBox
    Inherits GroupBox

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim textSize As Size = TextRenderer.MeasureText(Text, Font)
        Dim top As Integer = textSize.Height \ 2

        e.Graphics.Clear(BackColor)
        e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, top, Width - 1, Height - top - 1)
        TextRenderer.DrawText(e.Graphics, Text, Font, New Point(6, 0), ForeColor, BackColor)
    End Sub
End Class
