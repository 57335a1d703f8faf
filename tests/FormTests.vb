Imports System.Reflection

''' <summary>
''' One short test a job of PRE, through the default instances and My.Settings as the program joins
''' them. Each test starts from the default settings and new forms.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so resetting here gives every test
    ''' fresh forms and default settings.
    ''' </summary>
    Public Sub New()
        ResetProgram()
    End Sub

    Private Shared Sub ResetProgram()
        ' Setting a My.Forms default instance to Nothing drops it, so the next read builds a new
        ' form that has run none of the previous test's handlers.
        PRE.My.Forms.Form1 = Nothing
        PRE.My.Forms.Form2 = Nothing
        PRE.My.Forms.Form4 = Nothing
        ' Reset returns every setting to its default. Form1's load reads them, so the reset must
        ' come before any test touches Form1.
        PRE.My.Settings.Reset()
    End Sub

    ' Calls a protected or private member, the way the key, message or event would reach it.
    Private Shared Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' GetMethod looks up the name across public and non-public instance members. The name must
        ' match exactly one overload, and the arguments must fit that signature.
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    Private Shared Function Shown() As PRE.Form1
        ' The default instance is returned, so the test works on the same object that the handlers
        ' and the other forms reach through My.Forms.
        PRE.My.Forms.Form1.Show()
        Return PRE.My.Forms.Form1
    End Function

    Private Shared Function Press(ByVal box As Object, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        ' A box that refuses a character sets Handled to True, so a True result means refused.
        Run(box, "OnKeyPress", e)
        Return e.Handled
    End Function

    Private Shared Sub KeyDown(ByVal keys As Keys)
        ' The key goes to Form1's own OnKeyDown, as a key pressed while Form1 is active would.
        Run(PRE.My.Forms.Form1, "OnKeyDown", New KeyEventArgs(keys))
    End Sub

    ' What the form's own Paint handler draws into a bitmap.
    Private Shared Function Painted(ByVal box As PictureBox) As Bitmap
        ' The tests read only rows 8 to 28 and x values up to 1047, so a 1700 by 30 bitmap holds
        ' every mark they check.
        Dim bmp As New Bitmap(1700, 30)
        Using g As Graphics = Graphics.FromImage(bmp)
            Run(box, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, 1700, 30)))
        End Using
        Return bmp
    End Function

    ' The x of every pixel of that colour on row y, each run of neighbours counted once.
    Private Shared Function Xs(ByVal bmp As Bitmap, ByVal y As Integer, ByVal colour As Color) As List(Of Integer)
        Dim found As New List(Of Integer)
        ' Starting at -2 lets a match at x = 0 count, because 0 > -1. For matches at 5, 6, 7 and
        ' 10, only 5 and 10 are added.
        Dim last = -2
        For x = 0 To bmp.Width - 1
            If bmp.GetPixel(x, y).ToArgb() = colour.ToArgb() Then
                If x > last + 1 Then found.Add(x)
                last = x
            End If
        Next
        Return found
    End Function

    <Fact>
    Public Sub StartOpensForm1WithItsSettingsAndTheOverlaysTheyName()
        PRE.My.Settings.c1 = "False"
        PRE.My.Settings.c2 = "False"
        PRE.My.Settings.Size = 1
        PRE.My.Settings.ruler = 3.5F
        Dim app = PRE.My.Application
        ' OnCreateMainForm sets MainForm the way a real start does. MainForm is not public, so the
        ' next line reads it through reflection.
        Run(app, "OnCreateMainForm")
        Dim main As Form = app.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app)
        Assert.Same(PRE.My.Forms.Form1, main)
        main.Show()
        Dim f1 = PRE.My.Forms.Form1
        Assert.Equal("100", f1.TextBox5.Text)
        Assert.Equal("3.5", f1.ToolStripTextBox1.Text)
        Assert.Equal(1, f1.TSComboBox2.SelectedIndex)
        Assert.True(f1.NaviSPToolStripMenuItem.Checked)
        Assert.True(PRE.My.Forms.Form2.Visible)
        ' Form2 is shown because c5 keeps its default, and Form4 stays hidden because both of its
        ' options are off.
        Assert.False(PRE.My.Forms.Form4.Visible)

        ResetProgram()
        ' With only c2 off, Form4 still opens, so c1 defaults to checked. With c5 off, Form2 stays
        ' hidden, and the saved f4op reaches Form4's Opacity.
        PRE.My.Settings.c2 = "False"
        PRE.My.Settings.c5 = "False"
        PRE.My.Settings.f4op = 0.7
        Shown()
        Assert.False(PRE.My.Forms.Form2.Visible)
        Assert.True(PRE.My.Forms.Form4.Visible)
        Assert.Equal(0.7, PRE.My.Forms.Form4.Opacity, 3)
    End Sub

    <Fact>
    Public Sub NumberBoxesTakeDigitsMinusAndPointOnlyAndEnterMovesOn()
        Dim f1 = Shown()
        For Each box As Object In New Object() {f1.TextBox1, f1.TextBox2, f1.TextBox3, f1.TextBox4, f1.TextBox5, f1.ToolStripTextBox1}
            ' 'a' and 'Z' lie above '9', '+' and the space fall in the space-to-comma range, and
            ' '/' is rejected on its own.
            For Each refused In "a+ /Z"
                Assert.True(Press(box, refused), box.Name & " took " & refused)
            Next
            ' Digits, '-', '.' and Backspace (8) must all pass.
            For Each taken In "09-." & ChrW(8)
                Assert.False(Press(box, taken), box.Name & " refused " & taken)
            Next
        Next
        ' Focused is true only for a shown form, which is why Shown runs first.
        f1.TextBox1.Focus()
        Press(f1.TextBox1, ChrW(13))
        Assert.True(f1.TextBox2.Focused)
        ' Enter in TextBox5 skips to TextBox3 rather than following the box order.
        Press(f1.TextBox5, ChrW(13))
        Assert.True(f1.TextBox3.Focused)
    End Sub

    <Fact>
    Public Sub LeavingTheWidthBoxSavesANumberAndKeepsTheLastOneOtherwise()
        Dim f1 = Shown()
        f1.ToolStripTextBox1.Text = "3.5"
        ' Validated runs RulerWidth_Apply, which saves the text as a Single.
        Run(f1.ToolStripTextBox1, "OnValidated", EventArgs.Empty)
        Assert.Equal(3.5F, PRE.My.Settings.ruler)
        f1.ToolStripTextBox1.Text = "x"
        ' "x" makes CSng fail, the error is skipped, and the earlier 3.5 stays saved.
        Run(f1.ToolStripTextBox1, "OnValidated", EventArgs.Empty)
        Assert.Equal(3.5F, PRE.My.Settings.ruler)
        ' Form4 falls back to 2.87 cm a half: the 1 cm tick 178 pixels right of the centre.
        Assert.Contains(690, Xs(Painted(PRE.My.Forms.Form4.PictureBox1), 27, Color.Black))
    End Sub

    <Fact>
    Public Sub ChoosingAScreenSizeSavesItAndSizesTheRuler()
        Dim f1 = Shown()
        ' Setting SelectedIndex raises SelectedIndexChanged, which saves the index as a Short.
        f1.TSComboBox2.SelectedIndex = 1
        Assert.Equal(1S, PRE.My.Settings.Size)
        ' The 1 cm tick at SVGA: 400 + 400 / 2.87.
        Assert.Contains(539, Xs(Painted(PRE.My.Forms.Form4.PictureBox1), 27, Color.Black))
        Assert.Equal(800, PRE.My.Forms.Form4.PictureBox1.Width)
        f1.TSComboBox2.SelectedIndex = 2
        ' The width changes to 1024 only after a paint, so the ruler is resized while it is drawn.
        Painted(PRE.My.Forms.Form4.PictureBox1)
        Assert.Equal(1024, PRE.My.Forms.Form4.PictureBox1.Width)
    End Sub

    <Fact>
    Public Sub ChoosingAPowerSavesIt()
        ' Index 3 is saved as the Short 3.
        Shown().TSComboBox1.SelectedIndex = 3
        Assert.Equal(3S, PRE.My.Settings.Power)
    End Sub

    <Fact>
    Public Sub Form4StaysWhileRulerOrNaviGapIsCheckedAndClosesWhenBothAreOff()
        Dim f1 = Shown()
        Dim f4 = PRE.My.Forms.Form4
        ' Form4 is shown at start, so Ruler and Navi GAP both default to checked.
        Assert.True(f4.Visible)
        f1.RulerToolStripMenuItem.PerformClick()
        Assert.Equal("False", PRE.My.Settings.c2)
        Assert.True(f4.Visible)
        ' With both options now off, the handler closes Form4.
        f1.NaviGAPToolStripMenuItem.PerformClick()
        Assert.Equal("False", PRE.My.Settings.c1)
        Assert.False(f4.Visible)
        f1.NaviGAPToolStripMenuItem.PerformClick()
        ' The closed form is not reused. Re-reading My.Forms.Form4 gets the instance that the last
        ' click showed.
        f4 = PRE.My.Forms.Form4
        Assert.True(f4.Visible)
        f1.RulerToolStripMenuItem.PerformClick()
        f1.NaviGAPToolStripMenuItem.PerformClick()
        ' Ruler is on and Navi GAP is off, and one checked option keeps Form4 open.
        Assert.True(f4.Visible)
        f1.RulerToolStripMenuItem.PerformClick()
        Assert.False(f4.Visible)
        f1.RulerToolStripMenuItem.PerformClick()
        Assert.Equal("True", PRE.My.Settings.c2)
        ' Form4 is read again because the previous instance closed at the click before.
        Assert.True(PRE.My.Forms.Form4.Visible)
    End Sub

    <Fact>
    Public Sub NaviSpShowsAndClosesForm2AndTheOtherOptionsAreSaved()
        Dim f1 = Shown()
        Dim f2 = PRE.My.Forms.Form2
        Assert.True(f2.Visible)
        f1.NaviSPToolStripMenuItem.PerformClick()
        Assert.Equal("False", PRE.My.Settings.c5)
        Assert.False(f2.Visible)
        ' Form2 closed after the first click, so the check reads the default instance again.
        f1.NaviSPToolStripMenuItem.PerformClick()
        Assert.Equal("True", PRE.My.Settings.c5)
        Assert.True(PRE.My.Forms.Form2.Visible)
        f1.GAPBoxToolStripMenuItem.PerformClick()
        f1.Angle360ToolStripMenuItem.PerformClick()
        ' One click each gives "True", so both options default to unchecked.
        Assert.Equal("True", PRE.My.Settings.c3)
        Assert.Equal("True", PRE.My.Settings.c4)
    End Sub

    <Fact>
    Public Sub ShiftArrowsMoveForm2AndCtrlArrowsMoveForm4ByOnePixel()
        ' These saved values set where Form2 and Form4 start, before Shown opens them.
        PRE.My.Settings.f2y = 50
        PRE.My.Settings.f4x = 50
        Shown()
        Dim f2 = PRE.My.Forms.Form2
        Dim f4 = PRE.My.Forms.Form4
        Dim p2 = f2.Location
        Dim p4 = f4.Location
        ' Shift with an arrow moves Form2 by one pixel and saves its new y.
        KeyDown(Keys.Up Or Keys.Shift)
        Assert.Equal(New Point(p2.X, p2.Y - 1), f2.Location)
        Assert.Equal(p2.Y - 1, PRE.My.Settings.f2y)
        ' Control with an arrow moves Form4 instead and saves its new x.
        KeyDown(Keys.Right Or Keys.Control)
        Assert.Equal(New Point(p4.X + 1, p4.Y), f4.Location)
        Assert.Equal(p4.X + 1, PRE.My.Settings.f4x)
        ' An arrow with no modifier moves neither form.
        KeyDown(Keys.Left)
        Assert.Equal(New Point(p2.X, p2.Y - 1), f2.Location)
        Assert.Equal(New Point(p4.X + 1, p4.Y), f4.Location)
    End Sub

    <Fact>
    Public Sub HomeAndEndStepForm4sOpacityWithinItsBounds()
        Shown()
        Dim f4 = PRE.My.Forms.Form4
        f4.Opacity = 0.985
        ' One Home press raises 0.985 to 0.995, and the next press leaves it there, so 0.995 is
        ' the upper bound. Both the form and the f4op setting follow.
        KeyDown(Keys.Home)
        Assert.Equal(0.995, f4.Opacity, 6)
        Assert.Equal(0.995, PRE.My.Settings.f4op, 6)
        KeyDown(Keys.Home)
        Assert.Equal(0.995, f4.Opacity, 6)
        ' The 101 End presses are more than enough to go from 0.995 to the floor, and the last
        ' ones must hold at 0.
        For i = 1 To 101
            KeyDown(Keys.End)
        Next
        Assert.Equal(0.0, f4.Opacity)
        Assert.Equal(0.0, PRE.My.Settings.f4op)
    End Sub

    <Fact>
    Public Sub RulerTicksStandWhereForm4PutsThem()
        Dim f1 = Shown()
        ' With Navi GAP off, only the ruler is drawn.
        f1.NaviGAPToolStripMenuItem.Checked = False
        Dim bmp = Painted(PRE.My.Forms.Form4.PictureBox1)
        ' XGA and 2.87 cm a half: the centre at 512 and a cm every 178.4 pixels.
        Assert.Equal(New Integer() {154, 333, 512, 690, 869, 1047}, Xs(bmp, 27, Color.Black))
        ' Each row crosses only the ticks long enough to reach it. Row 27 gets the centimetres,
        ' row 22 adds the half centimetres, and row 17 the millimetres beside the centre.
        Assert.Equal(New Integer() {65, 154, 243, 333, 422, 512, 601, 690, 780, 869, 958, 1047}, Xs(bmp, 22, Color.Black))
        Assert.Contains(493, Xs(bmp, 17, Color.Black))
        Assert.Contains(530, Xs(bmp, 17, Color.Black))
    End Sub

    <Fact>
    Public Sub NaviGapDrawsTheGapAndItsDividedGuide()
        Dim f1 = Shown()
        ' With Ruler off, only the gap lines appear on row 28.
        f1.RulerToolStripMenuItem.Checked = False
        Dim f2 = PRE.My.Forms.Form2
        Dim f4 = PRE.My.Forms.Form4
        f2.dot6i = 300
        f2.dot = 300
        f4.gap = 1
        Dim bmp = Painted(f4.PictureBox1)
        ' With dot6i and dot both at 300 and gap at 1, only the red line appears.
        Assert.Equal(New Integer() {333}, Xs(bmp, 28, Color.Red))
        Assert.Empty(Xs(bmp, 28, Color.Orange))
        f4.gap = 7
        ' The orange line appears at gap 7 and at gap -7, and its positions 95 and 928 lie on
        ' opposite sides of the centre at 512.
        Assert.Equal(New Integer() {95}, Xs(Painted(f4.PictureBox1), 28, Color.Orange))
        f4.gap = -7
        Assert.Equal(New Integer() {928}, Xs(Painted(f4.PictureBox1), 28, Color.Orange))
        f2.dot = 360
        bmp = Painted(f4.PictureBox1)
        ' Moving dot to 360 removes both lines, so they are drawn only for some dot values.
        Assert.Empty(Xs(bmp, 28, Color.Orange))
        Assert.Empty(Xs(bmp, 28, Color.Red))
        ' The crimson line follows its own gap, not the red one's.
        f4.gap = 0
        f2.dot6i = 100
        f4.gap6i = 1
        Assert.Equal(New Integer() {333}, Xs(Painted(f4.PictureBox1), 28, Color.Crimson))
    End Sub

    <Fact>
    Public Sub Form2DrawsItsMarkersOnlyInsideTheirRanges()
        ' Form2 is never shown here. Its paint handler draws into the bitmap all the same.
        Dim f2 = PRE.My.Forms.Form2
        f2.dot6i = 100
        f2.dot = 300
        ' Each marker is drawn on row 8 at the x equal to its value, 100 and 300.
        Assert.Equal(New Integer() {100, 300}, Xs(Painted(f2.PictureBox1), 8, Color.Black))
        f2.dot6i = 216
        ' These values lie outside the markers' ranges, so nothing is drawn.
        f2.dot = 288
        Assert.Empty(Xs(Painted(f2.PictureBox1), 8, Color.Black))
    End Sub

    <Fact>
    Public Sub ClickingARadioButtonLeavesOnlyThatOneChecked()
        Dim f1 = Shown()
        ' PerformClick runs the handlers, each of which sets all three buttons.
        f1.RadioButton3.PerformClick()
        Assert.Equal({False, False, True}, {f1.RadioButton1.Checked, f1.RadioButton2.Checked, f1.RadioButton3.Checked})
        f1.RadioButton2.PerformClick()
        Assert.Equal({False, True, False}, {f1.RadioButton1.Checked, f1.RadioButton2.Checked, f1.RadioButton3.Checked})
    End Sub

    ' Activate asks the window manager to bring a form forward with a client message to the root
    ' window. Xvfb runs none, so the test listens for those messages itself.
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XSelectInput Lib "libX11.so.6" (ByVal display As IntPtr, ByVal window As IntPtr, ByVal mask As IntPtr) As Integer
    Private Declare Function XSync Lib "libX11.so.6" (ByVal display As IntPtr, ByVal discard As Boolean) As Integer
    Private Declare Function XPending Lib "libX11.so.6" (ByVal display As IntPtr) As Integer
    Private Declare Function XNextEvent Lib "libX11.so.6" (ByVal display As IntPtr, ByVal ev() As Byte) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    Private Shared Function ClientMessages(ByVal display As IntPtr) As Integer
        ' DoEvents and the pause let Activate's requests go out, and XSync then makes sure the
        ' server has queued its events before they are counted.
        Application.DoEvents()
        Threading.Thread.Sleep(200)
        XSync(display, False)
        ' The 192-byte buffer holds one Xlib XEvent, whose first int is the event type.
        Dim ev(191) As Byte
        Dim count As Integer
        ' Every pending event is drained, so the next call counts only what came after this one.
        While XPending(display) > 0
            XNextEvent(display, ev)
            ' Type 33 is the Xlib ClientMessage event.
            If BitConverter.ToInt32(ev, 0) = 33 Then count += 1
        End While
        Return count
    End Function

    <Fact>
    Public Sub F9HotKeyMessageBringsForm1ForwardAndOthersPassOn()
        Dim f1 = Shown()
        ' Passing Zero opens the display named by the DISPLAY environment variable.
        Dim display = XOpenDisplay(IntPtr.Zero)
        XSelectInput(display, XDefaultRootWindow(display), New IntPtr(&H180000))
        ' This first call drains the events left over from showing Form1.
        ClientMessages(display)
        ' &H780000 puts Keys.F9 (&H78) in the high word and no modifiers in the low word, the
        ' layout RegisterHotKey stores in lParam.
        Run(f1, "WndProc", Message.Create(f1.Handle, &H312, IntPtr.Zero, New IntPtr(&H780000)))
        Assert.Equal(1, ClientMessages(display))
        ' &H790000 is F10, which does not match the stored value, so the message goes to the base
        ' handler and Form1 is not activated.
        Run(f1, "WndProc", Message.Create(f1.Handle, &H312, IntPtr.Zero, New IntPtr(&H790000)))
        Assert.Equal(0, ClientMessages(display))
        XCloseDisplay(display)
        ' &H10 is WM_CLOSE. It is not a hot key, so it reaches the base handler, which closes the
        ' form.
        Run(f1, "WndProc", Message.Create(f1.Handle, &H10, IntPtr.Zero, IntPtr.Zero))
        Assert.False(f1.Visible)
    End Sub

    <Fact>
    Public Sub SettingsWrittenByTheHandlersSurviveASaveAndAReload()
        ' As at a first start, no saved file: the settings not written below keep their defaults.
        Dim localData = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Only saved files under a path containing "PRE.Tests" are deleted. The Reload that
        ' follows then sees no saved values.
        For Each saved In IO.Directory.GetFiles(localData, "user.config", IO.SearchOption.AllDirectories)
            If saved.Contains("PRE.Tests") Then IO.File.Delete(saved)
        Next
        PRE.My.Settings.Reload()
        Dim f1 = Shown()
        f1.TSComboBox2.SelectedIndex = 4
        f1.RulerToolStripMenuItem.PerformClick()
        ' Control with Down moves Form4 and saves f4y. The value is read back next, because the
        ' start position depends on the screen.
        KeyDown(Keys.Down Or Keys.Control)
        Dim y = PRE.My.Settings.f4y
        PRE.My.Settings.Save()
        ' A new MySettings instance reads from the saved file, not from My.Settings in memory.
        Dim reloaded As New PRE.My.MySettings()
        Assert.Equal(4S, reloaded.Size)
        Assert.Equal("False", reloaded.c2)
        Assert.Equal(y, reloaded.f4y)
        ' c1 and ruler were not written by this test, so they come back as their defaults.
        Assert.Equal("True", reloaded.c1)
        Assert.Equal(2.87F, reloaded.ruler)
    End Sub
End Class
