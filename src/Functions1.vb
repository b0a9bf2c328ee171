''' <summary>
''' Numeric helpers for a signal and statistics tool. Probability densities and counting functions
''' are built on shared factorial and combination routines. FuncGenerate fills a caller-owned array
''' with test waveforms, CalcMovingAverageFilter convolves one array into another, and DrawData
''' plots a window of an array on a PictureBox through a Graph object. The module keeps no state of
''' its own: each routine works only on its arguments and the arrays passed ByRef. Most of the
''' statistical functions return -1 instead of throwing when an argument is out of range, so callers
''' must test for that sentinel.
''' </summary>
Module Functions1
    ''' <summary>
    ''' Calculate 速度分布関数
    ''' </summary>
    ''' <param name="Type">Data Type("ONE" or "AVE")</param>
    ''' <param name="v">Velcity[m/s]</param>
    ''' <param name="m">Atom or Molecular Mass[kg]</param>
    ''' <param name="T">Temperature[K]</param>
    ''' <returns>Velocity Distribution</returns>
    Public Function VelocityDistribution(ByVal Type As String, ByVal v As Double, ByVal m As Double, ByVal T As Double) As Double
        Dim pi As Double = Math.PI
        Dim VD As Double = 0
        ' The type string is upper-cased first, so "one" and "Ave" also match. Any other string
        ' leaves VD at 0. 1.3806488E-23 is the Boltzmann constant in J/K.
        Select Case StrConv(Type, VbStrConv.Uppercase)
            Case "ONE"
                ' One-dimensional Maxwell–Boltzmann density for a single velocity component. It is
                ' symmetric in v, so negative velocities are valid input.
                VD = (m / (2 * pi * 1.3806488E-23 * T)) ^ 0.5 * Math.Exp(-m * v ^ 2 / (2 * 1.3806488E-23 * T))
            Case "AVE"
                ' Three-dimensional speed distribution: the one-component factor raised to the 3/2
                ' power, weighted by the spherical-shell area 4πv².
                VD = 4 * pi * v ^ 2 * (m / (2 * pi * 1.3806488E-23 * T)) ^ 1.5 * Math.Exp(-m * v ^ 2 / (2 * 1.3806488E-23 * T))
        End Select
        VelocityDistribution = VD
    End Function
    Public Function StandardDistribution(ByVal x As Double) As Double
        ' With mean 0 and sigma 1, x = 0 gives 1/√(2π) ≈ 0.3989.
        Return NormalDistribution(0, 1, x)
    End Function
    Public Function HypergeometricDistribution(ByVal N As Integer, ByVal K As Integer, ByVal m As Integer, ByVal j As Integer) As Double
        ' Non-positive counts or a negative j return -1, which no probability can equal.
        If N < 1 Or K < 1 Or m < 1 Or j < 0 Then
            Return -1
        ElseIf j > K Or j > m Or m - j > N - K Then
            ' An outcome that can't be drawn has probability 0.
            Return 0
        Else
            ' Ways to pick j of the K marked items times ways to pick the rest from the N−K
            ' others, over all m-item draws. For example, N=10, K=4, m=3, j=1 gives 4·15/120 =
            ' 0.5.
            Return Combination(K, j) * Combination(N - K, m - j) / Combination(N, m)
        End If
    End Function
    Public Function LogNormalDistribution(ByVal u As Double, ByVal x As Double, s As Double) As Double
        ' u and s are the mean and standard deviation of ln x. A negative x or non-positive s
        ' returns -1.
        If x < 0 Or s <= 0 Then
            Return -1
        ElseIf x = 0 Then
            ' At x = 0 the density's limit is 0, and Math.Log(0) is avoided.
            Return 0
        Else
            ' With u=0 and s=1, x=1 gives 1/√(2π) ≈ 0.3989, since ln 1 = 0.
            Return 1 / (Math.Sqrt(2 * Math.PI) * s * x) * Math.Exp(-1 * (Math.Log(x) - u) ^ 2 / (2 * s * s))
        End If
    End Function
    Public Function NormalDistribution(ByVal U As Double, ByVal s As Double, ByVal x As Double) As Double
        If s <= 0 Then
            ' A non-positive sigma returns -1. The formula divides by s, and -1 is never a valid
            ' density.
            Return -1
        Else
            Return 1 / Math.Sqrt(2 * Math.PI) / s * Math.Exp(-1 * (x - U) ^ 2 / 2 / s / s)
        End If
    End Function
    Public Function BinomialDistribution(ByVal N As Double, ByVal x As Double, ByVal p As Double) As Double
        ' The arguments are Doubles, but Combination treats x as a count. Out-of-range N, x or p
        ' returns -1.
        If N < 1 Or N < x Or x < 0 Or p > 1 Or p < 0 Then
            Return -1
        Else
            ' For N=4, x=2, p=0.5: C(4,2)=6, times 0.5²·0.5² = 0.375.
            Return Combination(N, x) * p ^ x * (1 - p) ^ (N - x)
        End If
    End Function
    Public Function PoisonDistribution(ByVal R As Double, ByVal x As Double) As Double
        If R < 0 Or x < 0 Then
            ' A negative rate or count returns -1.
            Return -1
        Else
            ' The loop bound in FactorialProduct converts x to Integer by rounding, so a fractional
            ' x is not floored as it is in Factorial.
            Return R ^ x * Math.Exp(-R) / FactorialProduct(x)
        End If
    End Function
    ''' <summary>
    ''' Stirling's approximation √(2πN)·(N/e)^N, usable for non-integer N. For N=5 it gives about
    ''' 118.02 against the exact 120.
    ''' </summary>
    Public Function Factoriala(ByVal N As Double) As Double
        Dim rtn As Double = 1
        If N < 0 Then
            rtn = -1
        Else
            rtn = Math.Sqrt(2 * Math.PI * N) * (N / Math.E) ^ N
        End If
        Return rtn
    End Function
    Public Function FactorialProduct(ByVal N As Double) As Double
        Dim rtn As Double = 1
        Dim j As Integer
        ' Multiplies 1·2·…·N. For N below 1 the loop does not run and the result is 1. Past 170
        ' the Double product becomes infinity.
        For j = 1 To N
            rtn *= j
        Next j
        Return rtn
    End Function
    Public Function Combination(ByVal N As Double, ByVal r As Double) As Double
        ' Invalid arguments return -1. HypergeometricDistribution's range checks keep it from ever
        ' passing such arguments.
        If N < r Or N < 0 Or r < 0 Then
            Return -1
        Else
            Dim rtn As Double = 1
            Dim i As Integer
            ' Builds the falling product N·(N−1)·…·(N−r+1) and then divides by r!, avoiding the
            ' large N! that Factorial would form. N is ByVal, so decrementing it does not touch
            ' the caller's value. For N=5, r=2: 5·4 = 20, then 20/1/2 = 10. r = 0 skips both loops
            ' and returns 1.
            For i = 0 To r - 1
                rtn *= N
                N -= 1
            Next i
            For i = 1 To r
                rtn /= i
            Next i
            Return rtn
        End If
    End Function
    Public Function Permutation(ByVal N As Double, ByVal r As Double) As Double
        If N < r Or N < 0 Or r < 0 Then
            Return -1
        Else
            ' N is a Double, so both calls go to the Double overload of Factorial, which floors
            ' its argument. For N=5, r=2: 120/6 = 20.
            Dim rtn As Double = Factorial(N) / Factorial(N - r)
            Return rtn
        End If
    End Function
    Public Function Factorial(ByVal aNumber As Double) As Double
        ' Flooring first makes 4.7 behave as 4, giving 24. A value that floors below zero returns
        ' -1.
        aNumber = Math.Floor(aNumber)
        If aNumber < 0 Then Return -1
        If aNumber = 0 Then
            Factorial = 1
        Else
            Dim rtn As Double = 1
            ' Multiplies down from aNumber to 1. Above 170 the Double result becomes infinity.
            Do While (aNumber > 0)
                rtn *= aNumber
                aNumber -= 1
            Loop
            Factorial = rtn
        End If
    End Function
    Public Function Factorial(ByVal aNumber As Integer) As Integer
        ' 12! = 479001600 is the largest factorial that fits in a 32-bit Integer; 13! = 6227020800
        ' does not, so larger inputs return -1. Integer arguments bind to this overload.
        If aNumber < 0 Or aNumber > 12 Then
            Return -1
        ElseIf aNumber = 0 Then
            Return 1
        Else
            Dim rtn As Integer = 1
            Do While (aNumber > 0)
                rtn *= aNumber
                aNumber -= 1
            Loop
            Return rtn
        End If
    End Function
    ''' <summary>
    ''' Maxwell分布[速度空間]を計算する
    ''' </summary>
    ''' <param name="v">速度[m/s]</param>
    ''' <param name="m">質量[kg]</param>
    ''' <param name="T">温度[K]</param>
    ''' <returns>n(v)[m^-3 (m/s)^-1]</returns>
    Public Function MaxwellDistribution(ByVal v As Double, ByVal m As Double, ByVal T As Double) As Double
        Dim rtn As Double
        Const pi As Double = Math.PI
        ' Same speed distribution as the "AVE" case of VelocityDistribution, but with
        ' 1.3806504E-23 for the Boltzmann constant. The two functions therefore differ slightly
        ' for identical inputs. There is no guard on T or m.
        rtn = 4 * pi * v ^ 2 * (m / 2 / pi / (1.3806504 * 10 ^ -23) / T) ^ 1.5 * Math.Exp(-m * v ^ 2 / 2 / (1.3806504 * 10 ^ -23) / T)
        Return rtn
    End Function
    ''' <summary>
    ''' 正規分布[x空間]を計算する
    ''' </summary>
    ''' <param name="x">関数変数</param>
    ''' <param name="m">平均</param>
    ''' <param name="t2">分散</param>
    ''' <returns>N(m,t2)(t2:分散)</returns>
    Public Function GaussDistribution(ByVal x As Double, ByVal m As Double, ByVal t2 As Double) As Double
        Dim rtn As Double
        ' t2 is the variance, not the standard deviation as in NormalDistribution.
        rtn = 1 / Math.Sqrt(2 * Math.PI * t2) * Math.Exp(-(x - m) ^ 2 / 2 / t2)
        Return rtn
    End Function
    ''' <summary>
    ''' Calc maximum and Minimum in the arrary of x
    ''' </summary>
    ''' <param name="x">数値配列x</param>
    ''' <param name="N">データ数</param>
    ''' <param name="max">x中の最大値</param>
    ''' <param name="min">xaの最小値</param>
    Public Sub calcMaxMin(ByRef x() As Double, ByVal N As Integer, ByRef max As Double, ByRef min As Double)
        Dim i As Integer
        ' Both results are seeded from x(0), so x needs at least one element. Only x(0) to x(N−1)
        ' are scanned, and N ≤ 1 returns x(0) for both.
        max = x(0)
        min = x(0)
        For i = 1 To N - 1
            If x(i) > max Then max = x(i)
            If x(i) < min Then min = x(i)
        Next i
    End Sub
    ''' <summary>
    ''' 正弦波を生成する
    ''' </summary>
    ''' <param name="f">周波数[サイクル/nサンプル]</param>
    ''' <param name="k">実数</param>
    ''' <param name="phi">位相[ラジアン]</param>
    ''' <param name="x">データ配列</param>
    Public Sub genSinWave(ByVal f As Double, ByVal k As Double, ByVal phi As Double, ByRef x() As Double, ByVal N As Short)
        Dim i As Short
        ' f is in cycles per N samples, so rad·i/N advances f full turns across the array.
        Dim rad As Double = 2 * Math.PI * f
        For i = 0 To N - 1
            ' Adds onto whatever x already holds, so several calls superpose waves. Sample i uses
            ' the angle of i−1: for f=1, N=4, phi=0, k=1, samples 0 to 3 receive −1, 0, 1, 0. The
            ' loop counter is a Short, which limits N to 32767.
            x(i) = x(i) + k * Math.Sin(rad * (i - 1) / N + phi)
        Next
    End Sub
    ''' <summary>
    ''' Draw x=f(t)
    ''' </summary>
    ''' <param name="pic">PictureBoxオブジェクト</param>
    ''' <param name="x">Data</param>
    ''' <param name="S">Start point of the data</param>
    ''' <param name="N">number of data</param>
    ''' <param name="M">間隔数</param>
    Public Sub DrawData(ByRef pic As System.Windows.Forms.PictureBox, _
                        ByRef x() As Double, ByVal S As Integer, ByVal N As Integer, _
                        ByVal M As Integer, ByVal cl As Color, _
                        ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String)
        Dim i As Integer
        ' The Graph spans 0 to N−1 horizontally and min to max vertically. Callers typically get
        ' min and max from calcMaxMin over the same window.
        Dim GId As Graph = New Graph(pic, 0, CSng(N - 1), min, max, 20, 20)
        ' The Integer assignment rounds, so M=100 gives tick marks every 25 samples. M of 2 or
        ' less rounds to 0, which breaks the tick loop.
        M = M / 4
        GId.Axis(0, N - 1, min, max, Color.DarkGray, 1, "T")
        For i = 0 To (N / M - 1)
            ' Each tick is a short vertical mark centred on y=0, spanning ±1/80 of the value
            ' range.
            GId.Line(i * M, -(max - min) / 80, i * M, (max - min) / 80, Color.Red, 1)
        Next
        ' The pen is placed at the first sample, then LineTo connects x(S) through x(S+N−1). x
        ' must therefore hold at least S+N elements.
        GId.PutAPoint(0, x(0 + S), cl, 1)
        For i = 0 To N - 1
            GId.LineTo(i, x(i + S), cl, 1)
        Next
        If (cl = Color.Orange) Then
            ' The label anchors at the top-right reference point (N−1, 0). Only orange traces use
            ' the larger last offset, 30, so their label lands apart from the others.
            GId.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 30)
        Else
            GId.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 15)
        End If
    End Sub
    ''' <summary>
    ''' Draw x=f(t)
    ''' </summary>
    ''' <param name="pic">PictureBoxオブジェクト</param>
    ''' <param name="x">Data</param>
    ''' <param name="S">Start point of the data</param>
    ''' <param name="N">number of data</param>
    ''' <param name="M">間隔数</param>
    Public Sub DrawData(ByRef pic As System.Windows.Forms.PictureBox, _
                        ByRef x() As Double, ByVal S As Integer, ByVal N As Integer, _
                        ByVal M As Integer, ByVal cl As Color, _
                        ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String, _
                        ByVal NS As Integer, ByVal NN As Integer, ByVal cnn As Color)
        Dim i As Integer
        ' Same plot as the first overload, except that ticks are coloured cnn and every NN-th
        ' tick, counted from sample NS, is drawn longer.
        Dim GId As Graph = New Graph(pic, 0, CSng(N - 1), min, max, 20, 20)
        M = M / 4
        GId.Axis(0, N - 1, min, max, Color.DarkGray, 1, "T")
        For i = 1 To (N / M - 1)
            ' For example, with a quarter spacing of 25, NS=0 and NN=100, the ticks at 25, 50 and
            ' 75 are short and the tick at 100 is long. NN = 0 makes Integer Mod throw
            ' DivideByZeroException.
            If (i * M - NS) Mod NN = 0 Then
                ' Long ticks span ±1/20 of the range; the short ones below span ±1/40.
                GId.Line(i * M, -(max - min) / 20, i * M, (max - min) / 20, cnn, 1)
            Else
                GId.Line(i * M, -(max - min) / 40, i * M, (max - min) / 40, cnn, 1)
            End If
        Next
        GId.PutAPoint(0, x(0 + S), cl, 1)
        For i = 0 To N - 1
            GId.LineTo(i, x(i + S), cl, 1)
        Next
        If (cl = Color.Orange) Then
            GId.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 30)
        Else
            GId.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 15)
        End If
    End Sub
    ''' <summary>
    ''' 関数生成
    ''' </summary>
    ''' <param name="sType">ノイズ種類,
    ''' "EXT" 外部入力データのセット,
    ''' "PINK" ピンクノイズ,
    ''' "WHITE"ホワイトノイズ,
    ''' "COS":単一サイクルcosパルス,
    ''' "SINS": 複合1単一サイクルsinパルス,
    ''' "SIN": 単一サイクルsinパルス,
    ''' "STEP": 一方向ステップパルス,
    ''' "SPIKE": 一方向スパイクパルス,
    ''' "SQUARE": 両方向矩形パルス,
    ''' "BURST": 単一サイクル正の矩形パルス,
    ''' "TRIANGLE": 単一サイクル三角波,
    ''' "BURSTPM":単一サイクル矩形パルス(0中心),
    ''' "EXP":正の指数関数波,
    ''' "EXPSIN": 正の指数関数包絡波正弦波,
    ''' "CHIRPSIN": 指数関数チャープsin,
    ''' "GAUSIANSIN": ガウス波正弦波</param>
    ''' <param name="maxdata">データ数</param>
    ''' <param name="Delay">データ開始点(スタート点はデータ配列の 0)</param>
    ''' <param name="NumberOfLamda">繰り返し回数(指数関数波の場合は最大値をとる定数)</param>
    ''' <param name="A">倍率</param>
    ''' <param name="B">位相</param>
    ''' <param name="C">未使用(定常)</param>
    ''' <param name="D">未使用(定常)</param>
    ''' <param name="x">出力データ配列</param>
    ''' <param name="M">波長の点数</param>
    ''' <param name="tr">ライズタイム(比)</param>
    ''' <param name="tf">フォールタイム(比)</param>
    Public Sub FuncGenerate(ByVal sType As String, _
                            ByVal maxdata As Double, _
                            ByVal Delay As Double, _
                            ByVal NumberOfLamda As Double, _
                            ByVal A As Double, _
                            ByVal B As Double, _
                            ByVal C As Double, _
                            ByVal D As Double, _
                            ByRef x() As Double, _
                            ByVal M As Double, _
                            ByVal tr As Double, _
                            ByVal tf As Double, _
                            ByVal Duty As Double, _
                            ByVal Asymm As Double, _
                            ByVal bUOShoot As Boolean)
        Dim r As Double
        Dim y As Double
        ' The overshoot length is 5% of a wavelength, floored: M=100 gives 5 samples. ShootS sets
        ' the rising-edge overshoot and ShootE the falling-edge one.
        Dim ShootS As Integer = Int(M * 0.05)
        Dim ShootE As Integer = Int(M * 0.05)
        Dim i As Integer
        Dim j As Integer
        Dim a1(0 To 16) As Double
        Dim b1(0 To 16) As Double
        ' Rise and fall times are given as fractions of a wavelength and converted to sample
        ' counts. For example, tr=0.1 and M=100 give MRTR=10.
        Dim MRTR As Integer = Int(tr * M)
        Dim MRTF As Integer = Int(tf * M)
        Dim DD As Integer = Delay
        Dim WaveLength As Double = NumberOfLamda
        ' WaveLength is just NumberOfLamda, so MW is NumberOfLamda squared and MS is
        ' NumberOfLamda·M. NumberOfLamda=3 with M=100 gives MS=300 and MW=9.
        Dim MW As Integer = WaveLength * NumberOfLamda
        Dim MS As Integer = WaveLength * M
        ' Only x(0) through x(DD) are cleared. Most cases add onto later samples, so any earlier
        ' contents of x beyond DD are superposed. x must reach index DD+MS−1, and index maxdata−1
        ' for STEP and SPIKE.
        For i = 0 To DD
            x(i) = 0
        Next i
        Select Case sType
            ' External data already in x is left as is; only the delay clearing and the Asymm
            ' scaling below apply.
            Case "EXT"

            Case "PINK"
                For j = 0 To 15
                    b1(j) = 0
                Next
                ' The 16 stage coefficients fall by a factor of 4 from 0.5 at stage 15:
                ' a1(14)=0.125, down to a1(0)=0.5·0.25^15.
                a1(15) = 0.5
                For j = 15 To 1 Step -1
                    a1(j - 1) = a1(j) * 0.25
                Next j
                y = 0
                ' Reseeding from the system timer makes each call produce a different noise
                ' record.
                Randomize()
                For i = 0 To MS - 1
                    r = 2 * Rnd() - 1
                    For j = 0 To 15
                        ' Each stage is a one-pole low-pass with coefficient a1(j) whose state
                        ' persists in b1(j) across samples. The running value r averages the input
                        ' with each stage's output, stacking progressively slower filters.
                        b1(j) = r * a1(j) + b1(j) * (1 - a1(j))
                        r = (r + b1(j)) * 0.5
                    Next
                    ' A final light smoothing: 75% of the new value plus 25% of the previous
                    ' output.
                    y = 0.75 * r + 0.25 * y
                    x(i + DD) = x(i + DD) + y
                Next i
            Case "WHITE"
                Randomize()
                For i = 0 To MS - 1
                    ' Adds uniform noise in [−0.5, 0.5).
                    x(i + DD) += Rnd() - 0.5
                Next i
            Case "COS"
                For i = 0 To MS - 1
                    ' The pulse ranges from 0 to −1: it is 0 where (i+B) is a multiple of M and −1
                    ' half a cycle later.
                    x(i + DD) = x(i + DD) - 0.5 + 0.5 * Math.Cos(((i + B) * 2 * Math.PI / M))
                Next i
            Case "P2EXPCOS"
                For i = 0 To MS - 1
                    ' i \ M is the whole-cycle index, so the 0.635 amplitude steps down by e^−A
                    ' once per cycle. With M=100, sample 250 is scaled by e^−2A.
                    x(i + DD) = (x(i + DD) - (0.5 - 0.5 * Math.Cos(((i + B) * 2 * Math.PI / M))) * 0.635 * Math.Exp(-A * (i \ M)))
                Next i
            Case "SINS"
                For i = 0 To MS - 1
                    ' Fundamental plus 0.7 of the third harmonic (6π/M) and 0.3 of the fourth
                    ' (8π/M). The fundamental and fourth harmonic are shifted by Delay/6 and
                    ' Delay/12 samples respectively.
                    x(i + DD) += (Math.Sin(((i + B + Delay / 6) * 2 * Math.PI / M)) +
                                  +0.7 * Math.Sin(((i + B) * 6 * Math.PI / M)) +
                                  +0.3 * Math.Sin(((i + B + Delay / 12) * 8 * Math.PI / M)))
                Next
            Case "SIN"
                For i = 0 To MS - 1
                    ' Subtracting makes the first half-cycle negative, with peak magnitude 0.5.
                    x(i + DD) = x(i + DD) - 0.5 * Math.Sin(((i + B) * 2 * Math.PI / M))
                Next i
            Case "P2EXPSIN"
                For i = 0 To MS - 1
                    ' Same stepwise per-cycle decay as P2EXPCOS, applied to a sine with amplitude
                    ' 0.635.
                    x(i + DD) = x(i + DD) - 0.635 * Math.Exp(-A * (i \ M)) * Math.Sin(((i + B) * 2 * Math.PI / M))
                Next i
            Case "STEP"
                ' Unlike the cyclic cases, STEP runs from DD to the end of the data, maxdata−1.
                For i = 0 To maxdata - 1 - DD
                    If bUOShoot Then
                        If MRTR = 0 Then
                            If i <= ShootS Then
                                x(i + DD) = x(i + DD) - 1 - 0.35
                            Else
                                x(i + DD) = x(i + DD) - 1
                            End If
                        Else
                            ' With overshoot, the ramp −i/MRTR continues past −1 up to
                            ' MRTR+ShootS/3, holds for the next third, then recovers linearly to
                            ' −1. For MRTR=10 and ShootS=5: sample 11 is −1.1, samples 12 and 13
                            ' copy −1.1, sample 14 is −1.1 and sample 15 is −1.
                            If i <= MRTR + ShootS / 3 Then       'Br
                                x(i + DD) = x(i + DD) - 1 * i / MRTR
                            ElseIf i <= MRTR + 2 * ShootS / 3 Then
                                ' This copies the previous sample rather than adding, so it
                                ' depends on the loop running in increasing order.
                                x(i + DD) = x(i + DD - 1)
                            ElseIf i <= MRTR + ShootS Then       'OS
                                x(i + DD) = x(i + DD) - (MRTR + ShootS / 2 - (i - MRTR - ShootS / 2)) / MRTR
                            Else
                                x(i + DD) = x(i + DD) - 1
                            End If
                            ' Clamps the overshoot to the same −1.35 floor used in the MRTR = 0
                            ' case.
                            If x(i + DD) < -1.35 Then x(i + DD) = -1.35
                        End If
                    Else
                        If MRTR <> 0 And i < MRTR Then
                            ' Without overshoot, the ramp reaches −0.5 at i = MRTR/2, and the step
                            ' stays at −1 from MRTR on.
                            x(i + DD) = x(i + DD) - (1 * i) / MRTR
                        End If
                        If i >= MRTR Then
                            x(i + DD) = x(i + DD) - 1
                        End If
                    End If
                Next i
            Case "SPIKE"
                For i = 0 To maxdata - 1 - DD
                    If bUOShoot Then
                        If MRTR = 0 Then
                            If i <= ShootS Then
                                x(i + DD) = x(i + DD) - 1 - 0.35
                            Else
                                ' After the edge the spike decays as e^(−A(i−MRTR)/M), dropping by
                                ' a factor e^−A per wavelength.
                                x(i + DD) = x(i + DD) - Math.Exp(-A * (i - MRTR) / M)
                            End If
                        Else
                            If i <= MRTR + ShootS / 3 Then       'Br
                                x(i + DD) = x(i + DD) - 1 * i / MRTR
                            ElseIf i <= MRTR + 2 * ShootS / 3 Then
                                x(i + DD) = x(i + DD - 1)
                            ElseIf i <= MRTR + ShootS Then       'OS
                                ' This segment runs from −1 − ShootS/(3·MRTR) back to −1, where it
                                ' joins the decay branch.
                                x(i + DD) = x(i + DD) - 1 - (MRTR + ShootS - i) / MRTR
                            Else
                                x(i + DD) = x(i + DD) - Math.Exp(-A * (i - MRTR) / M)
                            End If
                        End If
                    Else
                        If MRTR <> 0 And i < MRTR Then
                            x(i + DD) = x(i + DD) - (1 * i) / MRTR
                        End If
                        If i >= MRTR Then
                            x(i + DD) = x(i + DD) - Math.Exp(-A * (i - MRTR) / M)
                        End If
                    End If
                    ' Every sample is clamped, not only the overshoot segment.
                    If x(i + DD) < -1.35 Then x(i + DD) = -1.35
                Next i
            Case "SQUARE"
                ' The loop covers the high part of Int(Duty·M) samples plus the fall time and
                ' overshoot. Samples after that are left as they were.
                For i = 0 To Int(Duty * M) - 1 + MRTF + ShootS
                    If bUOShoot Then
                        'Square Pulse with Overshoot 
                        If MRTR = 0 Then
                            If i < ShootS Then
                                x(i + DD) = x(i + DD) - 1 - 0.35
                            End If
                            If i >= ShootS And i < Int(Duty * M) Then
                                x(i + DD) = x(i + DD) - 1
                            End If
                        Else
                            If i < MRTR + ShootS / 3 Then
                                x(i + DD) = x(i + DD) - 1 * i / MRTR
                            ElseIf i <= MRTR + 2 * ShootS / 3 Then
                                x(i + DD) = x(i + DD - 1)
                            ElseIf i < MRTR + ShootS Then
                                ' Recovers from the overshoot, reaching −1 at MRTR+ShootS.
                                x(i + DD) = x(i + DD) - (1 + (MRTR + ShootS - i) / MRTR)
                            ElseIf i < Int(Duty * M) Then
                                x(i + DD) = x(i + DD) - 1
                            End If
                        End If
                        If MRTF = 0 Then
                            If i >= Int(Duty * M) And i < Int(Duty * M) + ShootE Then
                                ' With an instant fall, the ShootE samples after the pulse get a
                                ' +0.35 undershoot above zero.
                                x(i + DD) = x(i + DD) + 0.35
                            End If
                        Else
                            If i >= Int(Duty * M) Then
                                If i < Int(Duty * M) + MRTF + ShootE / 3 Then      'BR
                                    ' The falling ramp starts at −1 and reaches 0 after MRTF
                                    ' samples, then continues past 0 into the undershoot. For
                                    ' Duty·M=50, MRTF=10: sample 55 gets −0.5.
                                    x(i + DD) = x(i + DD) + 1 * (i - Int(Duty * M) - MRTF) / MRTF
                                ElseIf i < Int(Duty * M) + MRTF + 2 * ShootE / 3 Then
                                    x(i + DD) = x(i + DD - 1)
                                ElseIf i < Int(Duty * M) + MRTF + ShootE Then
                                    x(i + DD) = x(i + DD) + (Int(Duty * M) + MRTF + ShootE - i) / MRTF
                                End If
                            End If
                        End If
                        ' Clamps keep the undershoot at or below +0.35 and the overshoot at or
                        ' above −1.35.
                        If x(i + DD) > 0.35 Then x(i + DD) = 0.35
                        If x(i + DD) < -1.35 Then x(i + DD) = -1.35
                    Else
                        ' Square Pulse without Overshoot
                        If MRTR <> 0 And i < MRTR Then
                            x(i + DD) = x(i + DD) - 1 * i / MRTR
                        End If
                        If i >= MRTR And i < Int(Duty * M) Then
                            x(i + DD) = x(i + DD) - 1
                        End If
                        If MRTF <> 0 And i >= Int(Duty * M) And i < Int(Duty * M) - 1 + MRTF Then
                            ' The fall ramps back toward 0 over MRTF samples. For Duty=0.5, M=100,
                            ' MRTF=10: sample 55 is −0.5 and the last written sample, 58, is −0.2.
                            x(i + DD) = x(i + DD) - 1 + (i - (Duty * M)) / MRTF
                        End If
                    End If
                Next i
            Case "BURST"
                For i = 0 To MS - 1
                    ' The first half of each cycle is pulled to −1 and the second half is left
                    ' unchanged. With M=100, samples 0–49 of each cycle are affected.
                    If i Mod M < M / 2 Then
                        x(i + DD) = x(i + DD) - 1
                    End If
                Next i
            Case "P2EXPBURST"
                For i = 0 To MS - 1
                    If i Mod M < M / 2 Then
                        x(i + DD) = x(i + DD) - 0.635 * Math.Exp(-A * (i \ M))
                    End If
                Next i
            Case "TRIANGLE"
                For i = 0 To MS - 1
                    ' Within each cycle, shifted by B, the wave falls linearly from 0 to −1 over
                    ' Duty·M samples, then climbs back to 0. For M=100 and Duty=0.25: position 10
                    ' gives −0.4, position 25 gives −1, and position 62.5 gives −0.5.
                    If (i + B) Mod M < M * Duty Then
                        x(i + DD) = x(i + DD) - ((i + B) Mod M) / (M * Duty)
                    Else
                        x(i + DD) = x(i + DD) - 1 + (((i + B) Mod M) - M * Duty) / (M * (1 - Duty))
                    End If
                Next i
            Case "BURSTPM"
                For i = 0 To MS - 1
                    ' A zero-centred square wave, −0.5 for the first half-cycle and +0.5 for the
                    ' second.
                    If (i + B) Mod M < M / 2 Then
                        x(i + DD) = x(i + DD) - 0.5
                    Else
                        x(i + DD) = x(i + DD) + 0.5
                    End If
                Next i
            Case "P2EXTBURSTPM"
                For i = 0 To MS - 1
                    If (i + B) Mod M < M / 2 Then
                        ' The same square wave with amplitude 0.318, stepping down by e^−A once
                        ' per cycle.
                        x(i + DD) = x(i + DD) - 0.318 * Math.Exp(-A * (i \ M))
                    Else
                        x(i + DD) = x(i + DD) + 0.318 * Math.Exp(-A * (i \ M))
                    End If
                Next i
            Case "EXP"
                ' The loop writes x(DD) through x(MW + DD - 1).
                For i = 0 To MW - 1
                    ' Starts at 1 and falls by e^−A every M samples. The Asymm loop below spans MS
                    ' samples, not MW.
                    x(i + DD) = x(i + DD) + Math.Exp(-A * (i) / M)
                Next i
            ' EXPSIN
            '    A:減衰係数
            '    B:位相
            Case "EXPSIN"
                For i = 0 To MS - 1
                    ' Unlike the P2 variants, the decay here is continuous per sample, not stepped
                    ' per cycle.
                    x(i + DD) = x(i + DD) - 0.635 * Math.Exp(-A * (i) / M) * Math.Sin(2 * Math.PI * (i + B) / M)
                Next i
            ' CHIRPSIN
            '   A:チャープ(周波数変調)係数
            '   B:位相
            Case "CHIRPSIN"
                For i = 0 To MS - 1
                    ' The phase (i+B)/M is scaled by e^(A/100·(i−¾MS)). This factor is 1 at three
                    ' quarters of the span, for example at i=300 when MS=400, and smaller before
                    ' that point when A > 0.
                    x(i + DD) = x(i + DD) - 0.5 * Math.Sin(2 * Math.PI * ((i + B) / M * Math.Exp(A / 100 * (i - MS * 3 / 4))))
                Next i
            Case "CHIRPSQR"
                For i = 0 To MS - 1
                    y = Math.Sin(2 * Math.PI * ((i + B) / M * Math.Exp(A / 100 * (i - MS * 3 / 4))))
                    ' Overwrites rather than adds: samples where the chirped sine is positive
                    ' become −1, and the others keep their earlier value.
                    If y > 0 Then x(i + DD) = -1
                Next i
            Case "GAUSIANSIN"
                For i = 0 To MS - 1
                    ' The Gaussian envelope is centred at MS/2 and falls to e^−1 when |i − MS/2| =
                    ' M/A.
                    x(i + DD) = x(i + DD) - 0.505 * Math.Exp(-(A / M * (i - MS / 2)) ^ 2) * Math.Sin(2 * Math.PI * (i + B) / M)
                Next i
        End Select
        ' Asymmetry scales positive samples by 1+Asymm and all others by 1−Asymm. With Asymm=0.1,
        ' −1 becomes −0.9 and 0.35 becomes 0.385, while zeros stay zero. Only x(DD) to x(DD+MS−1)
        ' are scaled.
        For i = 0 To MS - 1
            If x(i + DD) > 0 Then
                x(i + DD) *= (1 + Asymm)
            Else
                x(i + DD) *= (1 - Asymm)
            End If
        Next i
    End Sub
    Public Sub CalcMovingAverageFilter(ByVal s As String, ByVal M As Integer, ByVal N As Integer, ByVal DW As Integer, _
                                ByRef x() As Double, ByRef y() As Double)
        ' Weight RCW(DW+j) applies to neighbour offset j, from −DW to DW. The array has one more
        ' slot than the kernel needs.
        Dim RCW(0 To 2 * DW + 1) As Double
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Sum As Double
        Dim MN As Integer
        '---------------------------------------------------------------
        ' フィルタの種類
        '     Retangular Average
        '        Type = "RECT", DW[%]固定
        '     Savitzky-Golay
        '        Type = "SAVGO", DW[%]固定
        '     Recursive
        '        Type = "RC", DW[ms]可変
        '     Betty's Integrator
        '        Type = "INTEG" , DW[%]固定
        '---------------------------------------------------------------
        If s = "RECT" Then
            For j = -DW To DW
                ' The 2·DW+1 weights sum to 1. DW = 0 divides by zero in INTEG.
                RCW(DW + j) = 1 / (2 * DW + 1)
            Next j
        ElseIf s = "SAVGO" Then
            ' Quadratic Savitzky–Golay smoothing weights. For DW=2, fAve is 35 and the weights are
            ' −3, 12, 17, 12, −3 over 35, summing to 1.
            Dim fAve As Double = (4 * DW ^ 2 - 1) * (2 * DW + 3) / 3
            For j = -DW To DW
                RCW(DW + j) = (3 * DW * (DW + 1) - 1 - 5 * (j ^ 2)) / fAve
            Next j
        ElseIf s = "RC" Then
            For j = -DW To 0
                ' A one-sided exponential kernel: only current and past samples (j ≤ 0) carry
                ' weight. The weights are not normalised; for DW=10 they sum to about 10.17, which
                ' scales the output.
                RCW(DW + j) = Math.Exp(0.0159 * j)
            Next j
            For j = 1 To DW
                RCW(DW + j) = 0
            Next j
        ElseIf s = "INTEG" Then
            For j = -DW To DW
                ' The weights run from −1 to +1 and sum to zero, so a constant input gives 0 away
                ' from the edges.
                RCW(DW + j) = j / DW
            Next j
        End If
        ' The M·N samples are filtered; x and y must both hold at least that many.
        MN = M * N
        For i = 0 To MN - 1
            Sum = 0
            For j = -DW To DW
                k = j + i
                ' Neighbours outside the data are skipped without renormalising. For RECT with
                ' DW=2, the first output for a constant input of 1 is only 0.6. An unrecognised
                ' filter type leaves all weights 0, so every output is 0.
                If (k >= 0 And k < MN) Then
                    Sum += x(k) * RCW(j + DW)
                End If
            Next j
            y(i) = Sum
        Next i
    End Sub
End Module
