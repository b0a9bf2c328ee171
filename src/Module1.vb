''' <summary>
''' Shared helpers and the start-up entry point for a Windows Forms program. The helpers cover
''' colour and string conversion, metric-prefix and one-operator arithmetic on typed text, in-place
''' filters over sample arrays, key and mouse-wheel stepping of numeric text, E-series rounding,
''' machine information, and math and statistics functions. main sets AccessCode from sLicenseType.
''' It then either spends a run counter kept in Last.DDL or calls CheckLicense, whose return code
''' decides whether Form1 or LicMngr is run. CheckLicense reads license.lic, reverses its character
''' shift and splits the fields on "|". It then checks user, machine, dates, remaining runs and MAC
''' addresses, and rewrites the file with one run fewer and a new random shift key. The module-level
''' flags isDebug and isTestMsgBox are read by both main and CheckLicense and change which branches
''' run and how many message boxes appear.
''' </summary>
Module Module1
    Public Const MeCopyright As String = " (C)Example Works Co.,Ltd."
    Public Const MeText As String = "音速分散減衰" & MeCopyright
    ''' <summary>
    ''' main maps "AuthLicense", "JpLicense", "EnLicense" and "FreeLicense" to an access code.
    ''' CheckLicense uses "FreeLicense" to look for license.lic on the desktop only.
    ''' </summary>
    Public sLicenseType As String = "FreeLicense"  'Defined Free or Commmercial
    ''' <summary>
    ''' When True, CheckLicense shows a message box at almost every step of reading, checking and
    ''' rewriting the license.
    ''' </summary>
    Public isTestMsgBox As Boolean = False  'Display Test Message Box
    ''' <summary>
    ''' When True, main skips the Last.DDL counter and asks through message boxes before starting
    ''' Form1, and CheckLicense writes its failure text into LicMngr.TextBox1.
    ''' </summary>
    Public isDebug As Boolean = True
    Public AccessCodeAuthorize As String = "a"
    Public AccessCodeFree As String = "f"
    ''' <summary>
    ''' Keeps "c" when sLicenseType matches none of the four names that main tests.
    ''' </summary>
    Public AccessCode As String = "c"
    Public AccessCodeJapanese As String = "j"
    Public AccessCodeEnglish As String = "e"

    ''' <summary>
    ''' Counts non-overlapping matches from the length that Replace removes, divided by the length
    ''' of c. For s = "a:b:c" and c = ":", this gives (5 - 3) / 1 = 2.
    ''' </summary>
    Public Function CountChar(ByVal s As String, c As String) As Integer
        Return (s.Length - s.Replace(c, "").Length) / c.Length
    End Function

    ''' <summary>
    ''' Writes each ARGB byte as three zero-padded digits joined by "|", so opaque red gives
    ''' "255|255|000|000". This fixed 15-character layout is what StringToColor reads back.
    ''' </summary>
    Public Function ColortoString(ByVal C As Color) As String
        Dim a As Byte = C.A
        Dim r As Byte = C.R
        Dim g As Byte = C.G
        Dim b As Byte = C.B
        Return Format(a, "000") & "|" & Format(r, "000") & "|" & Format(g, "000") & "|" & Format(b, "000")
    End Function

    ''' <summary>
    ''' Same layout as the function overload, returned through the ByRef argument.
    ''' </summary>
    Public Sub ColortoString(ByVal C As Color, ByRef s As String)
        Dim a As Byte = C.A
        Dim r As Byte = C.R
        Dim g As Byte = C.G
        Dim b As Byte = C.B
        s = Format(a, "000") & "|" & Format(r, "000") & "|" & Format(g, "000") & "|" & Format(b, "000")
    End Sub

    ''' <summary>
    ''' Reads three characters at positions 1, 5, 9 and 13, so it relies on the ColortoString
    ''' layout. Non-digits give 0 through Val, and a number above 255 overflows the Byte assignment.
    ''' </summary>
    Public Sub StringToColor(ByVal s As String, ByRef C As Color)
        Dim a, r, g, b As Byte
        a = Val(Mid(s, 1, 3))
        r = Val(Mid(s, 5, 3))
        g = Val(Mid(s, 9, 3))
        b = Val(Mid(s, 13, 3))
        C = Color.FromArgb(a, r, g, b)
    End Sub

    ''' <summary>
    ''' Splits at the first colon only: n = 1 gives the text before it and n = 2 the rest, so
    ''' "a:b:c" with n = 2 gives "b:c". Any other n, or no colon, returns s whole.
    ''' </summary>
    Public Function CutColumn(ByVal s As String, ByVal n As Integer) As String
        Dim s1 As String
        Dim s2 As String

        If InStr(s, ":") = 0 Then Return s
        s1 = Mid(s, 1, InStr(s, ":") - 1)
        s2 = Mid(s, InStr(s, ":") + 1)

        If n = 1 Then Return s1
        If n = 2 Then Return s2
        Return s
    End Function

    ''' <summary>
    ''' Scales the leading number by the prefix letter that follows it; Val stops at the unit
    ''' letters, so they are ignored. For "4.7k", sP is "k", k is 1000 and the number is 4.7, giving
    ''' Str(4700). Because of Str, positive results carry a leading space (" 4700").
    ''' </summary>
    Public Function ConvertMetricPrefix(ByVal s As String) As String
        'n μm mm cm dm
        'mg,μg,ng,pg
        'aF,fF,pF,nF,μF,mF
        'km,hm,dam,m,dm,cm,mm,um,nm,pm,fm,am
        'dB mcd
        'kW,MW,mW
        'ksec,dsec,Msec,μsec,nsec,msec,sec
        'GHz,M Hz,kHz,Hz
        'kΩ,mΩ
        'mV,μV
        'dBm,dBu,dBV,dBf
        'dBv,dBa,dBi,dBw
        Dim k As Double
        ' s1 is a String, but every prefix branch assigns it the Double from Val, so only the Else
        ' branch can leave non-numeric text in it. Because digits, sign and point can't be
        ' letters, the first match of the prefix letter in s is the same character that sP starts
        ' with.
        Dim s1 As String

        ' The prefix is the first character after the number, so a unit's letters (the m of km,
        ' the z of Hz) are not taken for one, and da is tried before d.
        Dim sP As String = s.TrimStart("0123456789.+- ".ToCharArray())
        'm,μ,n,p,f,a,z,y 
        If InStr(sP, "da") = 1 Then
            k = 10 : s1 = Val(Mid(s, 1, InStr(s, "da") - 1)) 'da
        ElseIf InStr(sP, "d") = 1 Then
            k = 0.1 : s1 = Val(Mid(s, 1, InStr(s, "d") - 1))
        ElseIf InStr(sP, "c") = 1 Then
            k = 0.01 : s1 = Val(Mid(s, 1, InStr(s, "c") - 1))
        ElseIf InStr(sP, "m") = 1 Then
            k = 0.001 : s1 = Val(Mid(s, 1, InStr(s, "m") - 1)) 'm
        ElseIf InStr(sP, "μ") = 1 Then
            k = 0.000001 : s1 = Val(Mid(s, 1, InStr(s, "μ") - 1)) 'μ
        ElseIf InStr(sP, "u") = 1 Then
            k = 0.000001 : s1 = Val(Mid(s, 1, InStr(s, "u") - 1)) 'u
        ElseIf InStr(sP, "n") = 1 Then
            k = 0.000000001 : s1 = Val(Mid(s, 1, InStr(s, "n") - 1)) 'Nano
        ElseIf InStr(sP, "p") = 1 Then
            k = 0.000000000001 : s1 = Val(Mid(s, 1, InStr(s, "p") - 1)) 'Pico
        ElseIf InStr(sP, "f") = 1 Then
            k = 0.000000000000001 : s1 = Val(Mid(s, 1, InStr(s, "f") - 1)) 'Femto
        ElseIf InStr(sP, "a") = 1 Then
            k = 0.000000000000000001 : s1 = Val(Mid(s, 1, InStr(s, "a") - 1)) 'Atto
        ElseIf InStr(sP, "z") = 1 Then
            k = 0.000000000000000000001 : s1 = Val(Mid(s, 1, InStr(s, "z") - 1)) 'Zepto
        ElseIf InStr(sP, "y") = 1 Then
            k = 0.000000000000000000000001 : s1 = Val(Mid(s, 1, InStr(s, "y") - 1)) 'Yocto

            'm,μ,n,p,f,a,z,y 
        ElseIf InStr(sP, "h") = 1 Then
            k = 100 : s1 = Val(Mid(s, 1, InStr(s, "h") - 1)) 'Hect or Hemi
        ElseIf InStr(sP, "k") = 1 Then
            k = 1000 : s1 = Val(Mid(s, 1, InStr(s, "k") - 1)) 'Kilo
        ElseIf InStr(sP, "M") = 1 Then
            k = 1000000 : s1 = Val(Mid(s, 1, InStr(s, "M") - 1)) 'Mega
        ElseIf InStr(sP, "G") = 1 Then
            k = 1000000000 : s1 = Val(Mid(s, 1, InStr(s, "G") - 1)) 'Giga
        ElseIf InStr(sP, "T") = 1 Then
            k = 1000000000000 : s1 = Val(Mid(s, 1, InStr(s, "T") - 1)) 'Tera
        ElseIf InStr(sP, "P") = 1 Then
            k = 1000000000000000 : s1 = Val(Mid(s, 1, InStr(s, "P") - 1)) 'Peta
        ElseIf InStr(sP, "E") = 1 Then
            k = 1000000000000000000 : s1 = Val(Mid(s, 1, InStr(s, "E") - 1)) 'Exa
        ElseIf InStr(sP, "Z") = 1 Then
            ' Zetta and Yotta are written as Double literals because the whole-number form would
            ' exceed the Long range.
            k = 1.0E+21 : s1 = Val(Mid(s, 1, InStr(s, "Z") - 1)) 'Zetta
        ElseIf InStr(sP, "Y") = 1 Then
            k = 1.0E+24 : s1 = Val(Mid(s, 1, InStr(s, "Y") - 1)) 'Yotta
        Else : k = 1 : s1 = s
        End If
        ' Text with no recognised prefix and no number, such as "V", reaches here unchanged and is
        ' returned as given.
        If IsNumeric(s1) Then Return Str(k * Val(s1))
        Return s
    End Function
    ''' <summary>
    ''' Applies only the first operator found, testing in the order + - * /, and converts each side
    ''' with ConvertMetricPrefix. "1k+500" becomes " 1000" and " 500", then Str(1500). Text with no
    ''' operator is returned without prefix conversion.
    ''' </summary>
    Public Function ArithmeticCalString(ByVal s As String) As String
        Dim s1, s2, s3 As String

        ' Only one split is made, so "1+2*3" splits at "+". Its right side "2*3" is not numeric,
        ' so the whole string goes to ConvertMetricPrefix and comes back unchanged as "1+2*3".
        If InStr(s, "+") > 0 Then
            s1 = ConvertMetricPrefix(Mid(s, 1, InStr(s, "+") - 1))
            s2 = ConvertMetricPrefix(Mid(s, InStr(s, "+") + 1))
            If IsNumeric(s1) And IsNumeric(s2) Then
                s3 = Str(Val(s1) + Val(s2))
            Else
                s3 = ConvertMetricPrefix(s)
            End If

        ElseIf InStr(s, "-") > 0 Then
            s1 = ConvertMetricPrefix(Mid(s, 1, InStr(s, "-") - 1))
            s2 = ConvertMetricPrefix(Mid(s, InStr(s, "-") + 1))
            If IsNumeric(s1) And IsNumeric(s2) Then
                s3 = Str(Val(s1) - Val(s2))
            Else
                s3 = ConvertMetricPrefix(s)
            End If

        ElseIf InStr(s, "*") > 0 Then
            s1 = ConvertMetricPrefix(Mid(s, 1, InStr(s, "*") - 1))
            s2 = ConvertMetricPrefix(Mid(s, InStr(s, "*") + 1))
            If IsNumeric(s1) And IsNumeric(s2) Then
                s3 = Str(Val(s1) * Val(s2))
            Else
                s3 = ConvertMetricPrefix(s)
            End If

        ElseIf InStr(s, "/") > 0 Then
            s1 = ConvertMetricPrefix(Mid(s, 1, InStr(s, "/") - 1))
            s2 = ConvertMetricPrefix(Mid(s, InStr(s, "/") + 1))
            ' The zero check keeps the divisor out of the division. "5/0" falls through to
            ' ConvertMetricPrefix, which returns "5/0" as typed.
            If IsNumeric(s1) And IsNumeric(s2) And (Val(s2) <> 0) Then
                s3 = Str(Val(s1) / Val(s2))
            Else
                s3 = ConvertMetricPrefix(s)
            End If
        Else
            s3 = s

        End If
        Return s3
    End Function

    'フィルター関数　、n=次数
    Public Sub CalcRCfilter(ByVal RCfactor As Double, ByVal iDataNo As Integer, ByRef x() As Double, ByRef y() As Double)
        'RCfactor  exp(-deltaT/RC) =exp(-1/deitaT*f) 
        Dim i As Long
        ' First-order low-pass: each output mixes the previous output with the new input by
        ' RCfactor. Seeding y(0) with x(0) avoids a start-up step. With RCfactor 0.5 and x =
        ' 0,1,1, y becomes 0, 0.5, 0.75. Both arrays need at least iDataNo elements, and at least
        ' one even when iDataNo is 0.
        y(0) = x(0)
        For i = 1 To iDataNo - 1
            y(i) = RCfactor * y(i - 1) + (1 - RCfactor) * x(i)
        Next
    End Sub


    'フィルター関数　、n=次数
    Public Sub CalcCRfilter(ByVal RCfactor As Double, ByVal iDataNo As Integer, ByRef x() As Double, ByRef y() As Double)
        ' RCfactor ;exp(-deltaT/RC)=exp(-1/deltaT*f)
        Dim i As Long
        ' The update simplifies to y(i) = RCfactor * (y(i-1) + x(i) - x(i-1)), a first-order
        ' high-pass. With RCfactor 0.5 and x = 0,1,1, y becomes 0, 0.5, 0.25. A constant input
        ' 2,2,2 decays as 2, 1, 0.5 because y(0) starts at x(0).
        y(0) = x(0)    'x[i]は入力データ,y[i]は出力結果
        For i = 1 To iDataNo - 1
            y(i) = x(i) - RCfactor * (x(i - 1) - y(i - 1)) - (1 - RCfactor) * x(i)
        Next
    End Sub

    'フィルター関数　、n=次数
    Public Sub CalcFIRfilter(ByVal RCfactor As Integer, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, ByRef Data() As Double, ByVal h() As Double)
        Dim y As Double
        Dim i As Long, j As Long, k As Long
        Dim SumN As Double
        ' RCfactor is the tap count here, and h must hold that many weights. Dividing by their sum
        ' gives unit gain for a constant signal. A sum of zero makes every output an infinity or
        ' NaN.
        For i = 0 To RCfactor - 1
            SumN += h(i)
        Next i
        ' Runs from the top index down so that each sum reads only Data(i - j) values that are not
        ' yet overwritten. This needs iWaveLength + 1 elements. Samples before index 0 are skipped
        ' but the divisor stays SumN. With h = {1,1} and Data = 2,4,6, the result is 5, 3, 1.
        For i = iWaveLength To 0 Step -1
            y = 0
            For j = 0 To RCfactor - 1
                k = i - j
                If k >= 0 Then
                    y = y + Data(k) * h(j)
                End If
            Next j

            Data(i) = y / SumN
        Next i
    End Sub

    'フィルター関数　、差分計算
    Public Sub CalcDIFFfilter(ByVal Avefactor As Integer, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, ByRef Data() As Double)
        Dim i As Integer, k As Integer
        Dim Dy As Single

        ' Backward difference in place, walked downward so Data(i - 1) is still raw when used, and
        ' scaled by iWaveResolution / 10. With resolution 10, Data = 1,3,6 becomes 0, 2, 3.
        For i = iWaveLength - 1 To 1 Step -1
            Data(i) = iWaveResolution / 10.0F * (Data(i) - Data(i - 1))
        Next i
        Data(0) = 0

        ' Moving average over the Avefactor points ending at i. Walking downward keeps the lower
        ' points unsmoothed while they are read. Indices above iWaveLength - Avefactor keep the
        ' plain differences. Dy is Single, so each average is rounded to single precision before
        ' it goes back into the Double array.
        If Avefactor > 0 Then
            For i = iWaveLength - Avefactor To Avefactor Step -1
                Dy = 0
                For k = 0 To Avefactor - 1
                    Dy += Data(i - k)
                Next k
                Data(i) = Dy / Avefactor
            Next i

            ' The first Avefactor - 1 points average the shorter run Data(0..i) but still divide
            ' by Avefactor. With Avefactor 2, Data(1) becomes (Data(1) + 0) / 2.
            For i = Avefactor - 1 To 1 Step -1
                Dy = 0
                For k = i To 0 Step -1
                    Dy = Dy + Data(k)
                Next k
                Data(i) = Dy / Avefactor
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Busy-waits on DateAndTime.Timer, the seconds since midnight, and pumps DoEvents so the form
    ''' keeps repainting. Other event handlers can therefore run during the delay.
    ''' </summary>
    Public Sub Delay_s(ByVal DelayTime As Double)
        Dim r1 As Double
        Dim r2 As Double

        r1 = DateAndTime.Timer
        r2 = r1 + DelayTime
        ' When the end time passes midnight, the code waits first for Timer to wrap below the
        ' start, then for the wrapped target. Starting at 86399 with a 3-second delay gives a
        ' target of 86402, which becomes 2 after the wrap.
        If r2 > 86400 Then  '一日を越える
            r2 -= 86400
            Do While DateAndTime.Timer > r1
                System.Windows.Forms.Application.DoEvents()
            Loop
            Do While r2 > DateAndTime.Timer
                System.Windows.Forms.Application.DoEvents()
            Loop
        Else
            r2 = r1 + DelayTime
            Do While r2 > DateAndTime.Timer
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the access code is fixed before any form runs, and each branch ends in a
    ''' blocking Application.Run.
    ''' </summary>
    Sub main(ByVal cmdArgs() As String)
        Dim lLic As Integer

        If sLicenseType = "AuthLicense" Then AccessCode = AccessCodeAuthorize
        If sLicenseType = "JpLicense" Then AccessCode = AccessCodeJapanese
        If sLicenseType = "EnLicense" Then AccessCode = AccessCodeEnglish
        If sLicenseType = "FreeLicense" Then
            AccessCode = AccessCodeFree
            MsgBox(sLicenseType & " " & "フリー", vbOKOnly, "情報")
        End If

        ' Outside debug, a Last.DDL file in the current directory replaces the license check with
        ' a run counter.
        If isDebug = False Then
            Dim appFolder As String = Environment.CurrentDirectory.ToString                          'Get the Installed Directory
            Dim dFile = appFolder & "\Last.DDL"

            'デバッグモードではLASTは無効
            If System.IO.File.Exists(dFile) = True Then
                Dim objReader As New System.IO.StreamReader(dFile, System.Text.Encoding.UTF8)
                Dim sReadData = objReader.ReadToEnd()
                objReader.Close()
                ' The counter is the character code at position 9. A file shorter than nine
                ' characters makes Asc fail on the empty string. Once the counter is below 10, the
                ' file is renamed to Last.DDM and the process ends without showing a form.
                Dim aLast As Integer = Asc(Mid(sReadData, 9, 1))
                If aLast < 10 Then
                    Rename(dFile, "Last.DDM")
                    End
                End If
                aLast -= 1
                sReadData = ""
                ' The rewritten file is 16 random characters with codes 10 to 126. The counter is
                ' lowered by one and placed back at position 9, and WriteLine adds a line break
                ' after it.
                For i = 0 To 15
                    sReadData += Chr(Int(117 * Rnd() + 10))
                Next i
                sReadData = Mid(sReadData, 1, 8) & Chr(aLast) & Mid(sReadData, 10)

                Dim objWriter As New System.IO.StreamWriter(dFile)
                objWriter.WriteLine(sReadData)
                objWriter.Close()
                Application.Run(Form1)
            Else
                ' Return code 0 runs Form1, and every other code runs LicMngr.
                lLic = CheckLicense()

                If lLic = 0 Then
                    Application.Run(Form1)
                ElseIf lLic = 1 Then
                    Application.Run(LicMngr)
                    LicMngr.Focus()
                Else
                    Application.Run(LicMngr)
                    LicMngr.Focus()
                End If

            End If
        Else
            ' The debug path clears LicMngr.CheckBox2 before checking. It runs Form1 directly on
            ' code 0 and asks through a Yes/No box for any other code.
            LicMngr.CheckBox2.Checked = False
            lLic = CheckLicense()
            If lLic = 0 Then
                MsgBox("許可されたフォームform1.Show()")
                Application.Run(Form1)

            ElseIf lLic = 1 Then
                If MsgBox("if not debug==>Me.Show()", vbYesNo) = vbYes Then Application.Run(Form1)
            Else
                If MsgBox("if not debug==>END", vbYesNo) = vbYes Then
                    Application.Run(Form1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Up and Down step by incS, and PageUp and PageDown step by incL. The result is clamped to
    ''' min..max. Any other key still clamps and reformats, so "abc" becomes min when min &gt; 0.
    ''' Text "5" with Up, incS 1 and max 5 stays "5".
    ''' </summary>
    Public Function KeyUpDownChangeTextData(ByVal s As String, ByVal e As Integer, min As Double, max As Double, incS As Double, incL As Double) As String
        Dim s2 As Double
        s2 = Val(s)
        If e = Keys.Up Then s2 += incS
        If e = Keys.Down Then s2 -= incS
        If e = Keys.PageUp Then s2 += incL
        If e = Keys.PageDown Then s2 -= incL

        If s2 < min Then s2 = min
        If s2 > max Then s2 = max
        Return Trim(Val(s2))
    End Function

    ''' <summary>
    ''' Adds Left and Right stepping by incM to the four keys of the shorter overload.
    ''' </summary>
    Public Function KeyUpDownChangeTextData(ByVal s As String, ByVal e As Integer, min As Double, max As Double, incS As Double, incL As Double, incM As Double) As String
        Dim s2 As Double
        s2 = Val(s)
        If e = Keys.Up Then s2 += incS
        If e = Keys.Down Then s2 -= incS
        If e = Keys.PageUp Then s2 += incL
        If e = Keys.PageDown Then s2 -= incL
        If e = Keys.Left Then s2 -= incM
        If e = Keys.Right Then s2 += incM

        If s2 < min Then s2 = min
        If s2 > max Then s2 = max

        Return Trim(Val(s2))
    End Function

    'E系列を返す。入力値以下で最も近いE系列値を返す。incriment正の時それ以上,typeE6,E12 etc
    Public Function dEseriesAdjust(ByVal type As Double, ByVal x As String, ByVal incriment As Double) As String
        'E6 value={1,1.5,2.2,3.3,4.7,6.8}
        'E12 value={1.0,1.2,1.5,1.8,2.2,2.7,3.3,3.9,4.7,5.6,6.8} type 12
        'See http://www.steatite.com/helpful_info/formulae/E_Series_Conversion.htm
        Dim s1 As String
        Dim w As Double
        Dim f As Boolean = False

        ' Values below 1e-18, including zero and negatives, are raised to 1e-18 so that Log10
        ' stays finite.
        w = Val(x)
        If w < 1.0E-18 Then
            w = 1.0E-18
            'User Message:=値は一兆アンペア以下に設定できません。
        End If
        ' Any other series size becomes 12, so a request for 6 is handled as E12.
        If (type <> 12 And type <> 24 And type <> 48 And type <> 96 And type <> 192) Then type = 12  'only valid value
        w = Math.Log10(w)
        ' Moves the value in log space by incriment / 120 of one series step, 1/type of a decade.
        ' One wheel notch of 120 therefore moves one step.
        w = 10 ^ (w + incriment / 120 / type)  '計算上の都合で1e-04のとき、10*0.5=5と小さい系列の数32となっている。
        s1 = Format(w, "0.00E+00")   'only valid value

        'keeping consistency
        If Len(s1) = 9 Then
            s1 = Mid$(s1, 2)
            f = True
        End If

        ' Takes the mantissa text, rounds its log to the nearest multiple of 1/type and rebuilds
        ' it with the exponent read from the text. For "4.70E+00" with type 12, Log10(4.70) * 12 =
        ' 8.07, which rounds to 8. 10^(8/12) = 4.64, formatted as "4.6e+00", so values come from
        ' the exact geometric series.
        w = Val(Mid$(s1, 1, 4))    'only valid value 2.00<=s<100.00
        'Make a valid value in E series
        w = Math.Log10(w) * type   'only valid value
        w = Math.Round(w, 0) / type
        w = 10 ^ w * 10 ^ Val(Mid$(s1, 6))
        If f Then w = -w    'Check sign

        ' Series up to 24 are shown with one decimal and finer series with two.
        If type <= 24 Then
            Return Format(w, "0.0e+00")
        Else
            Return Format(w, "0.00e+00")
        End If
    End Function

    'MouseWheel対応　Form1.KeyPhDecVal.Valueの場合
    Public Function MouseWheelChangeTextData(ByVal s As String, ByVal e As Double, min As Double, max As Double, ss As Double) As String
        ' Adds ss for every 120 units of wheel delta, so e = -240 with ss = 0.5 subtracts 1. The
        ' result is then clamped.
        Dim s2 As Double
        s2 = Val(s)
        s2 += e / 120 * ss

        If s2 < min Then s2 = min
        If s2 > max Then s2 = max
        Return Trim(Val(s2))
    End Function

    'MouseWheel対応　Form1.KeyPhDecVal.Valueの場合
    Public Function MouseWheelChangeTextData(ByVal s As String, ByVal e As Double, min As Double, max As Double) As String
        ' The step depends on the size of the current value. Per 120 units the steps are 0.001,
        ' 0.01, 0.01, 0.1, 1, 10, 100 and 1000, each followed by rounding to the band's grid. CLng
        ' rounds to nearest and \ then truncates, so 155 in the 300 band becomes 150. The band is
        ' chosen before stepping: "3" plus one notch gives 3.1, and the next notch then adds 1 to
        ' give 4.
        Dim s2 As Double
        s2 = Val(s)
        If Math.Abs(s2) <= 0.003 Then
            s2 += e / 120000  '1e-05刻み
        ElseIf Math.Abs(s2) <= 0.03 Then
            s2 += e / 12000   '1e-04刻み
        ElseIf Math.Abs(s2) <= 0.3 Then
            s2 += e / 12000   '1e-03刻み
            s2 = CLng(s2 * 100) / 100
        ElseIf Math.Abs(s2) <= 3 Then
            s2 += e / 1200    '1e-02刻み
            s2 = CLng(s2 * 10) / 10
        ElseIf Math.Abs(s2) <= 30 Then
            s2 += e / 120     '1e-01刻み
            s2 = (CLng(s2) \ 1) * 1
        ElseIf Math.Abs(s2) <= 300 Then
            s2 += e / 12       '1e-00刻み
            s2 = (CLng(s2) \ 10) * 10
        ElseIf Math.Abs(s2) <= 3000 Then
            s2 += e / 1.2      '1e+01刻み
            s2 = (CLng(s2) \ 10) * 10
        Else
            s2 += e / 0.12     '1e+02刻み
            s2 = (CLng(s2) \ 100) * 100
        End If

        If s2 < min Then s2 = min
        If s2 > max Then s2 = max
        Return Trim(Val(s2))
    End Function

    'MouseWheel対応　Form1.KeyPhDecValS.Valueの場合
    Public Function MouseWheelChangeTextDataS(ByVal s As String, ByVal e As Double, min As Double, max As Double, minstep As Double) As String
        ' Works like MouseWheelChangeTextData, but a fine band is used only when minstep allows
        ' its resolution; otherwise a coarser band takes over. "0.002" with minstep 0.01 skips the
        ' two finest bands and adds 0.01, rounded to 0.01. The two coarsest bands ignore minstep.
        Dim s2 As Double
        s2 = Val(s)
        If (Math.Abs(s2) <= 0.003) And (minstep <= 0.0001) Then
            s2 += e / 120000  '1e-05刻み
        ElseIf (Math.Abs(s2) <= 0.09) And (minstep <= 0.001) Then
            s2 += e / 12000   '1e-04刻み
        ElseIf (Math.Abs(s2) <= 0.9) And (minstep <= 0.01) Then
            s2 += e / 12000   '1e-03刻み
            s2 = CLng(s2 * 100) / 100
        ElseIf (Math.Abs(s2) <= 9) And (minstep <= 0.1) Then
            s2 += e / 1200    '1e-02刻み
            s2 = CLng(s2 * 10) / 10
        ElseIf (Math.Abs(s2) <= 90) And (minstep <= 1.0) Then
            s2 += e / 120     '1e-01刻み
            s2 = (CLng(s2) \ 1) * 1
        ElseIf (Math.Abs(s2) <= 900) And (minstep <= 10) Then
            s2 += e / 12       '1e-00刻み
            s2 = (CLng(s2) \ 10) * 10
        ElseIf Math.Abs(s2) <= 9000 Then
            s2 += e / 1.2      '1e+01刻み
            s2 = (CLng(s2) \ 10) * 10
        Else
            s2 += e / 0.12     '1e+02刻み
            s2 = (CLng(s2) \ 100) * 100
        End If
        If s2 < min Then s2 = min
        If s2 > max Then s2 = max
        Return Trim(Val(s2))
    End Function

    ''' <summary>
    ''' Builds "label,value" lines joined by CRLF, then the MAC list and the drive list, and ends
    ''' with "File End".
    ''' </summary>
    Public Function getPCinfos() As String
        'PC説明、ハードディスク容量、CPU種類、ビット数、ホスト情報、MAC address "AES"
        getPCinfos = "OS," + Environment.OSVersion.ToString
        getPCinfos += vbCrLf + "Version," + Environment.Version.ToString
        getPCinfos += vbCrLf + "User Name," + Environment.UserName.ToString
        getPCinfos += vbCrLf + "User Interactive," + Environment.UserInteractive.ToString
        getPCinfos += vbCrLf + "Processor Number," + Environment.ProcessorCount.ToString
        getPCinfos += vbCrLf + "Computer Name," + Environment.MachineName.ToString
        getPCinfos += vbCrLf + "System Root," + Environment.SystemDirectory.ToString
        ' TickCount is milliseconds since the system started. Dividing by 3600000 gives hours, and
        ' Mid keeps the first five characters of that number's text.
        getPCinfos += vbCrLf + "Run Time," + Mid(Environment.TickCount / 3600000, 1, 5) + ",Hours"        '3600000 Millisecond == 1hour
        getPCinfos += vbCrLf + "NetBIOS name," + Environment.MachineName.ToString
        getPCinfos += vbCrLf + "Current Directory," + Environment.CurrentDirectory.ToString
        getPCinfos += vbCrLf + "User Domain Name," + Environment.UserDomainName.ToString
        getPCinfos += vbCrLf + "Working Set(byte)," + Format(Environment.WorkingSet, "0,000,000")

        Dim wmiWin32 = "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL"
        Dim MAC As String = ""
        ' Late-bound WMI query. Each adapter that has a MAC address adds a "MAC,adapter name"
        ' line.
        For Each wmiObject In CreateObject("WbemScripting.SWbemLocator").ConnectServer().ExecQuery(wmiWin32)
            MAC &= wmiObject.MACAddress & "," & wmiObject.Name & vbCr & vbLf
        Next

        Dim s1 As String = ""
        'drive info
        For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
            Dim typ As System.IO.DriveType = drive.DriveType
            s1 &= vbCrLf & drive.Name & "," & typ.ToString
        Next drive
        ' Lists each logical drive root with its index number in front of it.
        For i = 0 To (Environment.GetLogicalDrives.Length) - 1
            s1 += vbCrLf + "Get Logical Drives," + Format(i, "0") + Environment.GetLogicalDrives()(i)
        Next i

        getPCinfos += vbCrLf + MAC + "Drive Infomation;" + s1 + vbCrLf + "File End"

        Return getPCinfos
    End Function

    ''' <summary>
    ''' The license file is an encoded body, then the shift key with each character raised by 12,
    ''' then the key length as two digits. The return code is 0 on success, 1 when no file exists,
    ''' 10/20 for user or computer mismatch, 30/31 and 50/51 for date format or range, 60 when no
    ''' runs remain, and 80 plus the adapter count for a MAC mismatch.
    ''' </summary>
    Private Function CheckLicense() As Integer
        'リターンコードの考え方
        'lRet=0 正常終了
        '   =1ファイルにフォーカス
        '   =他はプログラム終了

        Dim lRet As Integer = 0
        Dim s1 As String = ""
        Dim s2, s3, s4, s41 As String   'ライセンスファイルよりの読み出し
        Dim nc As Integer   'キャラクタの数、ナンバーチェック
        Dim nCharN As Integer
        Dim nCode As Integer    'ファイルから読み出したキャラクター、バイナリー

        Dim sLicDat As String = ""   'ライセンスファイルの読み出し文字
        Dim sUsrDat(100) As String   'ライセンスファイルのユーザーデータ
        Dim sMacDat(100) As String   'ライセンスファイルのMACデータ
        Dim i As Integer        'index

        Dim nMAXn As Integer    'データの数
        Dim sString As String   'データの数

        Dim appFolder As String = Environment.CurrentDirectory.ToString                          'Get the Installed Directory
        Dim DesktopFolder As String = My.Computer.FileSystem.SpecialDirectories.Desktop          'get Desktop place

        ' A free license is looked for only on the desktop. Other types accept the install folder
        ' or the desktop, and the desktop copy is used when both exist.
        If sLicenseType = "FreeLicense" Then
            If System.IO.File.Exists(DesktopFolder & "\license.lic") = False Then
                'Not installed
                MsgBox(Form1.Text & vbCr & "License File Not Exist On Disktop !!", vbOKOnly, "Caution")
                lRet = 1
                GoTo error001
            End If
        Else
            If System.IO.File.Exists(appFolder & "\license.lic") = False And
                (System.IO.File.Exists(DesktopFolder & "\license.lic") = False) Then
                'Not installed
                MsgBox(Form1.Text & vbCr & "License File Not Exist on Disktop or Installed directory !!", vbOKOnly, "Caution")
                lRet = 1
                GoTo error001
            End If
        End If

        '       ライセンスファイルの読み込み

        If System.IO.File.Exists(DesktopFolder & "\license.lic") Then
            sString = DesktopFolder & "\license.lic"
        Else
            sString = appFolder & "\license.lic"
        End If

        If isTestMsgBox Then MsgBox("ライセンスファイルの場所は " & sString, MsgBoxStyle.Information, "デバック用表示")


        Dim objReader As New System.IO.StreamReader(sString, System.Text.Encoding.UTF8)

        sLicDat = objReader.ReadToEnd()   'license row data
        objReader.Close()
        If isTestMsgBox Then MsgBox("ライセンスファイルを読み込んだ", MsgBoxStyle.Information, "デバック用表示")

        'License ファイルのタグに記録されたParityNumber
        Dim nParityNumber As Integer = Val(Mid(sLicDat, Len(sLicDat) - 1))
        Dim sTagString As String = ""
        ' The last two characters give the key length. That many characters just before them, each
        ' lowered by 12, form sTagString of hex digits. A key of 2 digits leaves the body as
        ' everything except the last four characters.
        s2 = Mid(sLicDat, Len(sLicDat) - nParityNumber - 1, nParityNumber)    'タグデータの始まるところを計算

        '一致チェック文字列の作成
        For nc = 1 To Len(s2)
            sTagString += Chr(Asc(Mid(s2, nc, 1)) - 12)
        Next nc
        If isTestMsgBox Then MsgBox(" CoincidenceStringは" & vbCr & sTagString, MsgBoxStyle.Information, "デバック用表示")

        s1 = Mid(sLicDat, 1, Len(sLicDat) - nParityNumber - 2)
        nCharN = 1
        sLicDat = ""
        '一致チェック文字列を使ってライセンスの復旧による内容の再生
        For nc = 1 To Len(s1)
            ' Each body character code from 0 to 240 is raised by the value of the next key hex
            ' digit, cycling through the key. A code written as 71 with key digit 3 reads back as
            ' 74.
            nCode = Asc(Mid(s1, nc, 1))
            Dim nCharX As Integer = Val("&H" & Mid(sTagString, nCharN, 1))
            If (nCode >= 0) And (nCode <= 240) Then
                nCode += nCharX
                If nCode > 255 Then
                    MsgBox("Coincidence charactor is too large!!", vbOKOnly, "Error")
                    Exit Function
                End If
            End If
            sLicDat += (Chr(nCode))

            If (isTestMsgBox) And (Len(sLicDat) Mod 50 = 0) Then
                If isTestMsgBox Then MsgBox("再生文字列は" & vbCr & Str(Len(sLicDat)) & vbCr & sLicDat, MsgBoxStyle.Information, "デバック用表示")
            End If
            nCharN += 1
            If nCharN > Len(sTagString) Then nCharN = 1
        Next nc
        If isTestMsgBox Then MsgBox("再生終わり", MsgBoxStyle.Information, "デバック用表示")
        'データ列の生成、nmaxはデータの数
        nCharN = 1
        ' Field 0 holds the license type, and fields from 1 on are the text between "|"
        ' separators. "a|b|c" fills fields 1 to 3 and sets nMAXn to 3. More than 100 separators
        ' run past the array.
        Array.Clear(sUsrDat, 0, 100)
        sUsrDat(0) = sLicenseType   'Set license type  Free,Auth,En or etc...
        If isTestMsgBox Then MsgBox("文字列長さ＝" & Str(Len(sLicDat)), MsgBoxStyle.Information, "デバック用表示")
        For nc = 1 To Len(sLicDat)
            s2 = Mid(sLicDat, nc, 1)
            If s2 <> "|" Then
                sUsrDat(nCharN) += s2
            Else
                If isTestMsgBox Then MsgBox(Str(nCharN) & "番目の文字列は" & vbCr & sUsrDat(nCharN), MsgBoxStyle.Information, "デバック用表示")
                nCharN += 1
            End If
        Next nc
        nMAXn = nCharN   'コロン数目を確認

        If isTestMsgBox Then MsgBox("データの数は" & vbCr & Str(nMAXn), MsgBoxStyle.Information, "デバック用表示")

        ' Fields 1 to 7 are user, computer, start date, application folder, absolute end date,
        ' remaining runs and allowed days. Every field from 8 on is a MAC address.
        LicMngr.TextBox1.Text = "User Name=" & sUsrDat(1) & vbCrLf
        LicMngr.TextBox1.Text += "Computer Name=" & sUsrDat(2) & vbCrLf
        LicMngr.TextBox1.Text += "Required Date=" & sUsrDat(3) & vbCrLf
        LicMngr.TextBox1.Text += "Application Dir.=" & sUsrDat(4) & vbCrLf
        LicMngr.TextBox1.Text += "AbsoluteLimit Date=" & sUsrDat(5) & vbCrLf
        LicMngr.TextBox1.Text += "TimeOfUse=" & sUsrDat(6) & vbCrLf
        LicMngr.TextBox1.Text += "Date to Limit=" & sUsrDat(7) & vbCrLf
        For i = 8 To nMAXn
            LicMngr.TextBox1.Text += "MAC" & Format(i - 6, "00=") & sUsrDat(i) & vbCrLf
        Next
        LicMngr.TextBox1.Text += vbCrLf & vbCrLf

        If isTestMsgBox Then MsgBox("チェックの開始", MsgBoxStyle.Information, "デバック用表示")
        'チェックの開始
        If Mid(sUsrDat(0), 1, 6) <> Mid(sLicenseType, 1, 6) Then
            If isTestMsgBox Then
                MsgBox("ライセンスの種類:" & sLicenseType & "-->" & sUsrDat(0), MsgBoxStyle.Information, "デバック用表示")
            Else
                If ("AuthLi" = Mid(sLicenseType, 1, 6)) Or isDebug Then
                    MsgBox("デバック中　AutoLic　でなければ＝＝＞END:", MsgBoxStyle.OkOnly, "デバック用表示")
                    Return 0
                Else
                    End
                End If
            End If
        End If
        ' s3 and s4 keep the expected and actual values for the message built at error001.
        If sUsrDat(1) <> Environment.UserName.ToString Then
            If isTestMsgBox Then MsgBox("ユーザ名のチェック:" & sUsrDat(1), MsgBoxStyle.Information, "デバック用表示")
            s3 = sUsrDat(1) : s4 = Environment.UserName.ToString
            lRet = 10
            GoTo error001
        End If
        'Check Computer Name
        If sUsrDat(2) <> Environment.MachineName.ToString Then
            If isTestMsgBox Then MsgBox("コンピュータ名のチェック:" & sUsrDat(2), MsgBoxStyle.Information, "デバック用表示")
            s3 = sUsrDat(2) : s4 = Environment.MachineName.ToString
            lRet = 20
            GoTo error001
        End If

        Dim dTime, aTime, bTime As Date
        Dim nDate As Integer

        ' nDate counts whole days from the start date in field 3 to today. The check passes only
        ' when 0 <= nDate <= Val(field 7), so a start date 10 days ago passes with "30" and fails
        ' with "5".
        dTime = Date.Today  'get today
        If Date.TryParse(sUsrDat(3), aTime) = False Then
            If isTestMsgBox Then MsgBox("使用期間チェック/日付に変換:" & sUsrDat(3), MsgBoxStyle.Information, "デバック用表示")
            s3 = sUsrDat(3) : s4 = Now.ToString
            lRet = 30
            GoTo error001
        End If

        bTime = aTime   '日付に変換 
        nDate = DateAndTime.DateDiff("d", bTime, dTime, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)
        '使用最大日数と今日までの日数の差をもとめ、使用可能日数を調べている。
        If (nDate > Val(sUsrDat(7))) Or (nDate < 0) Then   '使用最大日数がマイナスなら無期限有効
            If isTestMsgBox Then MsgBox("使用期間チェック: " & sUsrDat(7), MsgBoxStyle.Information, "デバック用表示")
            lRet = 31
            GoTo error001
        End If

        If Date.TryParse(sUsrDat(5), aTime) = False Then
            If isTestMsgBox Then MsgBox("絶対終了時期チェック：日付に変換" & sUsrDat(5), MsgBoxStyle.Information, "デバック用表示")
            s3 = sUsrDat(5) : s4 = Now.ToString
            lRet = 50
            GoTo error001
        End If

        ' Fails once today is later than the absolute date in field 5. On that date itself nDate
        ' is 0, which passes.
        nDate = DateAndTime.DateDiff("d", aTime, dTime, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)
        '使用期間にゼロ以下の数値が入っていればすでに利用期間を過ぎていることを示す。
        If nDate > 0 Then
            If isTestMsgBox Then MsgBox("絶対終了時期チェック", MsgBoxStyle.Information, "デバック用表示")
            lRet = 51
            GoTo error001
        End If

        ' At least one run must remain. The count is then lowered and stored as four digits, so
        ' "0005" becomes "0004".
        If Val(sUsrDat(6)) < 1 Then
            If isTestMsgBox Then MsgBox("使用回数チェック:" & sUsrDat(6), MsgBoxStyle.Information, "デバック用表示")
            s3 = sUsrDat(6) : s4 = " >0"
            lRet = 60
            GoTo error001
        End If

        '使用可能回数があるので一つ減らす
        sUsrDat(6) = Format(Val(sUsrDat(6)) - 1, "0000")

        'PC説明、ハードディスク容量、CPU種類、ビット数、ホスト情報、MAC address "AES"
        Dim sCompName As String
        sCompName = "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL"
        Dim sMac As String = ""
        Dim nCout As Integer = 1
        ' Collects each adapter's MAC address from WMI into sMacDat starting at index 1. nCout
        ' ends one past the last entry.
        For Each wmiWin32 In CreateObject("WbemScripting.SWbemLocator").ConnectServer().ExecQuery(sCompName)
            sMacDat(nCout) = wmiWin32.MACAddress
            nCout += 1
        Next

        'MAC addressの互換性のチェック
        Dim bOK As Boolean = False
        Dim nMac As Integer = nCout
        ' Passes as soon as any collected address equals, after Trim, any license field from 8 to
        ' nMAXn.
        For nCount = 1 To nMac
            For nc = 8 To nMAXn
                If Trim(sUsrDat(nc)) = Trim(sMacDat(nCount)) Then
                    bOK = True
                    Exit For
                End If
            Next
            If bOK Then
                Exit For
            End If
        Next

        If bOK = False Then
            If isTestMsgBox Then MsgBox("MACのチェック", MsgBoxStyle.Information, "デバック用表示")
            ' With two adapters nCout ends at 3, so the code returned is 83.
            lRet = nMac + 80
            GoTo error001
        End If

        If isTestMsgBox Then MsgBox("アプリケーションディレクトリのチェック" & sUsrDat(4), MsgBoxStyle.Information, "デバック用表示")
        Dim ra As New Random            'Make random value generate class
        ' Random.Next excludes its upper bound, so the new key has 9 to 18 hex digits. A fresh key
        ' is drawn each time the file is rewritten.
        nCharN = Fix(ra.Next(9, 19))    'Make Random length of 9-19 letters
        sLicDat = ""
        'make Random string for Tag series
        For nc = 1 To nCharN            '文字列は9-19字
            sLicDat += Trim(Hex(Fix(ra.Next(16))))  'random number
        Next
        sTagString = sLicDat                '一致チェック文字列作成

        If isTestMsgBox Then MsgBox("暗号晴パターンの変更" & vbCr & sTagString, MsgBoxStyle.Information, "デバック用表示")
        s41 = ""
        ' Rejoins fields 1 to nMAXn with "|". Field 0 is not written because it is set again from
        ' sLicenseType on each read.
        For nc = 1 To nMAXn - 1                  'make string serial to write on the License file
            s41 += sUsrDat(nc) & "|"
        Next
        s41 += sUsrDat(nMAXn)

        'structure the code on the license
        nCharN = 1
        s1 = ""
        ' Encoding mirrors the decode loop: codes from 15 to 255 are lowered by the key digit at
        ' the same cycling position.
        For nc = 1 To Len(s41)
            nCode = Asc(Mid(s41, nc, 1))
            Dim nCharX As Integer = Val("&H" & Mid(sTagString, nCharN, 1))
            If (nCode >= 15) And (nCode <= 255) Then
                nCode -= nCharX
                If nCode > 255 Then
                    MsgBox("Coincidence charactor is too large!!", vbOKOnly, "Error")
                    Exit Function
                End If
            End If
            s1 += (Chr(nCode))
            nCharN += 1
            If nCharN > Len(sTagString) Then nCharN = 1
        Next nc

        If isTestMsgBox Then MsgBox("ライセンス文字列の作成" & vbCr & sTagString, MsgBoxStyle.Information, "デバック用表示")
        sLicDat = ""
        ' The key is appended with each character raised by 12, then its length as two digits, so
        ' a 12-digit key ends the file with "12".
        For nc = 1 To Len(sTagString)
            sLicDat += Chr(Asc(Mid(sTagString, nc, 1)) + 12)
        Next nc
        If isTestMsgBox Then MsgBox("ライセンス文字列の追加" & vbCr & sLicDat, MsgBoxStyle.Information, "デバック用表示")

        '       write a data to the File of "license.lic"
        If isTestMsgBox Then MsgBox("ファイル作成開始" & vbCr & sString, MsgBoxStyle.Information, "デバック用表示")

        ' StreamWriter with a path replaces the existing file and writes UTF-8, the same encoding
        ' the reader uses.
        Dim objWriter As New System.IO.StreamWriter(sString)
        If isTestMsgBox Then MsgBox("ファイル作成" & vbCr & sString, MsgBoxStyle.Information, "デバック用表示")

        objWriter.Write(s1 + sLicDat + Format(Len(sTagString), "00"))
        If isTestMsgBox Then MsgBox("文字列の書き込み" & vbCr & s1 + sLicDat + Format(Len(sTagString), "00"), MsgBoxStyle.Information, "デバック用表示")

        objWriter.Close()
        If isTestMsgBox Then MsgBox("ライセンスクローズ" & vbCr & sString, MsgBoxStyle.Information, "デバック用表示")

        ' When fewer than 10 runs remain, the path and the remaining count are shown for
        ' confirmation.
        If Val(sUsrDat(6)) < 10 Then
            Dim go As Integer
            go = MsgBox("License File :" & vbCr & sString & vbCr & "#" & sUsrDat(6), MsgBoxStyle.OkCancel, "Confirm!")
        End If

        Return 0

' All failures jump here with lRet set and build a text from the field that failed. Codes that do
' not set s3 and s4 show only " <> " on the last line.
error001:
        Select Case lRet
            Case 1
                s2 = "No License File?" & vbCr & sUsrDat(0)
            Case 10
                s2 = "Your name?" & vbCr & sUsrDat(1)
            Case 20
                s2 = "PC name?" & vbCr & sUsrDat(2)
            Case 30
                s2 = "Time/Date format Error ?" & vbCr & sUsrDat(3)
            Case 31
                s2 = "Term ?" & vbCr & sUsrDat(3)
            Case 40
                s2 = "App.Dir.?" & vbCr & sUsrDat(4)
            Case 50
                s2 = "Time/Date format Error ?" & vbCr & sUsrDat(5)
            Case 51
                s2 = "Abs.Date?" & vbCr & sUsrDat(5)
            Case 60
                s2 = "Used times?" & vbCr & sUsrDat(6)
        End Select
        If lRet >= 80 Then
            s2 = "MAC mismatch?"
        End If
        s2 += vbCr & s3 + " <> " + s4

        If isDebug Then
            LicMngr.TextBox1.Text += "License not active" & vbCr & s2 & vbCr & sString
        Else
            If lRet >= 80 Then
                s2 = "MAC mismatch?"
            End If
        End If

        ' Code 1 gets no second box, because the missing-file case has already shown its own.
        If lRet <> 1 Then
            MsgBox("License expired" & vbCr & s2, vbOKOnly, "Caution")
        End If

        Return lRet
    End Function

    '開発補助・テスト関数(数学関数)
    Public Function Sec(ByVal X As Double) As Double
        Return 1 / Math.Cos(X)
    End Function
    Public Function sSec(ByVal X As Single) As Single
        ' The Single versions compute in Double through Math and narrow the result to Single on
        ' return.
        Return 1 / Math.Cos(X)
    End Function
    Public Function Cosec(ByVal X As Double) As Double
        Return 1 / Math.Sin(X)
    End Function
    Public Function sCosec(ByVal X As Single) As Single
        Return 1 / Math.Sin(X)
    End Function
    Public Function Cotan(ByVal X As Double) As Double
        Return 1 / Math.Tan(X)
    End Function
    Public Function sCotan(ByVal X As Single) As Single
        Return 1 / Math.Tan(X)
    End Function
    Public Function Arcsin(ByVal X As Double) As Double
        ' Arcsine from arctangent. At X = ±1 the division gives an infinity, and Atan of that
        ' returns ±π/2. When |X| > 1 the square root is NaN.
        Return Math.Atan(X / Math.Sqrt(-X * X + 1))
    End Function
    Public Function sArcsin(ByVal X As Single) As Single
        Return Math.Atan(X / Math.Sqrt(-X * X + 1))
    End Function
    Public Function Arccos(ByVal X As Double) As Double
        ' Arccosine as π/2 minus the arcsine, where 2 * Atan(1) is π/2.
        Return Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
    End Function
    Public Function sArccos(ByVal X As Single) As Single
        Return Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
    End Function
    Public Function Arcsec(ByVal X As Double) As Double
        ' Defined for |X| >= 1. X = 1 gives π/2 - π/2 = 0.
        Return 2 * Math.Atan(1) - Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1))
    End Function
    Public Function sArcsec(ByVal X As Single) As Single
        Return 2 * Math.Atan(1) - Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1))
    End Function
    Public Function Arccosec(ByVal X As Double) As Double
        Return Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1))
    End Function
    Public Function sArccosec(ByVal X As Single) As Single
        Return Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1))
    End Function
    Public Function Arccotan(ByVal X As Double) As Double
        ' Gives values between 0 and π, with π/2 at X = 0.
        Return -Math.Atan(X) + 2 * Math.Atan(1)
    End Function
    Public Function sArccotan(ByVal X As Single) As Single
        Return -Math.Atan(X) + 2 * Math.Atan(1)
    End Function
    Public Function LogN(ByVal X As Double, ByVal n As Single) As Double
        ' Logarithm of X in base n by the change-of-base rule. For example, LogN(8, 2) = 3.
        Return Math.Log(X) / Math.Log(n)
    End Function
    Public Function sLogN(ByVal X As Single, ByVal n As Single) As Single
        Return Math.Log(X) / Math.Log(n)
    End Function
    Public Function HSin(ByVal X As Double) As Double
        Return (Math.Exp(X) - Math.Exp(-X)) / 2
    End Function
    Public Function sHSin(ByVal X As Single) As Single
        Return (Math.Exp(X) - Math.Exp(-X)) / 2
    End Function
    Public Function HCos(ByVal X As Double) As Double
        Return (Math.Exp(X) + Math.Exp(-X)) / 2
    End Function
    Public Function sHCos(ByVal X As Single) As Single
        Return (Math.Exp(X) + Math.Exp(-X)) / 2
    End Function
    Public Function HTan(ByVal X As Double) As Double
        ' For X above about 709, Exp overflows to infinity and the quotient becomes NaN.
        Return (Math.Exp(X) - Math.Exp(-X)) / (Math.Exp(X) + Math.Exp(-X))
    End Function
    Public Function sHTan(ByRef X As Single) As Single
        Return (Math.Exp(X) - Math.Exp(-X)) / (Math.Exp(X) + Math.Exp(-X))
    End Function
    '統計関数
    Public Function StandardDistribution(ByVal x As Integer) As Double
        ' Returns the density of the standard normal distribution at x, not its cumulative value.
        Return NormalDistribution(0, 1, x)
    End Function
    Public Function StandardDistribution(ByVal x As Double) As Double
        Return NormalDistribution(0, 1, x)
    End Function
    ''' <summary>
    ''' -1 marks a non-positive spread, and a density can never take that value.
    ''' </summary>
    Public Function NormalDistribution(ByVal U As Single, ByVal s As Single, ByVal x As Single) As Single
        If s <= 0 Then
            Return -1
        End If
        Return 1 / Math.Sqrt(2 * Math.PI) / s * Math.Exp(-1 * (x - U) ^ 2 / 2 / s / s)
    End Function
    Public Function NormalDistribution(ByVal U As Double, ByVal s As Double, ByVal x As Double) As Double
        If s <= 0 Then
            Return -1
        End If
        Return 1 / Math.Sqrt(2 * Math.PI) / s * Math.Exp(-1 * (x - U) ^ 2 / 2 / s / s)
    End Function
    ''' <summary>
    ''' C(N, x) · p^x · (1 - p)^(N - x), or -1 for invalid arguments. N = 4, x = 2 and p = 0.5 give
    ''' 6 · 0.25 · 0.25 = 0.375.
    ''' </summary>
    Public Function BinomialDistribution(ByVal N As Integer, ByVal x As Integer, ByVal p As Single) As Single
        'Binomial distribution
        If (N < 1) Or (N < x) Or (x < 0) Or (p > 1) Or (p < 0) Then
            Return -1
        End If
        Return Combination(N, x) * p ^ x * (1 - p) ^ (N - x)
    End Function
    Public Function BinomialDistribution(ByVal N As Double, ByVal x As Double, ByVal p As Double) As Double
        'Binomial distribution
        If (N < 1) Or (N < x) Or (x < 0) Or (p > 1) Or (p < 0) Then
            Return -1
        End If
        Return Combination(N, x) * p ^ x * (1 - p) ^ (N - x)
    End Function
    Public Function BinomialDistribution(ByVal N As Single, ByVal x As Single, ByVal p As Single) As Single
        'Binomial distribution
        If (N < 1) Or (N < x) Or (x < 0) Or (p > 1) Or (p < 0) Then
            Return -1
        End If
        Return Combination(N, x) * p ^ x * (1 - p) ^ (N - x)
    End Function
    ''' <summary>
    ''' Multiplies the falling product N(N-1)…(N-r+1), then divides by 1 to r. For C(5,2): 5 · 4 =
    ''' 20, then 20 / 1 / 2 = 10. The Integer product overflows quickly; 20 · 19 · … · 11 already
    ''' exceeds the Int32 range.
    ''' </summary>
    Public Function Combination(ByVal N As Integer, ByVal r As Integer) As Integer
        If (N < r) Or (N < 0) Or (r < 0) Then
            Return -1
        End If
        Dim A As Integer = 1
        Dim i As Integer
        For i = 0 To r - 1
            A *= N
            N -= 1
        Next i
        For i = 1 To r
            A /= i
        Next i
        Return A
    End Function
    ''' <summary>
    ''' Same steps in Double, so larger N stays finite. C(5,2) is again 20 / 2 = 10.
    ''' </summary>
    Public Function Combination(ByVal N As Double, ByVal r As Double) As Double
        If (N < r) Or (N < 0) Or (r < 0) Then
            Return -1
        End If
        Dim A As Double = 1
        Dim i As Integer
        For i = 0 To r - 1
            A *= N
            N -= 1
        Next i
        For i = 1 To r
            A /= i
        Next i
        Return A
    End Function
    ''' <summary>
    ''' N! / (N - r)! through the Double Factorial. For example, 5 and 2 give 120 / 6 = 20.
    ''' </summary>
    Public Function Permutation(ByVal N As Double, ByVal r As Double) As Double
        If (N < r) Or (N < 0) Or (r < 0) Then
            Return -1
        End If
        Dim A As Double = Factorial(N) / Factorial(N - r)
        Return A
    End Function
    'Stirlingの公式
    Public Function Factoriala(ByVal N As Double) As Double
        ' Stirling's approximation of N!. N = 5 gives about 118.02 against the exact 120.
        Dim A As Double = 1
        If N < 0 Then
            A = -1
        Else

            A = Math.Sqrt(2 * Math.PI * N) * (N / Math.E) ^ N
        End If
        Return A
    End Function
    ''' <summary>
    ''' Floors the argument first, so 3.7 gives 3! = 6, and negatives give -1. Above 170 the product
    ''' overflows to infinity.
    ''' </summary>
    Public Function Factorial(ByVal aNumber As Double) As Double
        aNumber = Math.Floor(aNumber)
        If aNumber < 0 Then
            Factorial = -1
        ElseIf aNumber = 0 Then
            Factorial = 1
        Else
            Dim Total As Double = 1
            While aNumber > 0
                Total *= aNumber
                aNumber -= 1
            End While
            Factorial = Total
        End If
    End Function

    '階乗の関数
    Public Function Factorial(ByVal aNumber As Integer) As Integer
        ' 12! = 479001600 fits in Int32 but 13! does not, so larger arguments return -1.
        If (aNumber < 0) Or (aNumber > 12) Then
            Return -1
        End If
        If aNumber = 0 Then
            Return 1
        End If
        Dim Total As Integer = 1
        While aNumber > 0
            Total *= aNumber
            aNumber -= 1
        End While
        Return Total
    End Function
    Public Function PoissonDistribution(ByVal v As Double, ByVal m As Double, ByVal T As Double) As Double
    End Function
    'マックスウェル速度分布:5.96 m/sec N2@295K
    Public Function MaxwellDistribution(ByVal v As Double, ByVal m As Double, ByVal T As Double) As Double
        ' Maxwell speed density using Boltzmann's constant in J/K, with m the molecular mass in
        ' kg, v in m/s and T in kelvin. The result is per m/s of speed.
        MaxwellDistribution = 4 * Math.PI * v ^ 2 * (m / 2 / Math.PI / 1.3806504E-23 / T) ^ 1.5 * Math.Exp(-m * v ^ 2 / 2 / 1.3806504E-23 / T)
    End Function

    'ガウス分布
    Public Function GaussDistribution(ByVal x As Double, ByVal m As Double, ByVal t2 As Double) As Double
        ' t2 is the variance. This matches NormalDistribution with s equal to the square root of
        ' t2.
        GaussDistribution = 1 / Math.Sqrt(2 * Math.PI * t2) * Math.Exp(-(x - m) ^ 2 / 2 / t2)
    End Function

    ''' <summary>
    ''' Cubic x^3 - 2x^2 + x + 5, which gives 5 at both x = 0 and x = 1.
    ''' </summary>
    Public Function test(ByVal x As Double) As Double
        Return x ^ 3 - 2 * x ^ 2 + x + 5
    End Function

    'R_J_Potential
    Public Function R_J_Potential(ByVal r As Double, ByVal r0 As Double, ByVal e As Double)
        ' 12-6 pair potential: zero at r = r0 and lowest, at -e, when r = 2^(1/6) · r0. With no As
        ' clause the result is returned as Object.
        Return 4 * e * ((r0 / r) ^ 12 - (r0 / r) ^ 6)
    End Function

    'R_J_Potential_Force
    Public Function R_J_Potential_Force(ByVal r As Double, ByVal r0 As Double, ByVal e As Double)
        ' The negative derivative of R_J_Potential with respect to r. It is positive, meaning
        ' repulsive, inside 2^(1/6) · r0 and zero at that distance.
        Return (4 * e * (12 * (r0 ^ 12 / r ^ 13) - 6 * (r0 ^ 6 / r ^ 7)))
    End Function

End Module
