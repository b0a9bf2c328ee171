' Simulates how a sampled wave is spread by a distribution that is applied over and over, and
' paints every stage into one bitmap shown in PictureBox1. DrawAll reads all its parameters from
' the form's text boxes and check boxes. It builds the source wave in OrgWaveData and can smooth
' it, lag it and add echoes to it. It then builds a distribution in OrgDistForm, normalizes it to
' sum 1 and convolves it with itself step by step to give one DistForm row per graph panel. Each
' row is convolved with the wave into WaveData, and the bitmap replaces the picture box's image
' only at the end.
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Takes no arguments: inputs are read from the form's controls on each call and results are
    ''' written to form-level fields. Calling it again rebuilds the wave, the distributions and all
    ''' panels.
    ''' </summary>
    Private Sub DrawAll()

        ' The wait cursor is set first, and every exit path, including each early Return after a
        ' message box, sets it back to the default.
        Cursor = Cursors.WaitCursor

        ' The picture is drawn off-screen on a bitmap the size of the picture box. The box only
        ' receives it at the very end, so any check that returns early leaves the previous picture
        ' showing.
        Dim pic As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(pic)
        Dim fnt = New Font("MS UI Gothic", 8)
        Dim sb As New SolidBrush(ColorChar)
        ' The pn0 pens draw the scales and grid. The pn1 pens draw the source wave and its four
        ' boundary waves, the pn2 pens the convolved and lag-filtered waves, and pn3 and pn4 the
        ' distributions. Pen widths of 1, 2 or 3 only set how heavy each line is.
        Dim pn0 As New Pen(ColorScale, 1)
        Dim pn0l As New Pen(ColorLightScale, 1)
        Dim pn0dk As New Pen(ColorDarkScale, 1)
        Dim pn1 As New Pen(ColorOrgWave, 2)
        Dim pn1a As New Pen(ColorOrgWave1, 2)
        Dim pn1b As New Pen(ColorOrgWave2, 2)
        Dim pn1c As New Pen(ColorOrgWave3, 2)
        Dim pn1d As New Pen(ColorOrgWave4, 2)
        Dim pn2 As New Pen(ColorWaveDistributed, 2)
        Dim pn2a As New Pen(ColorWaveDistributed, 1)
        Dim pn2b As New Pen(ColorWaveDistributed2, 2)
        Dim pn2bt As New Pen(Color1stTimeLag, 1)
        Dim pn3 As New Pen(ColorDistribution, 2)
        Dim pn3a As New Pen(ColorDistribution, 1)
        Dim pn3b As New Pen(ColorDistribution2, 2)
        Dim pn4 As New Pen(ColorOrgDistribution, 3)

        Dim iUnitArray As Integer
        ' TextBox3 is the sample pitch. A pitch below 1 is refused before any shared array is
        ' reallocated, so those arrays keep the results of the previous call.
        If Val(TextBox3.Text) < 1.0 Then
            MsgBox("粒子寸法＝計算ﾋﾟｯﾁが小さすぎます！！", vbOKOnly, "修正勧告")
            Cursor = Cursors.Default
            g.Dispose() : fnt.Dispose() : pic.Dispose()
            Return
        Else
            ' CInt rounds the pitch, and the samples per wavelength are derived from the rounded
            ' value. A pitch of 10 gives 1000 / 10 = 100 samples per wavelength, while 3.4 rounds
            ' to 3 and gives CInt(333.3) = 333.
            iUnitArray = CInt(Val(TextBox3.Text))
        End If

        '1st Data No In One Wave
        iDataNoInOneWave = CInt(1000 / iUnitArray)
        'Distribution Data
        Dim iDistHight, iDistributionHight As Integer

        ' With CheckBox21 the two distribution widths are read as percent of one wavelength: 50
        ' with 100 samples per wavelength gives 50 samples. Otherwise the text values are sample
        ' counts. iDistributionHight is the main distribution's width and iDistHight the optional
        ' second one's.
        If CheckBox21.Checked Then
            iDistHight = CInt(Val(TextBox12.Text) * iDataNoInOneWave / 100)
            iDistributionHight = CInt(Val(TextBox4.Text) * iDataNoInOneWave / 100)
        Else
            iDistHight = CInt(Val(TextBox12.Text))
            iDistributionHight = CInt(Val(TextBox4.Text))
        End If

        ' The second distribution's start offset is always a sample count; CheckBox21 does not
        ' scale it.
        Dim iDistStartPosi As Integer = CInt(Val(TextBox5.Text))
        ' Both rates are stored as 1 minus the typed value, so 0.3 in TextBox6 becomes 0.7 in the
        ' binomial or ramp formulas below. sngDistRate3 is the weight given to the second
        ' distribution.
        Dim sngDistRate1 As Single = CSng(1 - Val(TextBox6.Text))
        Dim sngDistRate2 As Single = CSng(1 - Val(TextBox11.Text))
        Dim sngDistRate3 As Single = CSng(Val(TextBox13.Text))

        ' sngTotalPath is the length of the driving wave and sngLambdaNo the span of the whole
        ' time axis, both in wavelengths.
        Dim sngTotalPath As Single = CSng(Val(TextBox1.Text))
        Dim sngLambdaNo As Single = CSng(Val(TextBox2.Text))

        ' Total samples on the time axis: 5 wavelengths at 100 samples each gives 500. The loops
        ' below use indices 0 to 499 even though each array gets one extra slot.
        iWaveTotalData = CInt(sngLambdaNo * iDataNoInOneWave)      '全データ数決定
        iNoOfGraph = CInt(Val(TextBox8.Text))                      'グラフ本数決定

        ' ReDim without Preserve clears OrgWaveData to zeros on every call, and the wave builders
        ' rely on this. Samples beyond the driving length stay 0, and the square-wave builder
        ' subtracts from that zero. The four boundary waves are reallocated only when the length
        ' changes, so their contents survive calls with the same length.
        ReDim OrgWaveData(iWaveTotalData)
        If iWaveTotalData <> iOldWaveTotalData Then
            iOldWaveTotalData = iWaveTotalData
            ReDim OrgWaveData1(iWaveTotalData)
            ReDim OrgWaveData2(iWaveTotalData)
            ReDim OrgWaveData3(iWaveTotalData)
            ReDim OrgWaveData4(iWaveTotalData)
        End If

        ' WaveData and the lag-filter arrays are cleared on every call because later loops add
        ' into WaveData with += and the lag filter starts from zero.
        ReDim WaveData(iNoOfGraph, iWaveTotalData)
        ReDim WaveData1stTimeLag(iNoOfGraph, iWaveTotalData)
        ReDim WaveData1stTimeLagIn(iWaveTotalData)
        ReDim WaveData1stTimeLagOut(iWaveTotalData)

        Dim intDistTimeLag As Integer = CInt(Val(TextBox7.Text))

        ' With the second distribution on (CheckBox8), the kernel must be wide enough to hold it
        ' at its offset. Main width 40, start 30 and second width 20 give Max(40, 30 + 20) = 50
        ' samples.
        If CheckBox8.Checked Then
            iDistributionWidth = Max(iDistributionHight, iDistStartPosi + iDistHight)
        Else
            iDistributionWidth = iDistributionHight
        End If
        Dim i As Integer
        ' Each self-convolution of a kernel of width w adds w − 1 samples, and the last panel goes
        ' through iNoOfGraph × lag extra convolutions, so this is the widest distribution's
        ' length. w = 50, three graphs and lag 2 give 50 + 49 × 6 = 344.
        iDistributionTotalLength = iDistributionWidth + (iDistributionWidth - 1) * iNoOfGraph * intDistTimeLag

        ' DistForm holds one distribution row per graph panel, each sized for the widest case.
        ReDim DistForm(iNoOfGraph, iDistributionTotalLength)
        ReDim OrgDistForm(iDistributionTotalLength)

        ' sngFullScale is the vertical gain for distribution plots, and the auto-scale option
        ' below may replace it. dblExtDistScale is an extra gain used only when CheckBox9 is
        ' checked.
        Dim sngFullScale As Single = CSng(Val(TextBox10.Text))
        Dim dblExtDistScale As Double = Val(TextBox14.Text)

        ' Panels are stacked vertically, with a gap of pixelYspace above each panel and below the
        ' last. A 600-pixel box with three graphs and a 20-pixel gap gives (600 − 80) / 3 ≈ 173.3
        ' pixels per panel.
        pixelYDispHeight = (PictureBox1.Height - (pixelYspace * (iNoOfGraph + 1))) / iNoOfGraph

        Dim sngYYYMid As Single
        ' sngYYYMid is half a panel. Distributions are drawn upward from the panel bottom as 2 ×
        ' value × sngYYYMid × gain, so value times gain of 1 reaches the panel top.
        sngYYYMid = pixelYDispHeight / 2

        Dim sngXXXMax As Single

        sngXXXMax = PictureBox1.Width - (2 * pixelXspace)
        ' The plot width between the two side margins is divided into sngLambdaNo wavelengths.
        pixelOneLambda = sngXXXMax / sngLambdaNo


        ' An 800-pixel box with 40-pixel margins, 5 wavelengths and 100 samples each gives 720 / 5
        ' = 144 pixels per wavelength and 1.44 pixels per sample.
        Dim sngPixelPerData As Single = pixelOneLambda / iDataNoInOneWave
        Dim sngXPosi, sngYPosiStart, sngYPosiEnd, sngXPosiNext As Single

        g.Clear(Color.White)

        Dim g0 As Integer
        Dim nn0 As Integer = iNoOfGraph - 1
        ' Draws the frame of every panel before any data. Light grid lines mark the quarters of
        ' each panel. When a wave is shown (CheckBox3 or CheckBox6), a centre axis, a vertical
        ' axis at the left margin and tick marks are added.
        For g0 = 0 To nn0
            Dim YYYofs = g0 * (pixelYDispHeight + pixelYspace)
            '描画
            sngXPosi = pixelXspace : sngXPosiNext = sngXPosi + sngXXXMax
            'X-LINE
            For i = 0 To 4
                sngYPosiStart = YYYofs + pixelYspace + i * pixelYDispHeight / 4
                sngYPosiEnd = sngYPosiStart
                g.DrawLine(pn0l, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
            Next

            If CheckBox3.Checked Or CheckBox6.Checked Then
                sngYPosiStart = YYYofs + pixelYspace + pixelYDispHeight / 2
                sngYPosiEnd = sngYPosiStart
                g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                ' Ticks fall every half wavelength: even indices get the long tick at whole
                ' wavelengths, odd indices the short one. With 5 wavelengths the loop covers
                ' indices 0 to 9, so no tick is drawn at the right end.
                Dim nn As Integer = CInt(sngLambdaNo * 2) - 1
                For i = 0 To nn
                    sngXPosi = pixelXspace + (i * pixelOneLambda / 2)
                    sngXPosiNext = sngXPosi
                    If i Mod 2 = 0 Then
                        sngYPosiStart = YYYofs + pixelYspace + (pixelYDispHeight / 2) + SclSizeM
                        sngYPosiEnd = sngYPosiStart - SclSizeL
                    Else
                        sngYPosiStart = YYYofs + pixelYspace + (pixelYDispHeight / 2) + SclSizeSS
                        sngYPosiEnd = sngYPosiStart - SclSizeS
                    End If
                    g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                Next

                'Y-LINE
                sngXPosi = pixelXspace : sngXPosiNext = sngXPosi
                ' The vertical axis starts from the centre line and is then stretched half a panel
                ' down and half a panel up, so it spans the full panel height.
                sngYPosiStart = YYYofs + pixelYspace + (pixelYDispHeight / 2) : sngYPosiEnd = sngYPosiStart
                sngYPosiStart = sngYPosiStart + (pixelYDispHeight / 2) : sngYPosiEnd = sngYPosiEnd - (pixelYDispHeight / 2)
                g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
            End If

            ' Labels go at mid-panel on the left. Panel 0 also holds the source wave, so its text
            ' depends on which of the source and convolved waves are shown. Later panels show
            ' their number and the cumulative lag, lag × (panel + 1).
            If CheckBox5.Checked Then
                If g0 = 0 Then
                    If CheckBox3.Checked And CheckBox6.Checked Then
                        g.DrawString("Org.&TOF #1λ" & Format(intDistTimeLag, "0λ"), fnt, sb, sngXPosi + 2, YYYofs + (pixelYDispHeight / 2) - 2)
                    ElseIf CheckBox3.Checked = False And CheckBox6.Checked Then
                        g.DrawString("Org.", fnt, sb, sngXPosi + 2, YYYofs + (pixelYDispHeight / 2) - 2)
                    Else
                        g.DrawString("TOF #1λ" & Format(intDistTimeLag * (1 + g0), "0"), fnt, sb, sngXPosi + 2, YYYofs + (pixelYDispHeight / 2) - 2)
                    End If

                Else
                    g.DrawString("TOF #" & Format(g0 + 1, "0") & "λ" & Format(intDistTimeLag * (1 + g0), "0"), fnt, sb, sngXPosi + 2, YYYofs + (pixelYDispHeight / 2) - 2)
                End If
            End If
        Next


        ' Number of samples that carry the driving wave, capped at the axis length. 2.5
        ' wavelengths of 100 samples gives 250; later samples stay 0 from the clearing above.
        Dim iWaveConstNo As Integer = CInt(iDataNoInOneWave * Val(TextBox1.Text))
        If iWaveConstNo > iWaveTotalData Then
            iWaveConstNo = iWaveTotalData
        End If

        '========================================================
        ' 一様、正弦波、３角波
        '========================================================
        Dim j As Integer
        ' One radio button chooses the source wave. RadioButton3 is a step of 1 and RadioButton4 a
        ' sine with one cycle per wavelength; the others are built below. If none is checked the
        ' wave stays all zero.
        If RadioButton3.Checked Then
            For j = 0 To (iWaveTotalData - 1)
                If j < iWaveConstNo Then
                    OrgWaveData(j) = 1
                End If
            Next
        ElseIf RadioButton4.Checked Then
            'sin
            For j = 0 To (iWaveConstNo - 1)
                OrgWaveData(j) = CSng(Math.Sin(2 * Math.PI * j / iDataNoInOneWave))
            Next
        ElseIf RadioButton5.Checked Then
            ' Damped sine: the envelope 2^(−j / period) halves every TextBox9 wavelengths. With
            ' TextBox9 = 2 and 100 samples per wavelength the amplitude is 0.5 at sample 200 and
            ' 0.25 at sample 400.
            Dim sngPeriodOfDump As Single = CSng(Val(TextBox9.Text) * iDataNoInOneWave)

            For j = 0 To (iWaveConstNo - 1)
                OrgWaveData(j) = CSng((2.0 ^ CDbl(-(j / sngPeriodOfDump))) * Math.Sin(2 * Math.PI * j / iDataNoInOneWave))
            Next

            ' Peak normalization: the largest magnitude of either sign becomes the divisor, so the
            ' wave peaks at exactly ±1. An all-zero wave, for example from a driving length of 0,
            ' is reported and stops the draw.
            Dim sngPlus, sngMinus As Single
            sngPlus = 0 : sngMinus = 0
            For j = 0 To (iWaveConstNo - 1)
                If sngMinus > OrgWaveData(j) Then sngMinus = OrgWaveData(j)
                If sngPlus < OrgWaveData(j) Then sngPlus = OrgWaveData(j)
            Next

            If Abs(sngPlus) > Abs(sngMinus) Then
                sngPlus = Abs(sngPlus)
            Else
                sngPlus = Abs(sngMinus)
            End If
            If sngPlus = 0 Then
                MsgBox("DATA VALUE ERROR!!#1")
                Cursor = Cursors.Default
                g.Dispose() : fnt.Dispose() : pic.Dispose()
                Return
            End If

            For j = 0 To (iWaveConstNo - 1)
                OrgWaveData(j) /= sngPlus
            Next

        ElseIf RadioButton6.Checked Then
            Dim sngPeriodOfDump As Single = CSng(Val(TextBox9.Text) * iDataNoInOneWave)
            For j = 0 To (iWaveConstNo - 1)
                ' The envelope is a bell centred on the middle of the driving wave, iWaveConstNo /
                ' 2, with its width set by TextBox9 in wavelengths. It is 1 at the centre and
                ' falls off evenly on both sides before the peak normalization below.
                OrgWaveData(j) = CSng((2.0 ^ CDbl(-(((j - (iWaveConstNo / 2)) ^ 2) * 1.4427 / sngPeriodOfDump / sngPeriodOfDump))) * Math.Sin(2 * Math.PI * j / iDataNoInOneWave))
            Next

            ' Same peak normalization as for the damped sine, including the stop on an all-zero
            ' wave.
            Dim sngPlus, sngMinus As Single
            sngPlus = 0 : sngMinus = 0
            For j = 0 To (iWaveConstNo - 1)
                If sngMinus > OrgWaveData(j) Then sngMinus = OrgWaveData(j)
                If sngPlus < OrgWaveData(j) Then sngPlus = OrgWaveData(j)
            Next

            If Abs(sngPlus) > Abs(sngMinus) Then
                sngPlus = Abs(sngPlus)
            Else
                sngPlus = Abs(sngMinus)
            End If
            If sngPlus = 0 Then
                MsgBox("DATA VALUE ERROR!!#1")
                Cursor = Cursors.Default
                g.Dispose() : fnt.Dispose() : pic.Dispose()
                Return
            End If

            For j = 0 To (iWaveConstNo - 1)
                OrgWaveData(j) /= sngPlus
            Next

        ElseIf RadioButton8.Checked Then
            'For Fractal Analysis
            Dim sngDumpStart As Single = CSng(Val(TextBox9.Text) * iDataNoInOneWave)
            ' Here the envelope changes only once per wavelength, because it uses the
            ' whole-wavelength index j \ n instead of j.
            Dim sngThinRate As Single = CSng(Val(TextBox15.Text))
            Dim sngThinTimes As Single = CSng(Val(TextBox16.Text))

            Dim dblRepeatSpm1, dblRepeatSpm2 As Double
            dblRepeatSpm1 = 0 : dblRepeatSpm2 = 0
            ' dblRepeatSpm1 counts wavelength starts reached and is already 1 at j = 0.
            ' dblRepeatSpm2 counts half-wavelength points reached, rising at j = 50, 150, 250 when
            ' n = 100. Each count raises its own factor: with TextBox15 = 0.1 the first wavelength
            ' is scaled by 0.9 and the second by 0.81, with a further TextBox16 factor from each
            ' mid-cycle on.
            For j = 0 To (iWaveConstNo - 1)
                If (j Mod iDataNoInOneWave = 0) Then
                    dblRepeatSpm1 += 1
                End If
                If ((j + iDataNoInOneWave \ 2) Mod iDataNoInOneWave = 0) Then
                    dblRepeatSpm2 += 1
                End If
                OrgWaveData(j) = CSng((2.0 ^ CDbl(-((j \ iDataNoInOneWave) * iDataNoInOneWave / sngDumpStart))) * Math.Sin(2 * Math.PI * j / iDataNoInOneWave))
                OrgWaveData(j) *= ((1 - sngThinRate) ^ dblRepeatSpm1) * ((1 - sngThinTimes) ^ dblRepeatSpm2)
            Next

            '正規化
            Dim sngPlus, sngMinus As Single
            ' Same peak normalization as for the other damped waves.
            sngPlus = 0 : sngMinus = 0
            For j = 0 To (iWaveConstNo - 1)
                If sngMinus > OrgWaveData(j) Then sngMinus = OrgWaveData(j)
                If sngPlus < OrgWaveData(j) Then sngPlus = OrgWaveData(j)
            Next

            If Abs(sngPlus) > Abs(sngMinus) Then
                sngPlus = Abs(sngPlus)
            Else
                sngPlus = Abs(sngMinus)
            End If
            If sngPlus = 0 Then
                MsgBox("DATA VALUE ERROR!!#1")
                Cursor = Cursors.Default
                g.Dispose() : fnt.Dispose() : pic.Dispose()
                Return
            End If

            For j = 0 To (iWaveConstNo - 1)
                OrgWaveData(j) /= sngPlus
            Next
        ElseIf (RadioButton9.Checked) Or (RadioButton10.Checked) Then
            '繰り返し rev 20200121
            Dim sngDumpStart As Single = CSng(Val(TextBox9.Text) * iDataNoInOneWave)
            Dim sngThinRate As Single = CSng(Val(TextBox15.Text))
            Dim sngThinTimes As Single = CSng(Val(TextBox16.Text))
            Dim dblRepeatSpm2, dblRate As Double
            ' Square wave: dblRate starts at −1 so it is 0 during the first wavelength, which
            ' leaves that wavelength unattenuated by TextBox15. dblRepeatSpm2 counts mid-cycle
            ' points as in the branch above.
            dblRepeatSpm2 = 0 : dblRate = -1
            For j = 0 To (iWaveConstNo - 1)
                If (j Mod iDataNoInOneWave = 0) Then
                    dblRate += 1
                End If
                If ((j + iDataNoInOneWave \ 2) Mod iDataNoInOneWave = 0) Then
                    dblRepeatSpm2 += 1
                End If

                ' The first half of each wavelength gets the positive envelope value. The second
                ' half subtracts it from the cleared array, giving the matching negative value, so
                ' each cycle is +a then −a with a fixed within the wavelength.
                If j Mod iDataNoInOneWave < (iDataNoInOneWave / 2) Then
                    OrgWaveData(j) = CSng(2.0 ^ CDbl(-((j \ iDataNoInOneWave) * iDataNoInOneWave / sngDumpStart)))
                Else
                    OrgWaveData(j) -= 2.0 ^ CDbl(-((j \ iDataNoInOneWave) * iDataNoInOneWave / sngDumpStart))
                End If
                OrgWaveData(j) *= ((1 - sngThinRate) ^ dblRate) * ((1 - sngThinTimes) ^ dblRepeatSpm2)
            Next

            Dim sngPlus, sngMinus As Single
            sngPlus = 0 : sngMinus = 0
            For j = 0 To (iWaveConstNo - 1)
                '負配列の最大を求める。
                If sngMinus > OrgWaveData(j) Then sngMinus = OrgWaveData(j)
                '正配列の最大を求める。
                If sngPlus < OrgWaveData(j) Then sngPlus = OrgWaveData(j)
            Next

            If Abs(sngPlus) > Abs(sngMinus) Then
                sngPlus = Abs(sngPlus)
            Else
                sngPlus = Abs(sngMinus)
            End If
            If sngPlus = 0 Then
                MsgBox("DATA VALUE ERROR!!#1")
                Cursor = Cursors.Default
                g.Dispose() : fnt.Dispose() : pic.Dispose()
                Return
            End If

            ' With CheckBox16 and a positive TextBox15 the wave is peak-normalized to ±1. In every
            ' other case each sample is multiplied by the TextBox15 value instead.
            If CheckBox16.Checked And (sngThinRate > 0) Then
                'normalization
                For j = 0 To (iWaveConstNo - 1)
                    OrgWaveData(j) /= sngPlus
                Next
            Else
                'restore
                For j = 0 To (iWaveConstNo - 1)
                    OrgWaveData(j) *= sngThinRate
                Next
            End If

            ' Delay for RadioButton10, converted from TextBox19 wavelengths to samples.
            Dim intDelay As Integer = CInt(Val(TextBox19.Text) * iDataNoInOneWave)
            If RadioButton10.Checked Then
                ' RadioButton10 replaces each sample with half its difference from the sample
                ' intDelay earlier. Walking backward from the end means j − intDelay still holds
                ' the unchanged value. Samples before the delay are only halved, and a delay of 0
                ' makes every sample 0.
                For j = (iWaveTotalData - 1) To 0 Step -1
                    If j < intDelay Then
                        OrgWaveData(j) /= 2
                    Else
                        OrgWaveData(j) = (OrgWaveData(j) - OrgWaveData(j - intDelay)) / 2
                    End If
                Next
            End If
        ElseIf RadioButton11.Checked Then
            '実データ
            If iWaveTotalData < iExtWaveTotalData Then
                ' External wave data is copied up to the shorter of the two lengths. When the
                ' external series is shorter, the rest of the axis is set to 0 explicitly.
                For j = 0 To (iWaveTotalData - 1)
                    OrgWaveData(j) = ExtOrgWaveData(j)
                Next
            Else
                For j = 0 To (iExtWaveTotalData - 1)
                    OrgWaveData(j) = ExtOrgWaveData(j)
                Next

                For j = iExtWaveTotalData To (iWaveTotalData - 1)
                    OrgWaveData(j) = 0
                Next
            End If
        End If

        Dim sngWidthOfObjectSize As Single

        ' TextBox22 sets an object width in wavelengths, applied as a box average over iObject
        ' samples. A width of 1 sample or fewer leaves the wave unchanged.
        If Val(TextBox22.Text) > 0 Then
            sngWidthOfObjectSize = CSng(Val(TextBox22.Text))
            Dim iObject As Integer = CInt(sngWidthOfObjectSize * iDataNoInOneWave)
            If iObject > 1 Then
                Dim sngTemp As Single = 1 / iObject
                Dim OrgWaveDataTemp(iWaveTotalData) As Single
                OrgWaveDataTemp(0) = 0
                ' Each input sample is spread evenly over the next iObject positions, so output k
                ' is the mean of inputs k − 1 down to k − iObject. With iObject = 3, output 5 =
                ' (in4 + in3 + in2) / 3. Output 0 stays 0, early outputs are still divided by
                ' iObject, and contributions past the end are dropped.
                For i = 0 To (iObject - 1)
                    For j = 0 To (iWaveTotalData - 1)
                        If j + i + 1 < iWaveTotalData Then
                            OrgWaveDataTemp(j + i + 1) += OrgWaveData(j) * sngTemp
                        End If
                    Next
                Next
                ' Only the first iWaveTotalData values are copied back, which is the range every
                ' later loop reads.
                Array.Copy(OrgWaveDataTemp, OrgWaveData, iWaveTotalData)
            End If
        End If

        '一次遅れを入れておけばボツボツ軽減？
        If Val(TextBox18.Text) > 0 Then
            Dim sngFDt As Single, sngTime As Single
            sngTime = CSng(Val(TextBox18.Text))
            sngFDt = sngTime * iDataNoInOneWave
            ' First-order lag with a time constant of TextBox18 wavelengths: τ = time × n samples
            ' and the per-sample factor is 1 − e^(−1/τ). A time of 0.1 with 100 samples per
            ' wavelength gives τ = 10 and a factor of about 0.095.
            sngFDt = 1 - Exp(-1 / sngFDt)

            WaveData1stTimeLagOut(0) = 0
            For j = 1 To (iWaveTotalData - 1)
                ' Each output moves a fraction sngFDt toward the previous input, so besides
                ' smoothing, the result trails the input by one sample. WaveData1stTimeLagOut is
                ' scratch space here and is overwritten again if CheckBox11 is checked.
                WaveData1stTimeLagOut(j) = WaveData1stTimeLagOut(j - 1) + ((OrgWaveData(j - 1) - WaveData1stTimeLagOut(j - 1)) * sngFDt)
            Next
            Array.Copy(WaveData1stTimeLagOut, OrgWaveData, iWaveTotalData)

        End If

        '距離を指定 「ピッチ」を決定
        'その「ピッチ」の繰り返しを、減衰を繰り返す
        '今は繰り返し距離で減衰している
        Dim iTempPath As Integer, iTempAtt As Integer
        Dim sngTempRefl As Single
        ' The echo path is twice the TextBox20 distance, converted from wavelengths to samples. A
        ' distance of 1 with 100 samples per wavelength puts echoes 200 samples apart. TextBox21
        ' is the reflection factor r.
        iTempPath = CInt(2 * Val(TextBox20.Text) * iDataNoInOneWave)
        sngTempRefl = CSng(Val(TextBox21.Text))

        If iTempPath <> 0 Then
            ' The echo count is how many whole paths fit on the axis, capped at 50. 500 samples
            ' with a 200-sample path give 2 echoes; a path longer than the axis, or a negative
            ' one, gives none.
            iTempAtt = iWaveTotalData \ iTempPath
            If iTempAtt > 50 Then
                iTempAtt = 50
            End If

            If iTempAtt >= 1 Then
                For j = 0 To (iWaveTotalData - 1)
                    ' The direct wave is scaled by 1 − |r| before the copy is taken, so every echo
                    ' also carries that factor.
                    OrgWaveData(j) *= CSng(1 - Abs(sngTempRefl))
                Next

                ' The copy keeps the direct wave fixed while echoes are added into OrgWaveData, so
                ' echo i never picks up earlier echoes. Echo i is multiplied by r^i, so r = 0.5
                ' adds 0.5 and 0.25 of the direct wave for the first two echoes.
                Dim OrgWaveDataDirect() As Single = OrgWaveData.Clone()
                For i = 1 To iTempAtt
                    ' Echo i is the direct wave i paths later, times r^i. The index stays
                    ' non-negative because j must exceed iTempPath × i.
                    For j = iWaveTotalData - 1 To 0 Step -1
                        If j > iTempPath * i Then
                            OrgWaveData(j) += OrgWaveDataDirect(j - iTempPath * i) * (sngTempRefl ^ i)
                        End If
                    Next
                Next
            End If
        End If

        If CheckBox22.Checked Then
            ' CheckBox22 applies a trailing moving average whose window is TextBox25 wavelengths
            ' converted to samples.
            Dim iPoints As Integer = CInt(iDataNoInOneWave * Val(TextBox25.Text))

            ' A window of fewer than 2 samples leaves the wave unchanged, so smoothing is skipped
            ' by jumping to EndSmoothing.
            If iPoints < 2 Then GoTo EndSmoothing

            Dim sngSum As Single
            sngSum = 0

            ' Running backward from the end lets each average read only earlier samples that are
            ' not yet smoothed. Near the start fewer than iPoints samples exist, but the sum is
            ' still divided by iPoints, so with a window of 4 sample 0 becomes a quarter of its
            ' value.
            For j = iWaveTotalData - 1 To 0 Step -1
                sngSum = 0
                For i = 0 To iPoints - 1
                    If j - i < 0 Then
                    Else
                        sngSum += OrgWaveData(j - i)
                    End If
                Next
                OrgWaveData(j) = sngSum / iPoints
            Next
        End If

' OrgWaveData is final from here on; the code below only reads it.
EndSmoothing:
        '生成した波形を報告する。
        Dim sngYCentor As Single
        ' CheckBox6 draws the source wave in the first panel only, as a polyline around that
        ' panel's centre line, where ±1 reaches the panel's top or bottom edge. The line starts on
        ' the centre line at the left margin, and sample j sits at pixelXspace + j × pixels per
        ' sample.
        If CheckBox6.Checked Then
            sngYCentor = pixelYspace + (pixelYDispHeight / 2)
            sngXPosi = pixelXspace : sngYPosiStart = sngYCentor + 0.0
            For j = 0 To (iWaveTotalData - 1)
                sngXPosiNext = pixelXspace + j * sngPixelPerData
                sngYPosiEnd = sngYCentor - (OrgWaveData(j) * pixelYDispHeight / 2)
                g.DrawLine(pn1, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
            Next

            ' The four boundary waves are drawn over the same panel at the same scale, each
            ' switched on by its own check box; this method reads them but never writes them.
            If CheckBox12.Checked Then
                'Add First Boundary
                sngXPosi = pixelXspace : sngYPosiStart = sngYCentor + 0.0
                For j = 0 To (iWaveTotalData - 1)
                    sngXPosiNext = pixelXspace + j * sngPixelPerData
                    sngYPosiEnd = sngYCentor - (OrgWaveData1(j) * pixelYDispHeight / 2)
                    g.DrawLine(pn1a, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                Next
            End If

            If CheckBox13.Checked Then
                'Add Second Boundary
                sngXPosi = pixelXspace : sngYPosiStart = sngYCentor + 0.0
                For j = 0 To (iWaveTotalData - 1)
                    sngXPosiNext = pixelXspace + j * sngPixelPerData
                    sngYPosiEnd = sngYCentor - (OrgWaveData2(j) * pixelYDispHeight / 2)
                    g.DrawLine(pn1b, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                Next
            End If

            If CheckBox14.Checked Then
                'ADD THIRD BOUNDARY
                sngXPosi = pixelXspace : sngYPosiStart = sngYCentor + 0.0
                For j = 0 To (iWaveTotalData - 1)
                    sngXPosiNext = pixelXspace + j * sngPixelPerData
                    sngYPosiEnd = sngYCentor - (OrgWaveData3(j) * pixelYDispHeight / 2)
                    g.DrawLine(pn1c, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                Next
            End If

            If CheckBox15.Checked Then
                'ADD FOURTH BOUNDARY
                sngXPosi = pixelXspace : sngYPosiStart = sngYCentor + 0.0
                For j = 0 To (iWaveTotalData - 1)
                    sngXPosiNext = pixelXspace + j * sngPixelPerData
                    sngYPosiEnd = sngYCentor - (OrgWaveData4(j) * pixelYDispHeight / 2)
                    g.DrawLine(pn1d, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                Next
            End If
        End If
        '===========================================================
        'DISTRIBUTION　を形成　約せば一辺だけとすれば良い
        '===========================================================
        If RadioButton1.Checked Then
            '平らな二項分布
            For i = 0 To (iDistributionHight - 1)
                ' The main distribution of iDistributionHight samples is filled from
                ' Functions1.BinomialDistribution with iDistributionHight − 1 and rate
                ' sngDistRate1, one value per index. With CheckBox8 the second distribution is
                ' added on top from iDistStartPosi, weighted by sngDistRate3; the kernel width was
                ' sized to hold it.
                OrgDistForm(i) = CSng(Functions1.BinomialDistribution(iDistributionHight - 1, i, sngDistRate1))
            Next

            If CheckBox8.Checked Then
                For i = 0 To iDistHight - 1
                    OrgDistForm(i + iDistStartPosi) += Functions1.BinomialDistribution(iDistHight - 1, i, sngDistRate2) * sngDistRate3
                Next
            End If

        ElseIf RadioButton2.Checked Then
            '三角形：半値幅設定モード
            For i = 0 To iDistributionHight - 1
                ' Linear ramp: 2(r − 2(r − 0.5)i / H) / H starts at 2r / H and falls toward 2(1 −
                ' r) / H, so its sum is close to 1 for any r. With H = 50 and r = 0.75 it runs
                ' from 0.03 toward 0.01, while r = 0.5 gives a flat 0.02.
                OrgDistForm(i) = CSng(2 * (sngDistRate1 - (2 * (sngDistRate1 - 0.5) * i / iDistributionHight)) / iDistributionHight)
            Next
            If CheckBox8.Checked Then
                For i = 0 To iDistHight - 1
                    OrgDistForm(i + iDistStartPosi) += 2 * (sngDistRate2 - (2 * (sngDistRate2 - 0.5) * i / iDistHight)) / iDistHight * sngDistRate3
                Next
            End If

        ElseIf RadioButton7.Checked Then
            '外部データ利用
            For i = 0 To (Min(iDistributionHight, iExtDistributionWidth) - 1)
                ' The external distribution is copied up to the smaller of the main width and the
                ' external width; the remaining slots keep the zeros from the ReDim.
                OrgDistForm(i) = ExtOrgDistForm(i)
            Next
        End If

        Dim sngTempDispForm As Single
        sngTempDispForm = 0
        Dim sngMaxDistValue As Single = 0
        Dim km As Integer
        ' Sum and peak are taken over the kernel width only.
        For km = 0 To iDistributionWidth - 1
            sngTempDispForm += OrgDistForm(km)
            If sngMaxDistValue < OrgDistForm(km) Then sngMaxDistValue = OrgDistForm(km)
        Next

        ' A peak below 0.01 before normalization stops the draw with a message. This includes the
        ' case where no distribution radio button is checked.
        If sngMaxDistValue < 0.01 Then
            MsgBox("DATA ERROR!!#2" & vbCrLf & "分散の最大が0.0１以下です")
            Cursor = Cursors.Default
            g.Dispose() : fnt.Dispose() : pic.Dispose()
            Return
        End If

        '正規化(合計１にする。)
        sngMaxDistValue /= sngTempDispForm

        'Normalization and Make DistForm
        For i = 0 To iDistributionWidth - 1
            ' Dividing by the sum makes the kernel sum to 1, so convolving with it keeps the
            ' wave's area; the peak was rescaled the same way just above. A peak of 0.04 with a
            ' sum of 2 becomes 0.02.
            OrgDistForm(i) /= sngTempDispForm
        Next

        If CheckBox7.Checked Then
            ' Auto-scale: the gain becomes 1 / normalized peak, so the peak plots at full panel
            ' height. The value passes through TextBox10 with two decimals and is read back, so
            ' the gain used is the rounded one; a peak of 0.03 gives 33.33.
            TextBox10.Text = Format(1 / sngMaxDistValue, "0.00")
            sngFullScale = CSng(Val(TextBox10.Text))
            flgAjusted = True
        End If
        ' The label shows the sum from before normalization and the peak from after it.
        Label11.Text = "S=" & Format(sngTempDispForm, "0.00") & " Max=" & Format(sngMaxDistValue, "0.00")

        ' CheckBox10 plots the normalized kernel in the first panel, with the baseline at the
        ' panel bottom and vertical lines at its first and last sample.
        If CheckBox10.Checked Then
            sngYCentor = pixelYspace + pixelYDispHeight
            sngXPosi = pixelXspace : sngYPosiStart = sngYCentor + 0.0
            sngYPosiEnd = sngYCentor
            sngXPosiNext = pixelXspace + ((iDistributionWidth - 1) * sngPixelPerData)
            g.DrawLine(pn0dk, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
            g.DrawLine(pn0l, sngXPosi, sngYCentor, sngXPosi, sngYCentor - (2 * sngYYYMid))
            g.DrawLine(pn0l, sngXPosiNext, sngYCentor, sngXPosiNext, sngYCentor - (2 * sngYYYMid))
            ' Ticks fall every 1/16 wavelength across the kernel width: long every 8 (half a
            ' wavelength), medium every 4, short otherwise. A 50-sample kernel at 100 samples per
            ' wavelength gives nn = 8, so indices 0 to 8.
            Dim nn As Integer = CInt((16 * iDistributionWidth) / iDataNoInOneWave)
            For i = 0 To nn
                sngXPosi = pixelXspace + (i * pixelOneLambda / 16)
                sngXPosiNext = sngXPosi
                If i Mod 8 = 0 Then
                    sngYPosiStart = sngYCentor + 0.0
                    sngYPosiEnd = sngYCentor - SclSizeL
                ElseIf i Mod 4 = 0 Then
                    sngYPosiStart = sngYCentor + 0.0
                    sngYPosiEnd = sngYCentor - SclSizeSS
                Else
                    sngYPosiStart = sngYCentor + 0.0
                    sngYPosiEnd = sngYCentor - SclSizeSSS
                End If

                g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
            Next

            sngYCentor = pixelYspace + pixelYDispHeight
            sngXPosi = pixelXspace

            ' Each segment joins sample i to sample i + 1, one sample step apart.
            sngYPosiStart = sngYCentor - 2 * OrgDistForm(0) * sngYYYMid * sngFullScale
            For i = 0 To (iDistributionWidth - 2)
                sngXPosi = pixelXspace + i * sngPixelPerData
                sngXPosiNext = sngXPosi + 1 * sngPixelPerData
                sngYPosiStart = sngYCentor - 2 * OrgDistForm(i) * sngYYYMid * sngFullScale
                sngYPosiEnd = sngYCentor - 2 * OrgDistForm(i + 1) * sngYYYMid * sngFullScale
                g.DrawLine(pn4, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
            Next
        End If
        '------------------------------------------------------------
        'distributed wave
        '------------------------------------------------------------
        Dim iDistStart As Integer
        Dim g11, g1 As Integer '描画ﾀｲﾐﾝｸﾞｵﾌｾｯﾄ
        Dim l, mm As Integer
        Dim dispposi As Single '全体の描画位置

        ' DataOneDist holds the current self-convolved distribution and DataOneDistTemp collects
        ' the next one; both are zero beyond the copied kernel.
        Dim DataOneDist(iDistributionTotalLength) As Single
        Dim DataOneDistTemp(iDistributionTotalLength) As Single
        Array.Copy(OrgDistForm, DataOneDist, iDistributionTotalLength)

        ' Panel g11 gets the kernel convolved with itself lag more times than the panel before it,
        ' so (g11 + 1) × lag times in all. Each panel carries on from the previous panel's result.
        ' With a lag of 0 the inner loop does not run and every panel gets the plain kernel.
        For g11 = 0 To iNoOfGraph - 1

            For g1 = 0 To (intDistTimeLag - 1)
                ' iDistStart is the length of the distribution now in DataOneDist, which is 1 + g1
                ' + g11 × lag kernels long. With w = 50, the second step of panel 0 (g1 = 1) gives
                ' 50 + 49 = 99.
                iDistStart = iDistributionWidth + ((iDistributionWidth - 1) * (g1 + (g11 * intDistTimeLag)))
                ' Direct convolution: each current sample mm spreads the kernel onto positions mm
                ' to mm + w − 1 in the accumulator, and writes past the total length are dropped.
                For mm = 0 To iDistStart - 1
                    For j = 0 To iDistributionWidth - 1
                        If j + mm < iDistributionTotalLength Then
                            DataOneDistTemp(j + mm) += OrgDistForm(j) * DataOneDist(mm)
                        End If
                    Next
                    ' With CheckBox20 the partial sum is redrawn after each mm during the last
                    ' step of a panel, so the plot shows the convolution building up. The panel is
                    ' drawn once per mm.
                    If CheckBox20.Checked And (g1 = intDistTimeLag - 1) Then
                        ' When bDistrXaxisDspModeLambda is True, samples are drawn one sample step
                        ' apart, so later panels' wider distributions reach further right.
                        ' Otherwise they are squeezed by sngCompression.
                        If bDistrXaxisDspModeLambda Then
                            'TOF
                            dispposi = (g11 * (pixelYspace + pixelYDispHeight)) + pixelYspace + pixelYDispHeight

                            For i = 0 To iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 2
                                sngXPosi = (i * sngPixelPerData) + pixelXspace
                                sngXPosiNext = sngXPosi + 1 * sngPixelPerData
                                If i + 1 < iDistributionTotalLength Then
                                    If CheckBox9.Checked Then
                                        sngYPosiStart = CSng(dispposi - (2 * DataOneDistTemp(i) * sngYYYMid * sngFullScale * dblExtDistScale))
                                        sngYPosiEnd = CSng(dispposi - (2 * DataOneDistTemp(i + 1) * sngYYYMid * sngFullScale * dblExtDistScale))
                                    Else
                                        sngYPosiStart = dispposi - (2 * DataOneDistTemp(i) * sngYYYMid * sngFullScale)
                                        sngYPosiEnd = dispposi - (2 * DataOneDistTemp(i + 1) * sngYYYMid * sngFullScale)
                                    End If
                                    g.DrawLine(pn3a, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                                End If
                            Next
                        Else
                            'LAMBDA
                            Dim sngCompression As Single
                            ' sngCompression maps this panel's length onto roughly the first
                            ' panel's length. With w = 50 and lag 2 it is 146/147 for panel 0 and
                            ' 146/245 ≈ 0.60 for panel 1. Heights are divided by the same factor,
                            ' so the drawn area stays comparable.
                            sngCompression = CSng((iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag) - 2) / (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 1))

                            dispposi = (g11 * (pixelYspace + pixelYDispHeight)) + pixelYspace + pixelYDispHeight
                            For i = 0 To iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 2
                                sngXPosi = CSng(i * sngCompression * sngPixelPerData) + pixelXspace
                                sngXPosiNext = CSng(sngXPosi + sngCompression * sngPixelPerData)
                                If i + 1 < iDistributionTotalLength Then
                                    If CheckBox9.Checked Then
                                        sngYPosiStart = CSng(dispposi - (2 * DataOneDistTemp(i) * sngYYYMid * sngFullScale * dblExtDistScale / sngCompression))
                                        sngYPosiEnd = CSng(dispposi - (2 * DataOneDistTemp(i + 1) * sngYYYMid * sngFullScale * dblExtDistScale / sngCompression))
                                    Else
                                        sngYPosiStart = dispposi - (2 * DataOneDistTemp(i) * sngYYYMid * sngFullScale / sngCompression)
                                        sngYPosiEnd = dispposi - (2 * DataOneDistTemp(i + 1) * sngYYYMid * sngFullScale / sngCompression)
                                    End If
                                    g.DrawLine(pn3a, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                                End If
                            Next
                        End If
                    End If
                Next

                ' After each step the accumulated result becomes the current distribution, and the
                ' accumulator is zeroed because the next step adds into it with +=.
                For l = 0 To iDistributionTotalLength - 1
                    DataOneDist(l) = DataOneDistTemp(l)
                    DataOneDistTemp(l) = 0
                Next

                '各時刻の波形を示す。
                If CheckBox19.Checked Then
                    ' CheckBox19 draws the distribution after every convolution step of the panel,
                    ' with the same two x-axis modes as above.
                    dispposi = (g11 * (pixelYspace + pixelYDispHeight)) + pixelYspace + pixelYDispHeight
                    If bDistrXaxisDspModeLambda Then
                        For i = 0 To iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 2
                            sngXPosi = (i * sngPixelPerData) + pixelXspace : sngXPosiNext = sngXPosi + 1 * sngPixelPerData
                            If i + 1 < iDistributionTotalLength Then
                                If CheckBox9.Checked Then
                                    sngYPosiStart = dispposi - (2 * DataOneDist(i) * sngYYYMid * sngFullScale * dblExtDistScale)
                                    sngYPosiEnd = dispposi - (2 * DataOneDist(i + 1) * sngYYYMid * sngFullScale * dblExtDistScale)
                                Else
                                    sngYPosiStart = dispposi - (2 * DataOneDist(i) * sngYYYMid * sngFullScale)
                                    sngYPosiEnd = dispposi - (2 * DataOneDist(i + 1) * sngYYYMid * sngFullScale)
                                End If
                                g.DrawLine(pn3a, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                            End If
                        Next
                    Else
                        'lambda
                        Dim sngCompression As Single
                        sngCompression = CSng((iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag) - 2) / (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 1))
                        For i = 0 To iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 2
                            sngXPosi = CSng(i * sngCompression * sngPixelPerData) + pixelXspace : sngXPosiNext = CSng(sngXPosi + 1 * sngPixelPerData * sngCompression)
                            If i + 1 < iDistributionTotalLength Then
                                If CheckBox9.Checked Then
                                    sngYPosiStart = dispposi - (2 * DataOneDist(i) * sngYYYMid * sngFullScale * dblExtDistScale / sngCompression)
                                    sngYPosiEnd = dispposi - (2 * DataOneDist(i + 1) * sngYYYMid * sngFullScale * dblExtDistScale / sngCompression)
                                Else
                                    sngYPosiStart = dispposi - (2 * DataOneDist(i) * sngYYYMid * sngFullScale / sngCompression)
                                    sngYPosiEnd = dispposi - (2 * DataOneDist(i + 1) * sngYYYMid * sngFullScale / sngCompression)
                                End If
                                g.DrawLine(pn3a, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                            End If
                        Next
                    End If
                End If
            Next

            ' The panel's final distribution is stored as its DistForm row, and DataOneDist
            ' carries on into the next panel.
            For l = 0 To iDistributionTotalLength - 1
                DistForm(g11, l) = DataOneDist(l)
            Next
        Next


        ' CheckBox1 plots each panel's stored DistForm row with a baseline, end markers and ticks
        ' every 1/8 wavelength: long each wavelength, medium each half.
        If CheckBox1.Checked Then
            If bDistrXaxisDspModeLambda Then
                'TOF of Distributed
                For g11 = 0 To iNoOfGraph - 1
                    '描画
                    sngYCentor = (g11 * (pixelYspace + pixelYDispHeight)) + pixelYspace + pixelYDispHeight
                    sngXPosi = pixelXspace : sngYPosiStart = sngYCentor : sngYPosiEnd = sngYCentor
                    ' The baseline runs the full length of this panel's distribution, w + (w − 1)
                    ' × lag × (g11 + 1) − 1 sample steps.
                    sngXPosiNext = sngXPosi + (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 1) * sngPixelPerData

                    g.DrawLine(pn0dk, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    g.DrawLine(pn0l, sngXPosi, sngYCentor, sngXPosi, sngYCentor - (2 * sngYYYMid))
                    g.DrawLine(pn0l, sngXPosiNext, sngYCentor, sngXPosiNext, sngYCentor - (2 * sngYYYMid))
                    Dim nn As Integer = CInt((8 * (iDistributionWidth + ((iDistributionWidth - 1) * (g11 + 1) * intDistTimeLag) - 1)) / iDataNoInOneWave)
                    For i = 0 To nn
                        sngXPosi = pixelXspace + (i * pixelOneLambda / 8) : sngXPosiNext = sngXPosi
                        If i Mod 8 = 0 Then
                            sngYPosiStart = sngYCentor + SclSizeL : sngYPosiEnd = sngYCentor - 0
                        ElseIf i Mod 4 = 0 Then
                            sngYPosiStart = sngYCentor + SclSizeSS : sngYPosiEnd = sngYCentor - 0
                        Else
                            sngYPosiStart = sngYCentor + SclSizeSSS : sngYPosiEnd = sngYCentor - 0
                        End If

                        g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    Next

                    For i = 0 To (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 2)
                        sngXPosi = (i * sngPixelPerData) + pixelXspace : sngXPosiNext = sngXPosi + 1 * sngPixelPerData
                        If i + 1 < iDistributionTotalLength Then
                            If CheckBox9.Checked Then
                                sngYPosiStart = sngYCentor - (2 * DistForm(g11, i) * sngYYYMid * sngFullScale * dblExtDistScale)
                                sngYPosiEnd = sngYCentor - (2 * DistForm(g11, i + 1) * sngYYYMid * sngFullScale * dblExtDistScale)
                            Else
                                sngYPosiStart = sngYCentor - (2 * DistForm(g11, i) * sngYYYMid * sngFullScale)
                                sngYPosiEnd = sngYCentor - (2 * DistForm(g11, i + 1) * sngYYYMid * sngFullScale)
                            End If
                            g.DrawLine(pn3, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                        End If
                    Next
                Next

            Else
                'LAMBDA of Distributed
                For g11 = 0 To iNoOfGraph - 1
                    '描画
                    sngYCentor = (g11 * (pixelYspace + pixelYDispHeight)) + pixelYspace + pixelYDispHeight
                    sngXPosi = pixelXspace : sngYPosiStart = sngYCentor : sngYPosiEnd = sngYCentor
                    ' In the squeezed mode the axis covers only the first panel's length, w + (w −
                    ' 1) × lag − 2 steps, because every panel is compressed onto it.
                    sngXPosiNext = sngXPosi + ((iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag)) - 1 - 1) * sngPixelPerData
                    g.DrawLine(pn0dk, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    g.DrawLine(pn0l, sngXPosi, sngYCentor, sngXPosi, sngYCentor - (2 * sngYYYMid))
                    g.DrawLine(pn0l, sngXPosiNext, sngYCentor, sngXPosiNext, sngYCentor - (2 * sngYYYMid))
                    Dim nn As Integer = CInt((8 * (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag) - 1)) / iDataNoInOneWave) - 1
                    For i = 0 To nn
                        sngXPosi = pixelXspace + (i * pixelOneLambda / 8) : sngXPosiNext = sngXPosi
                        If i Mod 8 = 0 Then
                            sngYPosiStart = sngYCentor + SclSizeL : sngYPosiEnd = sngYCentor - 0
                        ElseIf i Mod 4 = 0 Then
                            sngYPosiStart = sngYCentor + SclSizeSS : sngYPosiEnd = sngYCentor - 0
                        Else
                            sngYPosiStart = sngYCentor + SclSizeSSS : sngYPosiEnd = sngYCentor - 0
                        End If

                        g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    Next

                    Dim sngCompression As Single
                    ' Same compression factor as in the step-by-step plots, and heights are again
                    ' divided by it.
                    sngCompression = CSng((iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag) - 2) / (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 1))
                    For i = 0 To (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g11 + 1)) - 2)
                        sngXPosi = CSng((i * sngCompression * sngPixelPerData) + pixelXspace) : sngXPosiNext = CSng(sngXPosi + 1 * sngPixelPerData * sngCompression)
                        If i + 1 < iDistributionTotalLength Then
                            If CheckBox9.Checked Then
                                sngYPosiStart = CSng(sngYCentor - (2 / sngCompression * DistForm(g11, i) * sngYYYMid * sngFullScale * dblExtDistScale))
                                sngYPosiEnd = CSng(sngYCentor - (2 / sngCompression * DistForm(g11, i + 1) * sngYYYMid * sngFullScale * dblExtDistScale))
                            Else
                                sngYPosiStart = CSng(sngYCentor - (2 / sngCompression * DistForm(g11, i) * sngYYYMid * sngFullScale))
                                sngYPosiEnd = CSng(sngYCentor - (2 / sngCompression * DistForm(g11, i + 1) * sngYYYMid * sngFullScale))
                            End If
                            g.DrawLine(pn3, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                        End If
                    Next
                Next
            End If
        End If

        '分散のみを時間軸に並べる。
        If CheckBox4.Checked Then
            Dim gg As Integer
            ' CheckBox4 redraws each distribution shifted right by (gg + 1) × lag wavelengths,
            ' that panel's cumulative lag, so it lines up on the time axis with the delayed wave.
            ' At lag 2 and 1.44 pixels per sample, panel 1 starts 400 × 1.44 = 576 pixels right of
            ' the margin.
            For gg = 0 To (iNoOfGraph - 1)
                sngYCentor = (gg * (pixelYspace + pixelYDispHeight)) + pixelYspace + pixelYDispHeight
                sngXPosi = (((1 + gg) * intDistTimeLag * iDataNoInOneWave) * sngPixelPerData) + pixelXspace
                sngXPosiNext = sngXPosi + (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (gg + 1)) - 1) * sngPixelPerData
                sngYPosiStart = sngYCentor : sngYPosiEnd = sngYCentor
                g.DrawLine(pn0dk, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                g.DrawLine(pn0l, sngXPosi, sngYCentor, sngXPosi, sngYCentor - (2 * sngYYYMid))
                g.DrawLine(pn0l, sngXPosiNext, sngYCentor, sngXPosiNext, sngYCentor - (2 * sngYYYMid))
                Dim nn As Integer = CInt((8 * (iDistributionWidth + ((iDistributionWidth - 1) * (gg + 1) * intDistTimeLag) - 1)) / iDataNoInOneWave)
                For i = 0 To nn
                    sngXPosi = CSng(((1 + gg) * intDistTimeLag * iDataNoInOneWave) * sngPixelPerData) + pixelXspace + (i * pixelOneLambda / 8)
                    sngXPosiNext = sngXPosi
                    If i Mod 8 = 0 Then
                        sngYPosiStart = sngYCentor + SclSizeL : sngYPosiEnd = sngYCentor - 0
                    ElseIf i Mod 4 = 0 Then
                        sngYPosiStart = sngYCentor + SclSizeSS : sngYPosiEnd = sngYCentor - 0
                    Else
                        sngYPosiStart = sngYCentor + SclSizeSSS : sngYPosiEnd = sngYCentor - 0
                    End If

                    g.DrawLine(pn0, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                Next

                For i = 0 To (iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (gg + 1)) - 2)
                    sngXPosi = (i * sngPixelPerData) + CSng(((1 + gg) * intDistTimeLag * iDataNoInOneWave) * sngPixelPerData) + pixelXspace : sngXPosiNext = sngXPosi + 1 * sngPixelPerData
                    If CheckBox9.Checked Then
                        sngYPosiStart = sngYCentor - (2 * DistForm(gg, i) * sngYYYMid * sngFullScale * dblExtDistScale)
                        sngYPosiEnd = sngYCentor - (2 * DistForm(gg, i + 1) * sngYYYMid * sngFullScale * dblExtDistScale)
                    Else
                        sngYPosiStart = sngYCentor - (2 * DistForm(gg, i) * sngYYYMid * sngFullScale)
                        sngYPosiEnd = sngYCentor - (2 * DistForm(gg, i + 1) * sngYYYMid * sngFullScale)
                    End If
                    g.DrawLine(pn3b, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                Next
            Next

        End If

        '===========================================================
        '時間変動波と分散を示す。
        '===========================================================
        If CheckBox3.Checked Or CheckBox17.Checked Then
            ' Each panel's wave is the source wave convolved with that panel's distribution, added
            ' into WaveData, which was cleared at the start. Results past the end of the axis are
            ' dropped.
            For g1 = 0 To iNoOfGraph - 1
                For l = 0 To iDistributionWidth + ((iDistributionWidth - 1) * intDistTimeLag * (g1 + 1)) - 1
                    '結果波
                    For j = 0 To iWaveTotalData - 1
                        If j + l < iWaveTotalData Then
                            WaveData(g1, j + l) += OrgWaveData(j) * DistForm(g1, l)
                        End If
                    Next

                    ' CheckBox18 redraws the partial result after each distribution sample l, so
                    ' the wave is shown building up, once per l.
                    If CheckBox18.Checked Then
                        sngYCentor = (g1 * (pixelYspace + pixelYDispHeight)) + pixelYspace + (pixelYDispHeight / 2)

                        sngXPosi = pixelXspace
                        sngYPosiStart = sngYCentor + 0.0
                        For j = 0 To (iWaveTotalData - 1)
                            sngXPosiNext = sngXPosi + sngPixelPerData
                            sngYPosiEnd = sngYCentor - (WaveData(g1, j) * pixelYDispHeight / 2)
                            g.DrawLine(pn2a, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                            sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                        Next
                    End If
                Next l
                '分散の描画
                '描画
                If CheckBox3.Checked Then
                    ' CheckBox3 draws the finished wave from the panel's left margin; each segment
                    ' advances one sample step from the previous point, starting on the centre
                    ' line.
                    sngYCentor = (g1 * (pixelYspace + pixelYDispHeight)) + pixelYspace + (pixelYDispHeight / 2)

                    sngXPosi = pixelXspace
                    sngYPosiStart = sngYCentor + 0.0
                    For j = 0 To (iWaveTotalData - 1)
                        sngXPosiNext = sngXPosi + sngPixelPerData
                        sngYPosiEnd = sngYCentor - (WaveData(g1, j) * pixelYDispHeight / 2)
                        g.DrawLine(pn2, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                        sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                    Next
                End If

                If CheckBox17.Checked Then
                    sngYCentor = (g1 * (pixelYspace + pixelYDispHeight)) + pixelYspace + (pixelYDispHeight / 2)

                    ' CheckBox17 draws the same wave shifted right by the panel's cumulative lag,
                    ' (g1 + 1) × lag wavelengths.
                    sngXPosi = CSng(((1 + g1) * intDistTimeLag * iDataNoInOneWave) * sngPixelPerData) + pixelXspace
                    sngYPosiStart = sngYCentor + 0.0
                    For j = 0 To (iWaveTotalData - 1)
                        sngXPosiNext = sngXPosi + sngPixelPerData
                        sngYPosiEnd = sngYCentor - (WaveData(g1, j) * pixelYDispHeight / 2)
                        g.DrawLine(pn2b, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                        sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                    Next
                End If
            Next g1
        End If

        '一次遅れフィルターをかけてみる  9 Jan 2014
        If CheckBox11.Checked Then
            '一時遅れ
            Dim sngTime As Single
            sngTime = CSng(Val(TextBox17.Text))
            Dim sngFDt As Single
            sngFDt = sngTime * iDataNoInOneWave
            ' A second first-order lag, applied to a copy of the source wave. Its time constant
            ' comes from TextBox17 in wavelengths and uses the same factor formula as above. A
            ' time of 0 makes the factor 1, so each pass only copies.
            sngFDt = 1 - Exp(-1 / sngFDt)

            '最初をもっていく。
            Array.Copy(OrgWaveData, WaveData1stTimeLagIn, iWaveTotalData)
            ' Passes add up across panels: panel g1 shows the wave after (g1 + 1) × lag filter
            ' passes, because WaveData1stTimeLagIn carries over from panel to panel.
            For g1 = 0 To iNoOfGraph - 1
                For l = 0 To intDistTimeLag - 1
                    WaveData1stTimeLagOut(0) = 0
                    For j = 1 To (iWaveTotalData - 1)
                        WaveData1stTimeLagOut(j) = WaveData1stTimeLagOut(j - 1) + ((WaveData1stTimeLagIn(j - 1) - WaveData1stTimeLagOut(j - 1)) * sngFDt)
                    Next
                    For j = 1 To (iWaveTotalData - 1)
                        ' Shifting the output one sample left cancels the recursion's one-sample
                        ' delay, so repeated passes do not drift; the freed last sample is set to
                        ' 0.
                        WaveData1stTimeLagIn(j - 1) = WaveData1stTimeLagOut(j)
                    Next
                    WaveData1stTimeLagIn(iWaveTotalData - 1) = 0
                Next l

                '次のDIstrubutionへ

                For j = 0 To (iWaveTotalData - 1)
                    ' The panel's filtered wave is kept in WaveData1stTimeLag and drawn around the
                    ' panel's centre line.
                    WaveData1stTimeLag(g1, j) = WaveData1stTimeLagIn(j)
                Next

                sngYCentor = (g1 * (pixelYspace + pixelYDispHeight)) + pixelYspace + (pixelYDispHeight / 2)

                sngXPosi = pixelXspace
                sngYPosiStart = sngYCentor + 0.0
                For j = 0 To (iWaveTotalData - 1)
                    sngXPosiNext = pixelXspace + (j * sngPixelPerData)
                    sngYPosiEnd = sngYCentor - (WaveData1stTimeLag(g1, j) * pixelYDispHeight / 2)
                    g.DrawLine(pn2bt, sngXPosi, sngYPosiStart, sngXPosiNext, sngYPosiEnd)
                    sngXPosi = sngXPosiNext : sngYPosiStart = sngYPosiEnd
                Next
            Next
        End If


        ' The bitmap is handed to the picture box as its image, so it is kept while the graphics
        ' object, font, brush and pens are released, and the image it replaces is released too.
        Dim picOld As Image = PictureBox1.Image
        PictureBox1.Image = pic
        If picOld IsNot Nothing Then picOld.Dispose()


        fnt.Dispose()
        g.Dispose()
        sb.Dispose() : pn0.Dispose() : pn0l.Dispose() : pn0dk.Dispose() : pn1.Dispose() : pn1a.Dispose() : pn1b.Dispose() : pn1c.Dispose() : pn1d.Dispose()
        pn2.Dispose() : pn2a.Dispose() : pn2b.Dispose() : pn2bt.Dispose() : pn3.Dispose() : pn3a.Dispose() : pn3b.Dispose() : pn4.Dispose()

        Cursor = Cursors.Default
    End Sub

End Class
