' Lets the user drag out a rectangle on this form, adjust it with eight small buttons used as
' handles, and copy that part of the screen into Form1's bitmap. Mouse down, move and up on the
' form build the selection from the press point, and Paint then places the handles and draws a
' dashed, translucent box. The handle buttons' mouse events shift or resize the same selection and
' share the mouseHeld flag with the form's own drag. F6 captures the selection, and F11 captures
' every screen while no selection exists. Both hand the bitmap to Form1.PictureBox1, maximize
' Form1 and close this form.
Imports System.Drawing.Drawing2D
Public Class screenshot

    ''' <summary>
    ''' True between a press and a release, whether on the form or on a handle; the MouseMove
    ''' handlers change the selection only while it is set.
    ''' </summary>
    Private mouseHeld As Boolean
    ''' <summary>
    ''' Current selection in this form's client coordinates; it stays the all-zero Rectangle until a
    ''' drag first moves the mouse, which is what the F11 test checks.
    ''' </summary>
    Private selection As Rectangle
    ''' <summary>
    ''' Client point where the last press on the form went down; it anchors the drag and lets
    ''' MouseClick tell a click from a drag.
    ''' </summary>
    Private debut As Point
    ''' <summary>
    ''' Press point inside the handle button, in that button's coordinates; handle moves measure
    ''' their change from it.
    ''' </summary>
    Private startx As Integer
    Private starty As Integer

    ''' <summary>
    ''' F6 needs a selection at least 2 by 2 pixels; F11 acts only while selection still equals the
    ''' empty Rectangle, so once a drag has moved the mouse only F6 captures.
    ''' </summary>
    Public Sub screenshot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F6 And selection.Width > 1 And selection.Height > 1 Then

            ' Hiding the form first keeps its dashed box and blue fill out of the copy.
            ' CopyFromScreen takes screen coordinates while selection is in client coordinates, so
            ' the two agree only when the client area starts at the screen's origin.
            Me.Opacity = 0
            Form1.drawbitmap = New Bitmap(selection.Size.Width, selection.Size.Height, Imaging.PixelFormat.Format32bppArgb)
            Form1.drawgraph = Graphics.FromImage(Form1.drawbitmap)
            Form1.drawgraph.CopyFromScreen(selection.X, selection.Y, 0, 0, selection.Size, CopyPixelOperation.SourceCopy)
            Form1.PictureBox1.Image = Form1.drawbitmap
            Form1.PictureBox1.Invalidate()
            Form1.WindowState = FormWindowState.Maximized
            Me.Close()

        ElseIf e.KeyCode = Keys.F11 And selection = Nothing Then
            Me.Opacity = 0
            ' Unions every monitor's bounds: a 1920x1080 primary at (0,0) and a 1280x1024 monitor
            ' at (1920,0) give (0,0,3200,1080).
            Dim ScreenSize As Rectangle = Screen.AllScreens(0).Bounds
            For x As Integer = 1 To Screen.AllScreens.Length - 1
                ScreenSize = Rectangle.Union(ScreenSize, Screen.AllScreens(x).Bounds)
            Next
            Form1.drawbitmap = New Bitmap(ScreenSize.Width, ScreenSize.Height, Imaging.PixelFormat.Format32bppArgb)
            Form1.drawgraph = Graphics.FromImage(Form1.drawbitmap)
            ' Copying from the union's Location puts monitors left of or above the primary, at
            ' negative coordinates, inside the bitmap from its origin.
            Form1.drawgraph.CopyFromScreen(ScreenSize.Location, Point.Empty, ScreenSize.Size, CopyPixelOperation.SourceCopy)
            Form1.PictureBox1.Image = Form1.drawbitmap
            Form1.PictureBox1.Invalidate()
            Form1.WindowState = FormWindowState.Maximized
            Me.Close()
        End If
    End Sub

    Private Sub screenshot_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' A drag ends in a click too; only a click where the button went down asks.
        If e.Location = debut AndAlso (MsgBox("Close?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Screenshot") = MsgBoxResult.Yes) Then
            Me.Close()
        End If
    End Sub

    Private Sub screenshot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        mouseHeld = True
        ' Starts a new drag; the old selection stays until the first move replaces it.
        debut = e.Location
    End Sub

    Private Sub screenshot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If mouseHeld Then
            ' The rectangle is rebuilt from the fixed press point on each move, so dragging in any
            ' direction works; Invalidate makes Paint redraw the box and handles.
            selection = RectangleFromPoints(debut, e.Location)
            Invalidate()
        End If
    End Sub

    Private Sub screenshot_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        mouseHeld = False
    End Sub

    Private Sub screenshot_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Handles appear only for a selection wider and taller than one pixel, the same size F6
        ' requires.
        If selection.Width > 1 And selection.Height > 1 Then

            Button1.Show()
            Button2.Show()
            Button3.Show()
            Button4.Show()
            Button5.Show()
            Button6.Show()
            Button7.Show()
            Button8.Show()

            ' Each 6-pixel handle centres on its point. X=100 and Width=200 put the top middle
            ' handle at 100+100-3 = 197. CInt rounds halves to even.
            Dim halfHandleSize As Integer = 3
            Dim topLeft As New Point(selection.X - halfHandleSize, selection.Y - halfHandleSize)
            Dim topRight As New Point(selection.Right - halfHandleSize, selection.Y - halfHandleSize)
            Dim bottomLeft As New Point(selection.Left - halfHandleSize, selection.Bottom - halfHandleSize)
            Dim bottomRight As New Point(selection.Right - halfHandleSize, selection.Bottom - halfHandleSize)

            Dim topMiddle As New Point(CInt((selection.X + ((selection.Right - selection.X) / 2)) - halfHandleSize), selection.Y - halfHandleSize)
            ' For the vertical middle, Y=50 and Height=101 give 50+50.5-3 = 97.5, which CInt turns
            ' into 98.
            Dim middleLeft As New Point(selection.X - halfHandleSize, CInt((selection.Y + ((selection.Bottom - selection.Y) / 2)) - halfHandleSize))
            Dim middleRight As New Point(selection.Right - halfHandleSize, CInt((selection.Y + ((selection.Bottom - selection.Y) / 2)) - halfHandleSize))
            Dim bottomMiddle As New Point(CInt((selection.X + ((selection.Right - selection.X) / 2)) - halfHandleSize), selection.Bottom - halfHandleSize)

            Button1.Location = topLeft
            Button2.Location = topRight
            Button3.Location = bottomLeft
            Button4.Location = bottomRight

            Button5.Location = topMiddle
            Button6.Location = middleLeft
            Button7.Location = middleRight
            Button8.Location = bottomMiddle

            If selection.Width > 0 And selection.Height > 0 Then
                ' Pen and brush share one blue; the fill's alpha of 100 out of 255 leaves the
                ' screen visible beneath, and Using disposes both after each paint.
                Using pen As New Pen(Color.FromArgb(255, 51, 153, 255), 1), brush As New SolidBrush(Color.FromArgb(100, 51, 153, 255))
                    pen.DashStyle = Drawing2D.DashStyle.Dash
                    e.Graphics.DrawRectangle(pen, selection.X, selection.Y, selection.Width, selection.Height)
                    e.Graphics.FillRectangle(brush, selection)
                End Using
            End If

        End If

    End Sub

    ''' <summary>
    ''' Orders the two points so the size is never negative: (50,80) and (20,100) give X=20, Y=80,
    ''' Width=30, Height=20.
    ''' </summary>
    Private Function RectangleFromPoints(ByVal p1 As Point, ByVal p2 As Point) As Rectangle
        Return New Rectangle(If(p1.X <= p2.X, p1.X, p2.X), If(p1.Y <= p2.Y, p1.Y, p2.Y), Math.Abs(p1.X - p2.X), Math.Abs(p1.Y - p2.Y))
    End Function

    ''' <summary>
    ''' Repeats the form's F6 and F11 steps for keys that arrive while a handle button has focus, so
    ''' the two handlers must be changed together.
    ''' </summary>
    Private Sub SelectionHandle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button1.KeyDown, Button2.KeyDown, Button3.KeyDown, Button4.KeyDown, Button6.KeyDown, Button5.KeyDown, Button7.KeyDown, Button8.KeyDown
        If e.KeyCode = Keys.F6 And selection.Width > 1 And selection.Height > 1 Then

            Me.Opacity = 0
            Form1.drawbitmap = New Bitmap(selection.Size.Width, selection.Size.Height, Imaging.PixelFormat.Format32bppArgb)
            Form1.drawgraph = Graphics.FromImage(Form1.drawbitmap)
            Form1.drawgraph.CopyFromScreen(selection.X, selection.Y, 0, 0, selection.Size, CopyPixelOperation.SourceCopy)
            Form1.PictureBox1.Image = Form1.drawbitmap
            Form1.PictureBox1.Invalidate()
            Form1.WindowState = FormWindowState.Maximized
            Me.Close()

        ElseIf e.KeyCode = Keys.F11 And selection = Nothing Then
            Me.Opacity = 0
            Dim ScreenSize As Rectangle = Screen.AllScreens(0).Bounds
            For x As Integer = 1 To Screen.AllScreens.Length - 1
                ScreenSize = Rectangle.Union(ScreenSize, Screen.AllScreens(x).Bounds)
            Next
            Form1.drawbitmap = New Bitmap(ScreenSize.Width, ScreenSize.Height, Imaging.PixelFormat.Format32bppArgb)
            Form1.drawgraph = Graphics.FromImage(Form1.drawbitmap)
            Form1.drawgraph.CopyFromScreen(ScreenSize.Location, Point.Empty, ScreenSize.Size, CopyPixelOperation.SourceCopy)
            Form1.PictureBox1.Image = Form1.drawbitmap
            Form1.PictureBox1.Invalidate()
            Form1.WindowState = FormWindowState.Maximized
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Pressing a handle sets the same flag as a form drag, then records where in the button the
    ''' press fell.
    ''' </summary>
    Private Sub SelectionHandle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown, Button2.MouseDown, Button3.MouseDown, Button4.MouseDown, Button6.MouseDown, Button5.MouseDown, Button7.MouseDown, Button8.MouseDown

        mouseHeld = True
        startx = e.Location.X
        starty = e.Location.Y

    End Sub

    ''' <summary>
    ''' Clears the shared flag so later moves over a handle leave the selection alone.
    ''' </summary>
    Private Sub SelectionHandle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseUp, Button2.MouseUp, Button3.MouseUp, Button4.MouseUp, Button6.MouseUp, Button5.MouseUp, Button7.MouseUp, Button8.MouseUp

        mouseHeld = False

    End Sub

    ''' <summary>
    ''' Top-left handle: the change from the press point moves that corner while the right and
    ''' bottom edges stay put; X=100, Width=200 and a move of 10 give X=110, Width=190, with Right
    ''' still at 300.
    ''' </summary>
    Private Sub Button1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseMove

        If mouseHeld Then

            selection.X = selection.X + (e.X - startx)
            selection.Width = selection.Width - (e.X - startx)
            selection.Y = selection.Y + (e.Y - starty)
            selection.Height = selection.Height - (e.Y - starty)
            Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Middle-right handle: the width comes from the cursor's client position, not from a delta,
    ''' measured from the left edge; Left=100 and a cursor at x=350 give Width=250, and Abs keeps it
    ''' non-negative.
    ''' </summary>
    Private Sub Button7_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button7.MouseMove

        If mouseHeld Then

            Dim lPos As Point = Me.PointToClient(Cursor.Position)
            selection.Width = Math.Abs(selection.Left - lPos.X)
            Invalidate()

        End If

    End Sub

    Private Sub Button2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button2.MouseMove

        If mouseHeld Then

            ' The top edge follows the vertical delta and the right edge the horizontal one.
            selection.Width = selection.Width + (e.X - startx)
            ' Y and Height change by opposite amounts, so Bottom stays where it was.
            selection.Y = selection.Y + (e.Y - starty)
            selection.Height = selection.Height - (e.Y - starty)
            Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Bottom-left handle: the left edge moves with the horizontal change while Right stays fixed,
    ''' and the bottom edge follows the vertical change.
    ''' </summary>
    Private Sub Button3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseMove

        If mouseHeld Then

            selection.Width = selection.Width - (e.X - startx)
            selection.X = selection.X + (e.X - startx)
            selection.Height = selection.Height + (e.Y - starty)
            Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Bottom-right handle: both sizes run from the fixed top-left corner to the cursor, in client
    ''' coordinates.
    ''' </summary>
    Private Sub Button4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button4.MouseMove

        If mouseHeld Then

            Dim lPos As Point = Me.PointToClient(Cursor.Position)
            selection.Width = Math.Abs(lPos.X - selection.Left)
            selection.Height = Math.Abs(lPos.Y - selection.Top)
            Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Top-middle handle: only the top edge moves; Height shrinks by what Y gains, so Bottom stays
    ''' fixed.
    ''' </summary>
    Private Sub Button5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseMove

        If mouseHeld Then

            selection.Y = selection.Y + (e.Y - starty)
            selection.Height = selection.Height - (e.Y - starty)
            Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Middle-left handle: only the left edge moves, with Width adjusted so Right stays fixed.
    ''' </summary>
    Private Sub Button6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseMove

        If mouseHeld Then

            selection.X = selection.X + (e.X - startx)
            selection.Width = selection.Width - (e.X - startx)
            Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Bottom-middle handle: the height runs from the top edge to the cursor's client Y, and Abs
    ''' keeps it non-negative.
    ''' </summary>
    Private Sub Button8_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button8.MouseMove

        If mouseHeld Then

            Dim lPos As Point = Me.PointToClient(Cursor.Position)
            selection.Height = Math.Abs(selection.Top - lPos.Y)
            Invalidate()

        End If

    End Sub

End Class
