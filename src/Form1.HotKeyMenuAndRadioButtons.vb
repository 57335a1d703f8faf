' Registers a global hot key that brings this form to the front, and keeps My.Settings in step
' with the menu check states, combo box indexes and the ruler width box. The NaviGAP and Ruler
' items share Form4, and NaviSP owns Form2. Before showing or closing its form, each handler
' places it at the saved coordinates and then writes the resulting Location back. The combo boxes
' repaint Form2 and Form4, and Form4's Paint reads Form1's controls directly. The three radio
' buttons are kept exclusive by hand.
Imports System.ComponentModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Declare Function UnregisterHotKey Lib "user32" (ByVal hWnd As IntPtr, ByVal id As Integer) As Integer
    Private Declare Function RegisterHotKeyApi Lib "user32" Alias "RegisterHotKey" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    ''' <summary>
    ''' Hot key id shared by registration and by UnregisterHotKey in Form1_Closing, so both calls
    ''' must use the same value.
    ''' </summary>
    Private id As Integer
    ''' <summary>
    ''' Expected WM_HOTKEY lParam, filled by RegisterHotKey and compared in WndProc to tell this hot
    ''' key apart from other messages.
    ''' </summary>
    Private lParam As IntPtr

    <Flags()> _
    Private Enum KeyModifiers As Integer
        None = &H0
        Alt = &H1
        Control = &H2
        Shift = &H4
    End Enum
    ''' <summary>
    ''' Registers the key for this window and stores in lParam what WM_HOTKEY carries for it: the key
    ''' code in the high word and the modifiers in the low word.
    ''' </summary>
    Private Sub RegisterHotKey(ByVal hWnd As IntPtr, ByVal key As Keys, ByVal modifiers As KeyModifiers, ByVal id As Integer, ByRef lParam As IntPtr)
        ' Builds the lParam value before registering so WndProc can match it. For example, F12
        ' (123) with Control (2) gives &H7B0002.
        lParam = New IntPtr((key << 16) Or modifiers)
        RegisterHotKeyApi(hWnd, id, modifiers, key)
    End Sub
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        UnregisterHotKey(Me.Handle, id)
    End Sub
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H312 is WM_HOTKEY. A matching press activates the form and returns without passing the
        ' message to the base WndProc.
        If m.Msg = &H312 AndAlso m.LParam.Equals(Me.lParam) Then Me.Activate() : Exit Sub
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Form4's Paint reads TSComboBox2.SelectedIndex itself to choose its width, so a repaint is
    ''' enough to resize the strip.
    ''' </summary>
    Private Sub TSComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TSComboBox2.SelectedIndexChanged
        Form4.Refresh()
        My.Settings.Size = CShort(TSComboBox2.SelectedIndex)
    End Sub
    Private Sub TSComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TSComboBox1.SelectedIndexChanged
        Form2.Refresh()
        My.Settings.Power = CShort(TSComboBox1.SelectedIndex)
    End Sub
    Private Sub NaviGAPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NaviGAPToolStripMenuItem.Click
        ' CStr of a Boolean stores the text "True" or "False" in the setting.
        My.Settings.c1 = CStr(NaviGAPToolStripMenuItem.Checked)
        ' Puts Form4 at the saved desktop location and then stores its actual Location. A Form4
        ' closed earlier is created again on this access, so it would otherwise reopen at its
        ' default position.
        Form4.SetDesktopLocation(My.Settings.f4x, My.Settings.f4y)
        My.Settings.f4x = Form4.Location.X
        My.Settings.f4y = Form4.Location.Y
        ' Form4 serves both NaviGAP and Ruler, so it stays open while either item is checked and
        ' closes only when both are unchecked.
        If NaviGAPToolStripMenuItem.CheckState = CheckState.Checked OrElse RulerToolStripMenuItem.CheckState = CheckState.Checked Then
            ' Owning Form4 keeps it above Form1. Activate then returns focus to Form1 after Show.
            Form4.Owner = Me
            Form4.Show()
            Me.Activate()
        Else
            Form4.Close()
        End If
    End Sub
    Private Sub RulerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RulerToolStripMenuItem.Click
        My.Settings.c2 = CStr(RulerToolStripMenuItem.Checked)
        Form4.SetDesktopLocation(My.Settings.f4x, My.Settings.f4y)
        My.Settings.f4x = Form4.Location.X
        My.Settings.f4y = Form4.Location.Y
        If NaviGAPToolStripMenuItem.CheckState = CheckState.Checked OrElse RulerToolStripMenuItem.CheckState = CheckState.Checked Then
            Form4.Owner = Me
            Form4.Show()
            Me.Activate()
        Else
            Form4.Close()
        End If
    End Sub
    Private Sub GAPBoxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GAPBoxToolStripMenuItem.Click
        My.Settings.c3 = CStr(GAPBoxToolStripMenuItem.Checked)
    End Sub
    Private Sub Angle360ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Angle360ToolStripMenuItem.Click
        My.Settings.c4 = CStr(Angle360ToolStripMenuItem.Checked)
    End Sub
    Private Sub NaviSPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NaviSPToolStripMenuItem.Click
        My.Settings.c5 = CStr(NaviSPToolStripMenuItem.Checked)
        ' Same placement and save steps as for Form4, using the f2x and f2y settings.
        Form2.SetDesktopLocation(My.Settings.f2x, My.Settings.f2y)
        My.Settings.f2x = Form2.Location.X
        My.Settings.f2y = Form2.Location.Y
        If NaviSPToolStripMenuItem.CheckState = CheckState.Checked Then
            Form2.Owner = Me
            Form2.Show()
            Me.Activate()
        Else
            Form2.Close()
        End If
    End Sub
    ''' <summary>
    ''' Runs as well as the menu item's own Click handler. If the text does not convert, On Error
    ''' Resume Next skips the CSng failure and leaves the saved ruler width unchanged, while the
    ''' repaint still happens.
    ''' </summary>
    Private Sub RulerWidth_Apply(sender As Object, e As EventArgs) Handles RulerToolStripMenuItem.Click, ToolStripTextBox1.Validated, NaviGAPToolStripMenuItem.Click
        On Error Resume Next
        Form4.Refresh()
        My.Settings.ruler = CSng(ToolStripTextBox1.Text)
    End Sub
    ''' <summary>
    ''' Checked is set explicitly on all three buttons so exactly one ends up selected.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton3.Checked = False
    End Sub
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        RadioButton1.Checked = False
        RadioButton2.Checked = True
        RadioButton3.Checked = False
    End Sub
    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = True
    End Sub

End Class
