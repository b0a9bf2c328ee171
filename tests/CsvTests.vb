''' <summary>
''' Exercises the window's CSV save and load by calling its DataSave and DataOpen methods through
''' Ui.Invoke with a kind name and a path, then checking controls, private arrays read through
''' Ui.Field, and the file text. Each test runs inside Ui.Run on a fresh Form1. Where a dialog is
''' expected, its reply is queued with Ui.Answer before the step that raises it. Ui.Asked holds the
''' texts shown, so an empty Asked means no dialog came up. All files go to the working folder, so
''' names such as s.csv are shared between tests.
''' </summary>
Public Class CsvTests
    <Fact>
    Public Sub SettingsComeBackWithUtSqrtAndTheCheckBoxes()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   ' Saved state: RadioButton10 and both boxes on. The next three lines change all
                   ' three, so the reload has something to restore.
                   f.RadioButton10.Checked = True
                   f.CheckBox17.Checked = True
                   f.CheckBox22.Checked = True
                   Ui.Invoke(f, "DataSave", "SETTING", Path.GetFullPath("s.csv"))
                   f.RadioButton4.Checked = True
                   f.CheckBox17.Checked = False
                   f.CheckBox22.Checked = False
                   Ui.Invoke(f, "DataOpen", "SETTING", Path.GetFullPath("s.csv"))
                   Assert.True(f.RadioButton10.Checked)
                   ' Restoring RadioButton10 must not leave RadioButton11 on as well.
                   Assert.False(f.RadioButton11.Checked)
                   Assert.True(f.CheckBox17.Checked And f.CheckBox22.Checked)
                   Assert.Empty(Ui.Asked)
               End Sub)
    End Sub

    <Fact>
    Public Sub TemporarySaveWritesLastIniAndATimedCopy()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   ' Single fails if the temporary_ copy is missing or if more than one matches,
                   ' so leftover copies in the folder break this test.
                   f.Button6.PerformClick()
                   Assert.StartsWith("STATUS,", File.ReadAllText("Last.ini"))
                   Assert.StartsWith("STATUS,", File.ReadAllText(Directory.GetFiles(".", "temporary_*.ini").Single()))
               End Sub)
    End Sub

    <Fact>
    Public Sub TheWholeSoundSourceComesBackAndIsDrawnThroughExt()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.RadioButton4.Checked = True
                   f.CheckBox6.Checked = True
                   ' A length of 16 is saved as a Data Length of 16000 rows, numbered 0 to 15999,
                   ' which the later asserts rely on.
                   f.TextBox1.Text = "16"
                   Ui.Invoke(f, "DataSave", "SOUND SOURCE", Path.GetFullPath("w.csv"))
                   Assert.Contains("Data Length =,16000" & vbCrLf, File.ReadAllText("w.csv"))
                   Ui.Invoke(f, "DataOpen", "SOUND SOURCE", Path.GetFullPath("w.csv"))
                   Assert.Empty(Ui.Asked)
                   Assert.True(f.RadioButton11.Enabled)
                   Dim ext As Single() = Ui.Field(f, "ExtOrgWaveData")
                   ' Row 15999 is the last sample. Its second cell, read with Val and narrowed to
                   ' Single, must equal the loaded value exactly.
                   Dim last = File.ReadAllLines("w.csv").First(Function(l) l.StartsWith("15999,"))
                   Assert.Equal(CSng(Val(last.Split(","c)(1))), ext(15999))
                   ' Selecting the external wave and shortening the length to 15 redraws from
                   ' ExtOrgWaveData, which still holds 16000 samples.
                   f.RadioButton11.Checked = True
                   f.TextBox1.Text = "15"
                   ' The loaded wave is drawn across the right half of the graph too.
                   Dim right As New Bitmap(f.PictureBox1.Image)
                   ' Clone crops the right half of the image. More than 100 bluish pixels there
                   ' shows the curve runs past the middle.
                   right = right.Clone(New Rectangle(right.Width \ 2, 0, right.Width \ 2, right.Height), right.PixelFormat)
                   Assert.True(Ui.Count(right, AddressOf Ui.Bluish) > 100)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheDistributionSourceComesBackAndIsDrawnThroughTheExternalFile()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.TextBox1.Text = "2"
                   Dim label As String = f.Label11.Text
                   Ui.Invoke(f, "DataSave", "DISTRIBUTE SOURCE", Path.GetFullPath("d.csv"))
                   Ui.Invoke(f, "DataOpen", "DISTRIBUTE SOURCE", Path.GetFullPath("d.csv"))
                   Assert.True(f.RadioButton7.Enabled)
                   f.RadioButton7.Checked = True
                   ' Clearing the label and changing TextBox1 force a recalculation. An equal
                   ' label afterwards therefore comes from the loaded distribution, not from the
                   ' old text.
                   f.Label11.Text = ""
                   f.TextBox1.Text = "3"
                   Assert.Empty(Ui.Asked)
                   Assert.Equal(label, f.Label11.Text)
                   ' Wider than the window's own distribution arrays, with its peak at 1200.
                   File.WriteAllText("wide.csv", "DISTRIBUTE SOURCE,Velocity Distribution" & vbCrLf & "Data Length =,1500" & vbCrLf &
                       String.Concat(Enumerable.Range(0, 1500).Select(Function(i) i & "," & If(i = 1200, "1", "0") & vbCrLf)) & "Last Data =,")
                   f.TextBox8.Text = "1"
                   ' The file's 1500 rows are 0 except a 1 at index 1200, so its sum S and its
                   ' maximum are both 1.
                   Ui.Invoke(f, "DataOpen", "DISTRIBUTE SOURCE", Path.GetFullPath("wide.csv"))
                   f.TextBox4.Text = "1500"
                   Assert.Equal("S=1.00 Max=1.00", f.Label11.Text)
                   ' Wider than the loaded one: the rest stays zero.
                   f.TextBox4.Text = "1600"
                   ' The 100 indices past the loaded 1500 add only zeros, so S and Max stay at 1.
                   Assert.Equal("S=1.00 Max=1.00", f.Label11.Text)
                   Assert.Empty(Ui.Asked)
               End Sub)
    End Sub

    <Fact>
    Public Sub MultiGraphFilesReadBackRowByRow()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   f.RadioButton4.Checked = True
                   f.CheckBox3.Checked = True
                   f.TextBox1.Text = "2"
                   Ui.Invoke(f, "DataSave", "DISTRIBUTE FUNCS", Path.GetFullPath("funcs.csv"))
                   Ui.Invoke(f, "DataSave", "DISTRIBUTED WAVE", Path.GetFullPath("waves.csv"))
                   ' Each pair names a saved file and the private two-dimensional array it was
                   ' written from.
                   For Each kind In {New With {.File = "funcs.csv", .Array = "DistForm"}, New With {.File = "waves.csv", .Array = "WaveData"}}
                       Dim values As Single(,) = Ui.Field(f, kind.Array)
                       Dim lines = File.ReadAllLines(kind.File)
                       Assert.Equal("No.=,0,1,2,3", lines(2))
                       For i = 0 To 4
                           Dim cells = lines(3 + i).Split(","c)
                           Assert.Equal(5, cells.Length)
                           Assert.Equal(i.ToString, cells(0))
                           For j = 0 To 3
                               ' The file is transposed against the array: column j+1 of row i
                               ' holds values(j, i), matched to four decimals. Only the first five
                               ' rows are checked.
                               Assert.Equal(values(j, i), CSng(Val(cells(j + 1))), 4)
                           Next
                       Next
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ASettingFileIsRefusedAsASoundSource()
        Ui.Run(Sub()
                   Dim f = Ui.Open(New Form1)
                   Ui.Invoke(f, "DataSave", "SETTING", Path.GetFullPath("s.csv"))
                   Ui.Answer(Ui.Click("OK"))
                   ' A saved setting file is refused here. The queued OK closes the message, and
                   ' RadioButton11 stays disabled because no external wave was taken in.
                   Ui.Invoke(f, "DataOpen", "SOUND SOURCE", Path.GetFullPath("s.csv"))
                   Assert.Contains("設定データではありません", Ui.Asked(0))
                   Assert.False(f.RadioButton11.Enabled)
               End Sub)
    End Sub
End Class
