''' <summary>
''' Paints a horizontal centimetre ruler and gap markers on a strip whose width follows Form1's
''' resolution combo box. Form1's width box sets w, the number of units in each half of the strip.
''' The gap fields hold offsets in those units, and Form2's dot fields decide which gap lines are
''' drawn. Form1's handlers call Refresh so that changes reach this Paint.
''' </summary>
Public Class Form4
    Public gap As Single
    Public gapx As Single
    Public gapx2 As Single
    Public gap6i As Single
    Public gapx6i As Single

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim mx As Integer
        Dim fnt1 As New Font("MS UI Gothic", 9)
        Dim fnt2 As New Font("MS UI Gothic", 8)
        ' An index outside 0 to 6 leaves mx at 0 and the size unchanged. Indexes 5 and 6 repeat
        ' the widths of 2 and 3.
        Select Case Form1.TSComboBox2.SelectedIndex
            Case 0 'VGA
                mx = 640
                PictureBox1.Size = New Size(640, 30)
                Me.Size = New Size(640, 30)
            Case 1 'SVGA
                mx = 800
                PictureBox1.Size = New Size(800, 30)
                Me.Size = New Size(800, 30)
            Case 2 'XGA
                mx = 1024
                PictureBox1.Size = New Size(1024, 30)
                Me.Size = New Size(1024, 30)
            Case 3 'SXGA
                mx = 1280
                PictureBox1.Size = New Size(1280, 30)
                Me.Size = New Size(1280, 30)
            Case 4 'SUXGA
                mx = 1600
                PictureBox1.Size = New Size(1600, 30)
                Me.Size = New Size(1600, 30)
            Case 5 'XGA
                mx = 1024
                PictureBox1.Size = New Size(1024, 30)
                Me.Size = New Size(1024, 30)
            Case 6 'SXGA
                mx = 1280
                PictureBox1.Size = New Size(1280, 30)
                Me.Size = New Size(1280, 30)
        End Select
        ' For 1024 pixels, mid is 512 and mid1 is 511. Marks left of centre are measured from
        ' mid1, and marks right of centre from mid.
        Dim mid As Integer = CInt(mx / 2)
        Dim mid1 As Integer = mid - 1
        Dim w As Single
        ' A missing or non-numeric width falls back to 2.87 units per half strip.
        If IsNumeric(Form1.ToolStripTextBox1.Text) Then
            w = CSng(Form1.ToolStripTextBox1.Text)
        Else
            w = 2.87
        End If
        ' Keeps w between 0.1 and 20. For example, 0 or a negative value becomes 0.1, and 25
        ' becomes 20.
        Select Case w
            Case Is <= 0
                w = 0.1
            Case Is >= 20
                w = 20
        End Select

        If Form1.RulerToolStripMenuItem.Checked Then
            Dim i As Byte
            Dim unit As Single
            Dim hw As Byte
            Dim lag As Byte
            ' unit is the number of pixels per unit. For mx 1024 and w 2.87, unit is about 178.4,
            ' hw is 3 and lag is 29. Math.Round uses banker's rounding, so 2.5 rounds to 2. Marks
            ' past the strip edge, such as the third one near x 1047, fall outside the picture.
            unit = mid / w
            lag = CByte(Math.Round(w * 10, 0))
            hw = CByte(Math.Round(w, 0))
            ' When w is below 0.5, hw rounds to 0 and no whole-unit marks are drawn.
            For i = 1 To hw
                'cm unit
                e.Graphics.DrawLine(Pens.Black, mid + unit * i, 10, mid + unit * i, 30)
                e.Graphics.DrawLine(Pens.Black, mid1 - unit * i, 10, mid1 - unit * i, 30)
                e.Graphics.DrawString(CStr(i), fnt2, Brushes.Black, mid + unit * i, 0)
                e.Graphics.DrawString(CStr(i), fnt2, Brushes.Black, mid1 - unit * i, 0)
                ' Half-unit ticks lie halfway between whole units. With unit 178.4, the first one
                ' is about 89 pixels from the centre.
                e.Graphics.DrawLine(Pens.Black, mid + (unit / 2) + unit * (i - 1), 10, mid + (unit / 2) + unit * (i - 1), 25)
                e.Graphics.DrawLine(Pens.Black, mid1 - (unit / 2) - unit * (i - 1), 10, mid1 - (unit / 2) - unit * (i - 1), 25)
            Next
            'mm unit
            For i = 1 To lag
                e.Graphics.DrawLine(Pens.Black, mid + (unit / 10) * i, 15, mid + (unit / 10) * i, 20)
                e.Graphics.DrawLine(Pens.Black, mid1 - (unit / 10) * i, 15, mid1 - (unit / 10) * i, 20)
            Next
            e.Graphics.DrawLine(Pens.Black, mid, 0, mid, 30)
            e.Graphics.DrawLine(Pens.Black, 0, 15, mx, 15)

        End If

        If Form1.NaviGAPToolStripMenuItem.Checked = True Then
            Dim gp As Single
            Dim unit As Single
            Dim gar As Single
            unit = mid / w
            ' Uses the same test as Form2's dot6i marker, so this line appears only together with
            ' that marker.
            If Form2.dot6i < 216 Then
                ' Converts gap6i into a rounded pixel offset. A negative gap draws right of centre
                ' and a positive one left of centre. For example, with unit 178.4, a value of 1
                ' gives x 511 - 178 = 333.
                gapx6i = CSng(Math.Round(unit * gap6i, 0))
                Select Case gap6i
                    Case Is < 0
                        e.Graphics.DrawLine(Pens.Crimson, mid - gapx6i, 0, mid - gapx6i, 30)
                    Case 0
                        e.Graphics.DrawLine(Pens.Crimson, mid, 0, mid, 30)
                    Case Is > 0
                        e.Graphics.DrawLine(Pens.Crimson, mid1 - gapx6i, 0, mid1 - gapx6i, 30)
                End Select
            End If
            If Form2.dot > 288 AndAlso Form2.dot < 360 Then
                gapx = CSng(Math.Round(unit * gap, 0))
                Select Case gap
                    Case Is < 0
                        e.Graphics.DrawLine(Pens.Red, mid - gapx, 0, mid - gapx, 30)
                    Case 0
                        e.Graphics.DrawLine(Pens.Red, mid, 0, mid, 30)
                    Case Is > 0
                        e.Graphics.DrawLine(Pens.Red, mid1 - gapx, 0, mid1 - gapx, 30)
                End Select
                ' gp is the gap measured in multiples of w. For gp beyond ±1 up to ±7, the next
                ' divisor N up is chosen, and an orange mark labelled N is drawn at gap divided by
                ' N. For example, with w 2.87 and gap 5, gp is about 1.74, so N is 2, gar is 446
                ' and the mark is at x 65.
                gp = gap / w
                Select Case gp
                    Case Is <= -6
                        gar = CSng(Math.Round(unit * gap / 7, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid - gar, 0, mid - gar, 30)
                        e.Graphics.DrawString("7", fnt1, Brushes.Orange, mid - gar, 2)
                    Case Is <= -5
                        gar = CSng(Math.Round(unit * gap / 6, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid - gar, 0, mid - gar, 30)
                        e.Graphics.DrawString("6", fnt1, Brushes.Orange, mid - gar, 2)
                    Case Is <= -4
                        gar = CSng(Math.Round(unit * gap / 5, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid - gar, 0, mid - gar, 30)
                        e.Graphics.DrawString("5", fnt1, Brushes.Orange, mid - gar, 2)
                    Case Is <= -3
                        gar = CSng(Math.Round(unit * gap / 4, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid - gar, 0, mid - gar, 30)
                        e.Graphics.DrawString("4", fnt1, Brushes.Orange, mid - gar, 2)
                    Case Is <= -2
                        gar = CSng(Math.Round(unit * gap / 3, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid - gar, 0, mid - gar, 30)
                        e.Graphics.DrawString("3", fnt1, Brushes.Orange, mid - gar, 2)
                    Case Is <= -1
                        gar = CSng(Math.Round(unit * gap / 2, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid - gar, 0, mid - gar, 30)
                        e.Graphics.DrawString("2", fnt1, Brushes.Orange, mid - gar, 2)
                    ' Nothing is drawn for a gp above -1 and up to 1, and nothing is drawn for a
                    ' gp above 7.
                    Case Is <= 1
                    Case Is <= 2
                        gar = CSng(Math.Round(unit * gap / 2, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid1 - gar, 0, mid1 - gar, 30)
                        e.Graphics.DrawString("2", fnt1, Brushes.Orange, mid1 - gar, 2)
                    Case Is <= 3
                        gar = CSng(Math.Round(unit * gap / 3, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid1 - gar, 0, mid1 - gar, 30)
                        e.Graphics.DrawString("3", fnt1, Brushes.Orange, mid1 - gar, 2)
                    Case Is <= 4
                        gar = CSng(Math.Round(unit * gap / 4, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid1 - gar, 0, mid1 - gar, 30)
                        e.Graphics.DrawString("4", fnt1, Brushes.Orange, mid1 - gar, 2)
                    Case Is <= 5
                        gar = CSng(Math.Round(unit * gap / 5, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid1 - gar, 0, mid1 - gar, 30)
                        e.Graphics.DrawString("5", fnt1, Brushes.Orange, mid1 - gar, 2)
                    Case Is <= 6
                        gar = CSng(Math.Round(unit * gap / 6, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid1 - gar, 0, mid1 - gar, 30)
                        e.Graphics.DrawString("6", fnt1, Brushes.Orange, mid1 - gar, 2)
                    Case Is <= 7
                        gar = CSng(Math.Round(unit * gap / 7, 0))
                        e.Graphics.DrawLine(Pens.Orange, mid1 - gar, 0, mid1 - gar, 30)
                        e.Graphics.DrawString("7", fnt1, Brushes.Orange, mid1 - gar, 2)
                End Select
            End If
        End If
        ' The fonts are created on every paint, so they are released here.
        fnt1.Dispose()
        fnt2.Dispose()
    End Sub

End Class
