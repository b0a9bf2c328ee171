''' <summary>
''' Drives Form1 through its handlers on the thread Ui.Run provides. It clicks buttons, sets control
''' values so their change events run, or calls handlers directly and through reflection. Each test
''' opens a fresh form and queues any dialog answers before the click that opens them. It then
''' checks control state, private fields read with Ui.Field, or the redrawn PictureBox1 image by
''' counting coloured pixels. A redraw is seen as a new Image object, so image checks compare
''' references.
''' </summary>
Public Class HandlerTests
    <Fact>
    Public Sub ComputeAndDrawEnablesTheInputsOfTheChosenWaveAndRedraws()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.CheckBox6.Checked = True
                   Dim before As Image = f.PictureBox1.Image
                   f.RadioButton10.Checked = True
                   f.Button1.PerformClick()
                   Assert.True(f.TextBox19.Enabled)
                   Assert.NotSame(before, f.PictureBox1.Image)
                   ' More than 100 strongly blue pixels means a wave was really drawn, not only
                   ' the grid.
                   Assert.True(Ui.Count(f.PictureBox1.Image, AddressOf Ui.Bluish) > 100)
                   f.RadioButton4.Checked = True
                   f.CheckBox1.Checked = True
                   f.Button1.PerformClick()
                   ' With RadioButton4 chosen, the recompute disables TextBox19 but keeps
                   ' CheckBox19 usable, so what is enabled follows the wave chosen at click time.
                   Assert.False(f.TextBox19.Enabled)
                   Assert.True(f.CheckBox19.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub StoredWaveColoursAndALabelDoubleClickTakeTheAnsweredColours()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   ' Button7 opens four colour dialogs in turn. The asserts show that the first
                   ' answer goes to CheckBox12, a Cancel leaves CheckBox13 at blue, and the fourth
                   ' answer goes to CheckBox15, each with alpha 204.
                   Ui.Answer(Ui.Pick(f.ColorDialog1, Color.Lime), Ui.Click("Cancel"), Ui.Click("Cancel"), Ui.Pick(f.ColorDialog1, Color.Black))
                   f.Button7.PerformClick()
                   Assert.Equal(Color.FromArgb(204, Color.Lime).ToArgb, f.CheckBox12.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(204, Color.Blue).ToArgb, f.CheckBox13.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(204, Color.Black).ToArgb, f.CheckBox15.ForeColor.ToArgb)
                   Ui.Answer(Ui.Pick(f.ColorDialog1, Color.Orange))
                   ' Called with Label26 as sender, the shared handler recolours only that label,
                   ' so Label25 stays red.
                   f.Label16_DoubleClick(f.Label26, EventArgs.Empty)
                   Assert.Equal(Color.FromArgb(204, Color.Orange).ToArgb, f.Label26.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(204, Color.Red).ToArgb, f.Label25.ForeColor.ToArgb)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheGraphReadsOneWavelengthAndHundredPercentWhereDrawAllDrawsThem()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.TextBox2.Text = "5"
                   Dim left As Single = Ui.Field(f, "pixelXspace")
                   Dim lambda As Single = Ui.Field(f, "pixelOneLambda")
                   Dim top As Single = Ui.Field(f, "pixelYspace")
                   Dim height As Single = Ui.Field(f, "pixelYDispHeight")
                   ' The second panel: its value 1 is drawn half a panel above its centre line.
                   Dim y As Integer = CInt(height + top + top)
                   ' x is one wavelength right of the plot's left margin, so Label6 should read
                   ' about 1λ and 100%. Substring(2) drops each cell's two-character prefix.
                   f.PictureBox1_MouseMove(f.PictureBox1, New MouseEventArgs(MouseButtons.None, 0, CInt(left + lambda), y, 0))
                   Dim cells = f.Label6.Text.Split(" "c)
                   Assert.Equal(1.0, CDbl(cells(0).Substring(2).TrimEnd("λ"c)), 1)
                   Assert.Equal(100.0, CDbl(cells(1).Substring(2).TrimEnd("%"c)), 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub AlphaOpacityAndHighCutBoxesKeepTheirRangesAndApply()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.TextBox23.Text = "150"
                   Assert.Equal("100", f.TextBox23.Text)
                   Assert.Equal(255, f.Label24.ForeColor.A)
                   ' A delta of -24000 is 200 notches down. The value stops at 0 and the label's
                   ' alpha follows it to 0, as 150 was held at 100 with alpha 255.
                   Ui.Invoke(f, "TextBox23_MouseWheel", f.TextBox23, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120 * 200))
                   Assert.Equal("0", f.TextBox23.Text)
                   Assert.Equal(0, f.Label24.ForeColor.A)
                   ' 5 is raised to the lower limit 20, giving opacity 0.2. PageUp then adds 10.
                   f.TextBox24.Text = "5"
                   Assert.Equal("20", f.TextBox24.Text)
                   Assert.Equal(0.2, f.Opacity, 2)
                   Ui.Invoke(f, "TextBox24_KeyUp", f.TextBox24, New KeyEventArgs(Keys.PageUp))
                   Assert.Equal("30", f.TextBox24.Text)
                   f.RadioButton4.Checked = True
                   f.CheckBox6.Checked = True
                   f.CheckBox22.Checked = True
                   f.TextBox23.Text = "100"
                   Dim sharp As Image = f.PictureBox1.Image
                   ' High cut is held at 1 at most, and the change redraws. One wheel notch down
                   ' steps it by 0.01.
                   f.TextBox25.Text = "3"
                   Assert.Equal("1", f.TextBox25.Text)
                   Assert.NotSame(sharp, f.PictureBox1.Image)
                   Ui.Invoke(f, "TextBox25_MouseWheel", f.TextBox25, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
                   Assert.Equal("0.99", f.TextBox25.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub StoredWaveOneKeepsTheWaveItWasCheckedOn()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.RadioButton4.Checked = True
                   f.CheckBox6.Checked = True
                   f.Button1.PerformClick()
                   ' Clone takes a copy, so the check below keeps the first wave even if the form
                   ' rewrites the array it holds.
                   Dim sine As Single() = CType(Ui.Field(f, "OrgWaveData"), Single()).Clone()
                   ' Checking CheckBox12 stores the current wave in OrgWaveData1. RadioButton3
                   ' then makes Button1 compute a different wave into OrgWaveData.
                   f.CheckBox12.Checked = True
                   f.RadioButton3.Checked = True
                   f.Button1.PerformClick()
                   Assert.Equal(sine, Ui.Field(f, "OrgWaveData1"))
                   Assert.NotEqual(sine, Ui.Field(f, "OrgWaveData"))
                   ' Drawn in its own colour, red.
                   Assert.True(Ui.Count(f.PictureBox1.Image, AddressOf Ui.Reddish) > 100)
               End Sub)
    End Sub
End Class
