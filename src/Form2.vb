''' <summary>
''' Paints a fixed tick at x 180, plus markers at dot6i when it is below 216 and at dot when it lies
''' between 288 and 360. Form4 tests the same ranges before drawing its gap lines.
''' </summary>
Public Class Form2
    Public dot As Single
    Public dot6i As Single
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawLine(Pens.Black, 180, 2, 180, 4)
        If dot6i < 216 Then e.Graphics.DrawLine(Pens.Black, dot6i, 0, dot6i, 10)
        If dot > 288 AndAlso dot < 360 Then e.Graphics.DrawLine(Pens.Black, dot, 0, dot, 10)
    End Sub

End Class
