''' <summary>
''' An off-screen surface the size of a picture box. Drawing goes to getPrimarySurface,
''' renderPrimarySurface asks the box to repaint, and the box's Paint handler calls flipSurfaces
''' to put the surface on screen.
''' </summary>
Public Class backBuffer
    Private box As PictureBox
    Private surface As Bitmap
    Private surfaceGraphics As Graphics

    Public Sub New(ByVal box As PictureBox)
        Me.box = box
        surface = New Bitmap(box.Width, box.Height)
        surfaceGraphics = Graphics.FromImage(surface)
    End Sub

    Public Function getPrimarySurface() As Graphics
        Return surfaceGraphics
    End Function

    Public Sub renderPrimarySurface()
        box.Invalidate()
    End Sub

    Public Sub flipSurfaces(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(surface, 0, 0)
    End Sub
End Class
