Public Class Form1

    ''' <summary>
    ''' The last capture; screenshot sets both and shows drawbitmap in PictureBox1.
    ''' </summary>
    Public drawbitmap As Bitmap
    Public drawgraph As Graphics

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The main window gets out of the way; the overlay maximizes it again after a capture.
        Me.WindowState = FormWindowState.Minimized
        screenshot.Show()
    End Sub

End Class
