''' <summary>
''' Plots world coordinates onto a PictureBox's image for Functions1.DrawData. The range
''' xmin..xmax, ymin..ymax fills the image inside marginX and marginY pixels, y upward.
''' </summary>
Public Class Graph
    Dim pic As System.Windows.Forms.PictureBox
    Dim bmp As Bitmap
    Dim xmin, xmax, ymin, ymax As Double
    Dim marginX, marginY As Integer
    Dim curX, curY As Double

    Public Sub New(ByVal pic As System.Windows.Forms.PictureBox, ByVal xmin As Double, ByVal xmax As Double,
                   ByVal ymin As Double, ByVal ymax As Double, ByVal marginX As Integer, ByVal marginY As Integer)
        Me.pic = pic
        Me.xmin = xmin : Me.xmax = xmax : Me.ymin = ymin : Me.ymax = ymax
        Me.marginX = marginX : Me.marginY = marginY
        ' Draws over the image the box has, or on a new bitmap of the box's size.
        If pic.Image Is Nothing Then pic.Image = New Bitmap(pic.Width, pic.Height)
        bmp = pic.Image
    End Sub

    Private Function PX(ByVal x As Double) As Single
        Return CSng(marginX + (x - xmin) * (bmp.Width - 2 * marginX) / (xmax - xmin))
    End Function

    Private Function PY(ByVal y As Double) As Single
        Return CSng(bmp.Height - marginY - (y - ymin) * (bmp.Height - 2 * marginY) / (ymax - ymin))
    End Function

    ''' <summary>
    ''' The time axis along y = 0 from x0 to x1, the value axis along x0 from y0 to y1, and the
    ''' label at the right end of the time axis.
    ''' </summary>
    Public Sub Axis(ByVal x0 As Double, ByVal x1 As Double, ByVal y0 As Double, ByVal y1 As Double,
                    ByVal cl As Color, ByVal width As Integer, ByVal label As String)
        Line(x0, 0, x1, 0, cl, width)
        Line(x0, y0, x0, y1, cl, width)
        Drawtext(label, x1, 0, cl, 8, "BR", 0, 0)
    End Sub

    Public Sub Line(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double,
                    ByVal cl As Color, ByVal width As Integer)
        Using g As Graphics = Graphics.FromImage(bmp), pn As New Pen(cl, width)
            g.DrawLine(pn, PX(x1), PY(y1), PX(x2), PY(y2))
        End Using
        pic.Invalidate()
    End Sub

    ''' <summary>
    ''' Marks the point and makes it the start of the next LineTo.
    ''' </summary>
    Public Sub PutAPoint(ByVal x As Double, ByVal y As Double, ByVal cl As Color, ByVal width As Integer)
        Using g As Graphics = Graphics.FromImage(bmp), br As New SolidBrush(cl)
            g.FillRectangle(br, PX(x) - width / 2.0F, PY(y) - width / 2.0F, width, width)
        End Using
        curX = x : curY = y
        pic.Invalidate()
    End Sub

    Public Sub LineTo(ByVal x As Double, ByVal y As Double, ByVal cl As Color, ByVal width As Integer)
        Line(curX, curY, x, y, cl, width)
        curX = x : curY = y
    End Sub

    ''' <summary>
    ''' Writes text anchored at (x, y) moved by dx, dy pixels. align is a vertical letter (T, M
    ''' or B) then a horizontal one (L, C or R): "TR" puts the text's top-right corner there.
    ''' </summary>
    Public Sub Drawtext(ByVal text As String, ByVal x As Double, ByVal y As Double, ByVal cl As Color,
                        ByVal size As Single, ByVal align As String, ByVal dx As Single, ByVal dy As Single)
        Using g As Graphics = Graphics.FromImage(bmp), fnt As New Font("MS UI Gothic", size), br As New SolidBrush(cl)
            Dim sz As SizeF = g.MeasureString(text, fnt)
            Dim left As Single = PX(x) + dx
            Dim top As Single = PY(y) + dy
            If Mid(align, 1, 1) = "M" Then top -= sz.Height / 2
            If Mid(align, 1, 1) = "B" Then top -= sz.Height
            If Mid(align, 2, 1) = "C" Then left -= sz.Width / 2
            If Mid(align, 2, 1) = "R" Then left -= sz.Width
            g.DrawString(text, fnt, br, left, top)
        End Using
        pic.Invalidate()
    End Sub
End Class
