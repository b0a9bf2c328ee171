''' <summary>
''' Runs Module1.main with no licence file and answers its three message boxes with OK, OK and Yes.
''' The fourth queued answer receives the main form when it appears, keeps its first drawn image,
''' and closes the form so main returns. The checks run after Ui.Run ends.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainTellsTheLicenceAndOpensTheDrawnWindowOnYes()
        Dim shown As Form1 = Nothing
        Dim image As Image = Nothing
        Ui.Run(Sub()
                   Ui.Answer(Ui.Click("OK"), Ui.Click("OK"), Ui.Click("Yes"),
                             Sub(f)
                                 shown = f
                                 image = shown.PictureBox1.Image
                                 f.Close()
                             End Sub)
                   Module1.main(Nothing)
               End Sub)
        Assert.Contains("FreeLicense", Ui.Asked(0))
        Assert.Contains("License File Not Exist", Ui.Asked(1))
        Assert.Contains("if not debug==>Me.Show()", Ui.Asked(2))
        Assert.Equal(MeText, shown.Text)
        Assert.Equal(shown.PictureBox1.Width, image.Width)
        ' The graph's grid is drawn.
        Assert.True(Ui.Count(image, Function(c) c.ToArgb = Color.LightGray.ToArgb) > 1000)
    End Sub
End Class
