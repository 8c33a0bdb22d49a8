Imports System.Reflection
Imports Program = Graphique_Paint_X.My.MyProject

''' <summary>
''' Drives the overlay through the program's own forms: the events are raised through the
''' controls' protected On... methods, as Windows Forms raises them for real input.
''' </summary>
Public Class ScreenshotTests
    Implements IDisposable

    ''' <summary>
    ''' Finds the control's protected On&lt;name&gt; method by reflection, searching its runtime
    ''' type and base classes, and invokes it with e, so every handler attached to that event runs
    ''' as it would for real input.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        target.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' A single left-button click at client point (x, y), with a wheel delta of 0.
    ''' </summary>
    Private Shared Function Mouse(ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    ''' <summary>Lets the window manager answer, for five seconds at most.</summary>
    Private Shared Sub Settle(ByVal done As Func(Of Boolean))
        ' Polls done, pumping the message queue and sleeping 10 ms between tries; at the deadline
        ' it returns without failing, so callers assert the condition themselves afterwards.
        Dim deadline As Date = Now.AddSeconds(5)
        While Not done() AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Uses the My.Forms default instances: clicking Form1's button minimizes it and shows the
    ''' default screenshot form, which is returned once the minimize has taken effect.
    ''' </summary>
    Private Shared Function OpenOverlay() As screenshot
        Program.Forms.Form1.Show()
        Program.Forms.Form1.Button1.PerformClick()
        Settle(Function() Program.Forms.Form1.WindowState = FormWindowState.Minimized)
        Return Program.Forms.screenshot
    End Function

    ''' <summary>
    ''' Only one MouseMove, straight to the end point, so handlers see the whole drag in that single
    ''' event.
    ''' </summary>
    Private Shared Sub Drag(ByVal target As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Raise(target, "MouseDown", Mouse(x1, y1))
        Raise(target, "MouseMove", Mouse(x2, y2))
        Raise(target, "MouseUp", Mouse(x2, y2))
    End Sub

    ''' <summary>The selection as the handles show it after Paint: Button1 top-left, Button4 bottom-right.</summary>
    Private Shared Function Shown(ByVal overlay As screenshot) As Rectangle
        ' Raising Paint on a throwaway 1×1 bitmap runs the overlay's Paint handler, which places
        ' the handles; nothing drawn is kept.
        Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
            Raise(overlay, "Paint", New PaintEventArgs(g, overlay.ClientRectangle))
        End Using
        ' Each handle sits 3 pixels up and left of the point it marks, so +3 recovers the corner,
        ' and the offset cancels in the size: handles at (97,147) and (297,247) give
        ' Rectangle(100,150,200,100).
        Dim tl As Point = overlay.Button1.Location, br As Point = overlay.Button4.Location
        Return New Rectangle(tl.X + 3, tl.Y + 3, br.X - tl.X, br.Y - tl.Y)
    End Function

    ''' <summary>
    ''' The capture is in Form1, Form1 is back and the overlay closed. Mono here reads a maximized
    ''' window back as Normal, so Maximized is seen as shown: not minimized and as wide as the screen.
    ''' </summary>
    Private Shared Sub AssertCaptured(ByVal overlay As screenshot, ByVal size As Size)
        Dim main As Form1 = Program.Forms.Form1
        Assert.Equal(size, main.PictureBox1.Image.Size)
        Assert.True(overlay.IsDisposed)
        ' Form1's client area is at least as wide as the working area of the screen it is on only
        ' when it is maximized or made as wide.
        Dim width As Integer = Screen.FromControl(main).WorkingArea.Width
        Settle(Function() main.WindowState <> FormWindowState.Minimized AndAlso main.ClientSize.Width >= width)
        Assert.NotEqual(FormWindowState.Minimized, main.WindowState)
        Assert.True(main.ClientSize.Width >= width)
    End Sub

    Private Shared Sub AssertUntouched(ByVal overlay As screenshot)
        ' Nothing captured yet, overlay still open and Form1 still minimized.
        Assert.Null(Program.Forms.Form1.PictureBox1.Image)
        Assert.False(overlay.IsDisposed)
        Assert.Equal(FormWindowState.Minimized, Program.Forms.Form1.WindowState)
    End Sub

    Private Shared Function Desktop() As Size
        ' The union of all screen bounds, so two 1920×1080 screens side by side give 3840×1080.
        Return Screen.AllScreens.Select(Function(s) s.Bounds).Aggregate(AddressOf Rectangle.Union).Size
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToArray takes a snapshot because disposing a form removes it from OpenForms. xUnit
        ' disposes the class after each test, so the next My.Forms access creates new default
        ' instances.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub ButtonMinimizesForm1AndOpensOverlay()
        Dim overlay = OpenOverlay()
        Assert.Equal(FormWindowState.Minimized, Program.Forms.Form1.WindowState)
        Assert.True(overlay.Visible)
        Assert.Equal("PRESS F6 = SELECTION / / F11 = FULL", overlay.Text)
    End Sub

    <Fact>
    Public Sub DragSelectsInAnyDirectionAndPlacesHandles()
        Dim overlay = OpenOverlay()
        Drag(overlay, 10, 10, 50, 50)
        ' This drag replaces the first one and runs bottom-right to top-left; the selection still
        ' comes out as Left 100, Top 150, 200 wide and 100 high.
        Drag(overlay, 300, 250, 100, 150)
        Assert.Equal(New Rectangle(100, 150, 200, 100), Shown(overlay))
        ' Button1 to Button4 mark the corners; Button5 to Button8 mark the top, left, right and
        ' bottom edge midpoints.
        Dim centres As New Dictionary(Of Button, Point) From {
            {overlay.Button1, New Point(100, 150)}, {overlay.Button2, New Point(300, 150)},
            {overlay.Button3, New Point(100, 250)}, {overlay.Button4, New Point(300, 250)},
            {overlay.Button5, New Point(200, 150)}, {overlay.Button6, New Point(100, 200)},
            {overlay.Button7, New Point(300, 200)}, {overlay.Button8, New Point(200, 250)}}
        For Each handle In centres
            Assert.True(handle.Key.Visible)
            Assert.Equal(handle.Value, handle.Key.Location + New Size(3, 3))
        Next
    End Sub

    <Fact>
    Public Sub F6CopiesTheSelectionOnly()
        Dim overlay = OpenOverlay()
        ' With no selection, F6 captures nothing and leaves both forms as they were.
        Raise(overlay, "KeyDown", New KeyEventArgs(Keys.F6))
        AssertUntouched(overlay)

        ' From (10,20) to (110,80) is 100 by 60, the size the capture must have.
        Drag(overlay, 10, 20, 110, 80)
        Raise(overlay, "KeyDown", New KeyEventArgs(Keys.F6))
        AssertCaptured(overlay, New Size(100, 60))
    End Sub

    <Fact>
    Public Sub F11CopiesTheDesktopOnlyWithNothingSelected()
        Dim overlay = OpenOverlay()
        Drag(overlay, 10, 20, 110, 80)
        ' While a selection exists, F11 does nothing.
        Raise(overlay, "KeyDown", New KeyEventArgs(Keys.F11))
        AssertUntouched(overlay)
        overlay.Dispose()

        ' The disposed overlay makes My.Forms create a new one with nothing selected, and F11 then
        ' captures all screens.
        overlay = OpenOverlay()
        Raise(overlay, "KeyDown", New KeyEventArgs(Keys.F11))
        AssertCaptured(overlay, Desktop())
    End Sub

    <Fact>
    Public Sub KeysWorkWhileAHandleHasFocus()
        Dim overlay = OpenOverlay()
        Drag(overlay, 10, 20, 110, 80)
        ' The key goes to a handle button, not to the form, and still triggers the capture.
        Raise(overlay.Button7, "KeyDown", New KeyEventArgs(Keys.F6))
        AssertCaptured(overlay, New Size(100, 60))

        Program.Forms.Form1.PictureBox1.Image = Nothing
        ' The capture closed the overlay, so this is a new one with no selection.
        overlay = OpenOverlay()
        Raise(overlay.Button2, "KeyDown", New KeyEventArgs(Keys.F11))
        AssertCaptured(overlay, Desktop())
    End Sub

    <Fact>
    Public Sub HandlesMoveTheirEdges()
        ' Each handle is dragged 10 right and 5 up from the selection Left 100, Top 150,
        ' Right 300, Bottom 250: a corner moves its two edges, a middle handle its one edge.
        Dim overlay = OpenOverlay()
        Dim expected As New Dictionary(Of Button, Rectangle) From {
            {overlay.Button1, Rectangle.FromLTRB(110, 145, 300, 250)}, {overlay.Button2, Rectangle.FromLTRB(100, 145, 310, 250)},
            {overlay.Button3, Rectangle.FromLTRB(110, 150, 300, 245)}, {overlay.Button4, Rectangle.FromLTRB(100, 150, 310, 245)},
            {overlay.Button5, Rectangle.FromLTRB(100, 145, 300, 250)}, {overlay.Button6, Rectangle.FromLTRB(110, 150, 300, 250)},
            {overlay.Button7, Rectangle.FromLTRB(100, 150, 310, 250)}, {overlay.Button8, Rectangle.FromLTRB(100, 150, 300, 245)}}
        For Each handle In expected
            ' Each handle starts from the same selection, 100,150 to 300,250, and Shown places the
            ' handles on it before one is dragged.
            Drag(overlay, 100, 150, 300, 250)
            Shown(overlay)
            ' Button4, Button7 and Button8 follow the cursor itself, the others the event's offset.
            Cursor.Position = overlay.PointToScreen(handle.Key.Location + New Size(13, -2))
            ' In the handle's own coordinates (3,3) is its centre and (13,-2) is 10 right and 5
            ' up, so Button1 yields Left 110 and Top 145.
            Drag(handle.Key, 3, 3, 13, -2)
            Assert.Equal(handle.Value, Shown(overlay))
        Next
    End Sub

    <Fact>
    Public Sub ClickAsksCloseYesClosesNoKeepsDragDoesNotAsk()
        Dim overlay = OpenOverlay()
        Drag(overlay, 10, 20, 110, 80)
        For Each answer In {"No", "Yes"}
            ' The box is modal: a timer answers it once it is open.
            Dim asked As Form = Nothing, firstFocus As String = Nothing
            ' The tick runs while the modal box pumps messages; it finds the box by its title,
            ' records the focused button's text and clicks the answer.
            Dim timer As New Timer() With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       asked = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Screenshot")
                                       If asked Is Nothing Then Return
                                       timer.Stop()
                                       firstFocus = asked.ActiveControl.Text
                                       asked.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                                   End Sub
            timer.Start()
            If answer = "No" Then
                ' The click that ends a drag asks nothing.
                Raise(overlay, "MouseClick", Mouse(110, 80))
                Assert.Null(asked)
            End If
            ' A press and release in one place with no move in between is a plain click, which
            ' opens the box.
            For Each name In {"MouseDown", "MouseUp", "MouseClick"}
                Raise(overlay, name, Mouse(50, 50))
            Next
            Assert.NotNull(asked)
            ' Question (32) with YesNo (4) opens on Yes; the style 324 opened on No.
            Assert.Equal("Yes", firstFocus)
            ' Answering No keeps the overlay and its selection from the earlier drag.
            If answer = "No" Then
                Assert.False(overlay.IsDisposed)
                Assert.Equal(New Rectangle(10, 20, 100, 60), Shown(overlay))
            End If
        Next
        ' After the Yes round the overlay has closed itself.
        Assert.True(overlay.IsDisposed)
    End Sub

End Class
