Public Class FunctionsTests
    <Fact>
    Public Sub DrawDataPlotsTheArrayInItsColour()
        Ui.Run(Sub()
                   Dim pic As New PictureBox With {.Width = 300, .Height = 200}
                   Dim x(99) As Double
                   For i = 0 To 99
                       x(i) = Math.Sin(i / 10)
                   Next
                   Functions1.DrawData(pic, x, 0, 100, 20, Color.Red, 1, -1, "sin")
                   Dim red = Ui.Count(pic.Image, Function(c) c.ToArgb = Color.Red.ToArgb)
                   Assert.True(red > 150, red.ToString)
                   ' The curve reaches the top margin at its maximum.
                   Assert.True(Ui.Count(pic.Image, Function(c) c.ToArgb = Color.DarkGray.ToArgb) > 100)
               End Sub)
    End Sub
End Class
