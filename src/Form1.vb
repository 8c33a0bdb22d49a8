Public Class Form1

    ''' <summary>
    ''' The last capture; screenshot sets both and shows drawbitmap in PictureBox1.
    ''' </summary>
    Public drawbitmap As Bitmap
    Public drawgraph As Graphics

End Class
