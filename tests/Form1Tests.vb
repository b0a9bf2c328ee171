''' <summary>
''' Drives Form1 through its controls as a user would, then checks the drawn graph, the private wave
''' arrays, control states and colours, and the ini files written on close. Setting a control's
''' Checked or Text is enough for the window to recalculate and redraw, so the assert right after
''' such a line sees the new result. Some tests set controls before Ui.Open, to check what the
''' window does with them as it loads. Pixel colours are counted with Ui.Count using the Bluish and
''' Reddish tests.
''' </summary>
Public Class Form1Tests
    <Fact>
    Public Sub LoadDrawsTheWaveAndItsDistributions()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   ' Right after opening, the graph has no bluish pixels. The four changes below
                   ' are what bring bluish and reddish curves onto it.
                   Assert.Equal(0, Ui.Count(f.PictureBox1.Image, AddressOf Ui.Bluish))
                   f.RadioButton4.Checked = True
                   f.CheckBox6.Checked = True
                   f.CheckBox1.Checked = True
                   f.TextBox2.Text = "8"
                   Assert.True(Ui.Count(f.PictureBox1.Image, AddressOf Ui.Bluish) > 100)
                   Assert.True(Ui.Count(f.PictureBox1.Image, AddressOf Ui.Reddish) > 100)
               End Sub)
    End Sub

    <Fact>
    Public Sub DataErrorsLeaveTheGraphAsItWas()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   Dim before As Image = f.PictureBox1.Image
                   Ui.Invoke(f, "DataSave", "SETTING", "s.csv")
                   ' Pitch below 1.
                   File.WriteAllText("p.csv", File.ReadAllText("s.csv").Replace("計算ﾋﾟｯﾁ(波数‰)=,1" & vbCrLf, "計算ﾋﾟｯﾁ(波数‰)=,0.5" & vbCrLf))
                   ' The external distribution, with none loaded: its peak is 0.
                   File.WriteAllText("d.csv", File.ReadAllText("s.csv").Replace("二項(ポアソン)分布=,ON", "二項(ポアソン)分布=,OFF").Replace("外部元分散ファイル=,OFF", "外部元分散ファイル=,ON"))
                   ' There is one OK for each refused load, in the order the loads run. Asked(0)
                   ' and Asked(1) follow that same order.
                   Ui.Answer(Ui.Click("OK"), Ui.Click("OK"))
                   Ui.Invoke(f, "DataOpen", "SETTING", Path.GetFullPath("p.csv"))
                   Ui.Invoke(f, "DataOpen", "SETTING", Path.GetFullPath("d.csv"))
                   Assert.Contains("計算ﾋﾟｯﾁが小さすぎます", Ui.Asked(0))
                   Assert.Contains("分散の最大が0.0１以下です", Ui.Asked(1))
                   ' Assert.Same checks that it is the very same Image object, so a refused load
                   ' must not put a new bitmap in the box.
                   Assert.Same(before, f.PictureBox1.Image)
               End Sub)
    End Sub

    <Fact>
    Public Sub EchoIIsTheDirectWaveIPathsLaterTimesRToTheI()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.RadioButton4.Checked = True
                   f.TextBox21.Text = "0"
                   ' Clone keeps the echo-free wave, because the same field is read again after
                   ' TextBox21 changes.
                   Dim direct As Single() = CType(Ui.Field(f, "OrgWaveData"), Single()).Clone()
                   f.TextBox21.Text = "-0.5"
                   Dim wave As Single() = Ui.Field(f, "OrgWaveData")
                   Dim total As Integer = Ui.Field(f, "iWaveTotalData")
                   ' The number of samples between echoes is twice TextBox20's value times the
                   ' samples per wave, rounded by CInt.
                   Dim path As Integer = CInt(2 * Val(f.TextBox20.Text) * Ui.Field(f, "iDataNoInOneWave"))
                   For j = 0 To total - 1
                       Dim expected As Double = 0.5 * direct(j)
                       ' Echo i is the direct wave delayed by path·i samples and weighted by
                       ' 0.5·(−0.5)^i, for example −0.25 for the first echo and 0.125 for the
                       ' second. There are at most 50 echoes. The bound (j − 1) \ path keeps j −
                       ' path·i at 1 or more: with path = 100 and j = 250, i goes up to 2 and
                       ' reads samples 150 and 50.
                       For i = 1 To Math.Min(Math.Min(50, total \ path), (j - 1) \ path)
                           expected += 0.5 * direct(j - path * i) * (-0.5) ^ i
                       Next
                       ' j is the failure message, so a failing assert names the sample.
                       Assert.True(Math.Abs(expected - wave(j)) < 0.0001, j.ToString)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub WidthsInPercentKeepAtLeastOneWithAFinePitch()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.CheckBox21.Checked = True
                   ' With CheckBox21 on, a width of 5 must survive the pitch change to 3 unchanged
                   ' and without any dialog.
                   f.TextBox4.Text = "5"
                   f.TextBox3.Text = "3"
                   Assert.Equal("5", f.TextBox4.Text)
                   Assert.Empty(Ui.Asked)
               End Sub)
    End Sub

    <Fact>
    Public Sub SetColorsAppliesTheAlphaAndShowsTheColours()
        Ui.Run(Sub()
                   Dim f As New Form1
                   ' The text is set before Ui.Open so the colours are built from it on load. 50
                   ' percent of 255 is 127.5, and the asserts expect an alpha of 128.
                   f.TextBox23.Text = "50"
                   Ui.Open(f)
                   Assert.Equal(Color.FromArgb(128, Color.Blue).ToArgb, f.Label24.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(128, Color.Red).ToArgb, f.CheckBox12.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(128, Color.Green).ToArgb, f.Label17.ForeColor.ToArgb)
               End Sub)
    End Sub

    <Fact>
    Public Sub InputsAreEnabledOnlyWhileTheChoiceReadsThem()
        Ui.Run(Sub()
                   Dim f As New Form1
                   f.RadioButton10.Checked = True
                   f.CheckBox8.Checked = True
                   Ui.Open(f)
                   ' With RadioButton10 and CheckBox8, the inputs this choice reads are enabled
                   ' and TextBox14 is not. The second window, with RadioButton4 and CheckBox9,
                   ' shows the opposite set.
                   Assert.True(f.TextBox19.Enabled And f.TextBox9.Enabled And f.TextBox15.Enabled And f.CheckBox16.Enabled And f.TextBox1.Enabled)
                   Assert.True(f.TextBox5.Enabled And f.TextBox13.Enabled)
                   Assert.False(f.TextBox14.Enabled)
                   Dim g As New Form1
                   g.RadioButton4.Checked = True
                   g.CheckBox9.Checked = True
                   Ui.Open(g)
                   Assert.False(g.TextBox19.Enabled Or g.TextBox9.Enabled Or g.TextBox16.Enabled Or g.CheckBox16.Enabled)
                   Assert.False(g.TextBox5.Enabled Or g.TextBox12.Enabled)
                   Assert.True(g.TextBox14.Enabled And g.TextBox6.Enabled And g.CheckBox8.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub GroupDoubleClickChangesThatGroupsColours()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   ' Replies go to three colour dialogs in turn: Lime, then Cancel, then Yellow.
                   ' The asserts show that the cancelled second dialog leaves Label16 at Blue.
                   Ui.Answer(Ui.Pick(f.ColorDialog1, Color.Lime), Ui.Click("Cancel"), Ui.Pick(f.ColorDialog1, Color.Yellow))
                   f.GroupBox2_DoubleClick(f.GroupBox2, EventArgs.Empty)
                   ' 204 is 80 percent of 255, the alpha used while TextBox23 is left as it opens.
                   Assert.Equal(Color.FromArgb(204, Color.Lime).ToArgb, f.Label24.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(204, Color.Blue).ToArgb, f.Label16.ForeColor.ToArgb)
                   Assert.Equal(Color.FromArgb(204, Color.Yellow).ToArgb, f.Label23.ForeColor.ToArgb)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWritesLastIniAndTheNextWindowRestoresIt()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.RadioButton4.Checked = True
                   f.CheckBox6.Checked = True
                   f.TextBox2.Text = "12"
                   f.Close()
                   Assert.True(File.Exists("Last.ini"))
                   ' Assert.Single also fails if Last_ copies from earlier runs remain in the
                   ' folder.
                   Assert.Single(Directory.GetFiles(".", "Last_*.ini"))
                   ' The queued Yes answers the restore question, so the second window loads
                   ' Last.ini and brings back the choices and the 12.
                   Ui.Answer(Ui.Click("Yes"))
                   Dim g = Ui.Open(New Form1)
                   Assert.Contains("前回終了時点の状態を復元", Ui.Asked(0))
                   Assert.True(g.RadioButton4.Checked And g.CheckBox6.Checked)
                   Assert.Equal("12", g.TextBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveImageRefusesAnotherExtensionThenWritesTheImage()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   Dim target As String = Path.GetFullPath("graph.png")
                   ' The replies run in order: a .txt name, OK on the error, the .png name, then
                   ' OK. That makes Asked(1) the extension error.
                   Ui.Answer(Ui.Type(Path.GetFullPath("graph.txt")), Ui.Click("OK"), Ui.Type(target), Ui.Click("OK"))
                   f.Button2.PerformClick()
                   Assert.Contains("ｴｸｽﾃﾝｼｮﾝが不正です", Ui.Asked(1))
                   Assert.Equal(f.PictureBox1.Width, Image.FromFile(target).Width)
                   Assert.Equal(target, f.ImageFileName)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResizingLaysOutAndRedrawsTheGraph()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   Dim before As Integer = f.PictureBox1.Image.Width
                   ' The box must grow by the same 120, and its image must be replaced by one of
                   ' the new width rather than stretched.
                   f.Width += 120
                   Assert.Equal(before + 120, f.PictureBox1.Width)
                   Assert.Equal(f.PictureBox1.Width, f.PictureBox1.Image.Width)
               End Sub)
    End Sub
End Class
