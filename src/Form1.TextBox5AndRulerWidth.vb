' Restricts TextBox5 and the ruler-width box to number-like input, selecting their contents on
' click so typing replaces them. Enter moves from TextBox5 to TextBox3, or refreshes Form4 from
' the ruler box.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "TextBox5"

    Private Sub TextBox5_Enter(sender As System.Object, e As EventArgs) Handles TextBox5.Click, TextBox5.Enter
        TextBox5.SelectAll()
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress '////////限定TextBox5控件的输入字符

        If e.KeyChar = Chr(Keys.Enter) Then

            TextBox3.Focus()

        End If

        ' Rejects space through comma, slash and anything above '9', leaving digits, '-', '.' and
        ' control keys such as Backspace and Enter.
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then

            Beep()

            e.Handled = True

        End If

    End Sub
#End Region
#Region "Ruler width box"

    Private Sub ToolStripTextBox1_Enter(sender As Object, e As EventArgs) Handles ToolStripTextBox1.Click
        ToolStripTextBox1.SelectAll()
    End Sub

    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress


        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then

            Beep()

            e.Handled = True

        End If

        ' Enter is a control character below space, so it passes the filter and reaches this
        ' refresh.
        If e.KeyChar = Chr(Keys.Enter) Then

            Form4.Refresh()

        End If

    End Sub

#End Region

End Class
