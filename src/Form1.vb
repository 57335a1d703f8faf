' Restores saved settings into this form's controls and into the companion windows Form2 and Form4
' at load, and registers F9 as a hotkey. Keyboard shortcuts then nudge those windows one pixel at
' a time and change Form4's opacity, writing each change straight back to My.Settings. Load must
' run first: it places both windows from saved coordinates and reads their resulting Location back
' into the same settings, and KeyDown later moves the windows starting from those positions.
' TextBox1 to TextBox4 share one pattern: text is selected on click or focus, Enter moves focus
' onward, and a key filter blocks most non-numeric printable characters.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TSComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents GAPBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Angle360ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RulerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NaviGAPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NaviSPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's KeyDown see arrow, Home and End keys even while a text box
        ' has focus, so the shortcuts work from anywhere on the form.
        Me.KeyPreview = True
        'set F9 hotkey
        RegisterHotKey(Me.Handle, Keys.F9, KeyModifiers.None, id, lParam)

        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        ' The integer 100 is converted implicitly, so the box shows "100".
        Me.TextBox5.Text = 100
        Me.ToolStripTextBox1.Text = My.Settings.ruler
        Me.TSComboBox1.SelectedIndex = My.Settings.Power
        Me.TSComboBox2.SelectedIndex = My.Settings.Size
        ' The saved values go through SetDesktopLocation, but the settings are then overwritten
        ' with the form's resulting Location, which KeyDown also reads and updates.
        Form2.SetDesktopLocation(My.Settings.f2x, My.Settings.f2y)
        My.Settings.f2x = Form2.Location.X
        My.Settings.f2y = Form2.Location.Y
        Form4.SetDesktopLocation(My.Settings.f4x, My.Settings.f4y)
        My.Settings.f4x = Form4.Location.X
        My.Settings.f4y = Form4.Location.Y
        ' KeyDown changes this opacity in steps of 0.01 and saves each new value to f4op.
        Form4.Opacity = My.Settings.f4op
        Me.NaviGAPToolStripMenuItem.Checked = My.Settings.c1
        Me.RulerToolStripMenuItem.Checked = My.Settings.c2
        Me.GAPBoxToolStripMenuItem.Checked = My.Settings.c3
        Me.Angle360ToolStripMenuItem.Checked = My.Settings.c4
        Me.NaviSPToolStripMenuItem.Checked = My.Settings.c5

        ' The radio buttons are not restored from settings; every load starts with the first
        ' option selected.
        Me.RadioButton1.Checked = True
        Me.RadioButton2.Checked = False
        Me.RadioButton3.Checked = False

        ' Form2 appears only when NaviSP (setting c5) is checked. Making Form1 its Owner keeps it
        ' above Form1, and Activate gives focus back to Form1 so its keyboard shortcuts keep
        ' working.
        If Me.NaviSPToolStripMenuItem.CheckState = CheckState.Checked Then
            Form2.Owner = Me
            Form2.Show()
            Me.Activate()
        Else
            Form2.Close()
        End If

        ' Form4 is shown if either NaviGAP (c1) or Ruler (c2) is checked, and closed only when
        ' both are off.
        If Me.NaviGAPToolStripMenuItem.CheckState = CheckState.Checked OrElse Me.RulerToolStripMenuItem.CheckState = CheckState.Checked Then
            Form4.Owner = Me
            Form4.Show()
            Me.Activate()
        Else
            Form4.Close()
        End If


    End Sub

    ''' <summary>
    ''' Shift+arrow moves Form2 and Ctrl+arrow moves Form4. Shift is tested first, so it wins when
    ''' both modifiers are held. For example, with Form4 at (200,150), Ctrl+Left moves it to
    ''' (199,150) and stores f4x = 199.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The positions are read once, before any key test, so each key press moves a window by
        ' exactly one pixel.
        Dim f2px, f4px As Integer
        Dim f2py, f4py As Integer
        f2px = Form2.Location.X
        f2py = Form2.Location.Y
        f4px = Form4.Location.X
        f4py = Form4.Location.Y
        If e.KeyCode = Keys.Up Then
            If e.Shift Then
                Form2.Location = New Point(f2px, f2py - 1)
                My.Settings.f2x = Form2.Location.X
                My.Settings.f2y = Form2.Location.Y
            ElseIf e.Control Then
                Form4.Location = New Point(f4px, f4py - 1)
                My.Settings.f4x = Form4.Location.X
                My.Settings.f4y = Form4.Location.Y
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If e.Shift Then
                Form2.Location = New Point(f2px, f2py + 1)
                My.Settings.f2x = Form2.Location.X
                My.Settings.f2y = Form2.Location.Y
            ElseIf e.Control Then
                Form4.Location = New Point(f4px, f4py + 1)
                My.Settings.f4x = Form4.Location.X
                My.Settings.f4y = Form4.Location.Y
            End If
        End If
        If e.KeyCode = Keys.Left Then
            If e.Shift Then
                Form2.Location = New Point(f2px - 1, f2py)
                My.Settings.f2x = Form2.Location.X
                My.Settings.f2y = Form2.Location.Y
            ElseIf e.Control Then
                Form4.Location = New Point(f4px - 1, f4py)
                My.Settings.f4x = Form4.Location.X
                My.Settings.f4y = Form4.Location.Y
            End If
        End If
        If e.KeyCode = Keys.Right Then
            If e.Shift Then
                Form2.Location = New Point(f2px + 1, f2py)
                My.Settings.f2x = Form2.Location.X
                My.Settings.f2y = Form2.Location.Y
            ElseIf e.Control Then
                Form4.Location = New Point(f4px + 1, f4py)
                My.Settings.f4x = Form4.Location.X
                My.Settings.f4y = Form4.Location.Y
            End If
        End If
        ' The bound is checked before stepping. For example, 0.98 rises to 0.99, and the next Home
        ' press does nothing.
        If e.KeyCode = Keys.Home AndAlso Form4.Opacity < 0.99 Then
            Form4.Opacity = Form4.Opacity + 0.01
            My.Settings.f4op = Form4.Opacity
        End If
        ' End steps down while the opacity is above zero, so at 0.01 one more press reaches 0 and
        ' the window is fully transparent.
        If e.KeyCode = Keys.End AndAlso Form4.Opacity > 0 Then
            Form4.Opacity = Form4.Opacity - 0.01
            My.Settings.f4op = Form4.Opacity
        End If
    End Sub
    ''' <summary>
    ''' Handling Click as well as Enter means that clicking into a box that already has focus still
    ''' selects its text, so typing replaces the old value.
    ''' </summary>
    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click, TextBox1.Enter
        Me.TextBox1.SelectAll()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter moves focus forward in tab order, wrapping around and including nested controls.
        ' Setting Handled stops the key from reaching the box.
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            e.Handled = True
        End If
        ' And binds tighter than Or, so the rejected keys are space through ',' plus anything
        ' above '9' plus '/'. Control keys such as Backspace, along with '-', '.' and the digits,
        ' pass through. For example, 'a' beeps and is dropped, while '-' is typed.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Beep()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This handler and those below repeat TextBox1's select-on-focus and key filter for the other
    ''' boxes.
    ''' </summary>
    Private Sub TextBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Click, TextBox2.Enter
        Me.TextBox2.SelectAll()
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            e.Handled = True
        End If
        ' This filter is the same as TextBox1's. Changing which keys are accepted means editing
        ' all four copies together.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Beep()
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Click, TextBox3.Enter
        Me.TextBox3.SelectAll()
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            e.Handled = True
        End If
        ' This is the same filter, for TextBox3.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Beep()
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Click, TextBox4.Enter
        Me.TextBox4.SelectAll()
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
            e.Handled = True
        End If
        ' This is the same filter, for TextBox4, and it is the last copy to keep in step with the
        ' others.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Beep()
            e.Handled = True
        End If
    End Sub

End Class
