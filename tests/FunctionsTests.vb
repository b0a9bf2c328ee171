''' <summary>
''' Calls the shared routines of Functions1 and Module1 directly. Most inputs are constant, ramp or
''' sine, so the result is known by hand, and most values are compared to nine decimals. Only the
''' drawing test needs Ui.Run.
''' </summary>
Public Class FunctionsTests
    <Fact>
    Public Sub DrawDataPlotsTheArrayInItsColour()
        Ui.Run(Sub()
                   Dim pic As New PictureBox With {.Width = 300, .Height = 200}
                   Dim x(99) As Double
                   For i = 0 To 99
                       x(i) = Math.Sin(i / 10)
                   Next
                   ' Draws 100 sine samples into a bare 300 by 200 box. More than 150 red pixels
                   ' means a curve, not scattered points.
                   Functions1.DrawData(pic, x, 0, 100, 20, Color.Red, 1, -1, "sin")
                   Dim red = Ui.Count(pic.Image, Function(c) c.ToArgb = Color.Red.ToArgb)
                   Assert.True(red > 150, red.ToString)
                   ' The curve reaches the top margin at its maximum.
                   Assert.True(Ui.Count(pic.Image, Function(c) c.ToArgb = Color.DarkGray.ToArgb) > 100)
               End Sub)
    End Sub

    <Fact>
    Public Sub DistributionsGiveZeroForOutcomesThatCantBeDrawnAndTakeRatesBelowOne()
        ' 2 of the 2 marked among 5, drawing 3: C(2,2)·C(3,1)/C(5,3) = 0.3.
        Assert.Equal(0.3, Functions1.HypergeometricDistribution(5, 2, 3, 2), 9)
        ' Drawing 3 of the marked is impossible when only 2 are marked, so the result is 0.
        Assert.Equal(0.0, Functions1.HypergeometricDistribution(5, 2, 3, 3))
        ' With 4 of 5 marked, drawing none of them would need 3 unmarked, but only 1 exists, so
        ' the result is 0.
        Assert.Equal(0.0, Functions1.HypergeometricDistribution(5, 4, 3, 0))
        ' The Poisson value at 1 with mean 0.5 is 0.5^1·e^−0.5 / 1!.
        Assert.Equal(0.5 * Math.Exp(-0.5), Functions1.PoisonDistribution(0.5, 1), 9)
    End Sub

    <Fact>
    Public Sub SmoothingKeepsAConstantLevel()
        Dim x(19) As Double, y(19) As Double
        For i = 0 To 19
            x(i) = 3
        Next
        For Each kind In {"RECT", "SAVGO"}
            ' Index 10 lies away from both ends of the 20 samples.
            Functions1.CalcMovingAverageFilter(kind, 4, 5, 2, x, y)
            Assert.Equal(3.0, y(10), 9)
        Next
        ' FIR with uniform taps averages.
        Module1.CalcFIRfilter(4, 19, 0, x, {1.0, 1.0, 1.0, 1.0})
        Assert.Equal(3.0, x(10), 9)
    End Sub

    <Fact>
    Public Sub HighPassAndDerivativeFollowTheirInput()
        ' The CR high-pass lets a constant decay to zero.
        Dim x(49) As Double, y(49) As Double
        For i = 0 To 49
            x(i) = 1
        Next
        Module1.CalcCRfilter(0.5, 50, x, y)
        ' After 50 samples, a constant input has decayed to zero within nine decimals.
        Assert.Equal(0.0, y(49), 9)
        ' The smoothed derivative of a ramp is its slope.
        Dim d(19) As Double
        For i = 0 To 19
            d(i) = i
        Next
        ' d(i) = i gives a slope of 1, and the filter writes its result back into d.
        Module1.CalcDIFFfilter(2, 20, 10, d)
        Assert.Equal(1.0, d(10), 9)
    End Sub

    <Fact>
    Public Sub MathHelpersGiveTheTextbookValues()
        Assert.Equal(Math.PI / 4, Module1.Arccotan(1), 9)
        Assert.Equal(Math.PI / 3, Module1.Arcsec(2), 9)
        ' arcsec(2) is arccos(1/2) = π/3, and arccosec(2) is arcsin(1/2) = π/6.
        Assert.Equal(Math.PI / 6, Module1.Arccosec(2), 9)
        ' Variance 4: 1 / Sqrt(8π) at the mean.
        Assert.Equal(1 / Math.Sqrt(8 * Math.PI), Module1.GaussDistribution(0, 0, 4), 9)
        ' The well is -e deep at 2^(1/6)·r0, where the force is zero.
        Assert.Equal(-1.0, CDbl(Module1.R_J_Potential(2 ^ (1 / 6), 1, 1)), 9)
        Assert.Equal(5000.0, Val(Module1.ConvertMetricPrefix("5km")))
        Assert.Equal(10000000.0, Val(Module1.ConvertMetricPrefix("10MHz")))
        ' "da" must be read as ten, giving 30, not "d" as a tenth, which would give 0.3.
        Assert.Equal(30.0, Val(Module1.ConvertMetricPrefix("3dam")))
    End Sub
End Class
