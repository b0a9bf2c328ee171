' Loads saved settings, window status, or external wave and distribution data from a CSV text file
' into the form. The file comes either from the caller's path or from an open dialog. It is read
' whole into one string, checked against header tags, and then consumed piece by piece with Mid
' and InStr, each step cutting the used text off the front. SOUND SOURCE and DISTRIBUTE SOURCE
' files fill numeric arrays and enable a radio button. SETTING and STATUS files become name/value
' pairs whose fixed indexes map onto controls, and STATUS also restores window geometry and
' colors. bStartUp and the wait cursor are held while work runs and reset on both the normal and
' the error exit.
Imports System.Math
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub DataOpen(ByVal type As String, ByVal sFileName As String)
        ' Any runtime error, such as Mid being given a start below 1 or a negative length when a
        ' marker or line break is missing, jumps to Err1, which reports it and restores the cursor
        ' and flag.
        On Error GoTo Err1 : Dim F As Integer
        Dim sSelectedFile As String = ""
        Dim Data As String
        Dim Value() As String, valuename() As String
        Dim valdata As String
        ' A non-empty path skips the dialog entirely, so callers can reload a known file without
        ' user interaction.
        If sFileName <> "" Then
            sSelectedFile = sFileName
        Else

            With OpenFileDialog1
                .CheckFileExists = True
                .RestoreDirectory = True ' ダイアログを閉じる前に現在のディレクトリを復元

                ' Only these three types configure the dialog; any other type shows it with
                ' whatever settings it kept from its last use.
                If type = "SETTING" Then
                    .Title = "SETTING Data Open"
                    .Filter = "CSV(*.csv)Then|*.csv"
                    .FilterIndex = 1
                    .DefaultExt = "csv"
                    .AddExtension = True
                    .FileName = "*.csv"
                End If
                If type = "SOUND SOURCE" Then
                    .Title = "SOUND SOURCE Data Open"
                    .Filter = "CSV(*.csv)Then|*.csv"
                    .FilterIndex = 1
                    .DefaultExt = "csv"
                    .AddExtension = True
                    .FileName = "*.csv"
                End If
                If type = "DISTRIBUTE SOURCE" Then
                    .Title = "DISTRIBUTE SOURCE Data Open"
                    .Filter = "CSV(*.csv)Then|*.csv"
                    .FilterIndex = 1
                    .DefaultExt = "csv"
                    .AddExtension = True
                    .FileName = "*.csv"

                End If
                If .ShowDialog() = DialogResult.OK Then
                    ' LCase makes the extension check case-insensitive, so ".CSV" is accepted too.
                    If LCase(System.IO.Path.GetExtension(.FileName)) = ".csv" Then
                        sSelectedFile = .FileName
                    Else
                        MsgBox("Please select data file", MsgBoxStyle.OkOnly, "Caution")
                        Exit Sub
                    End If
                End If
            End With
        End If
        ' Reached with an empty path when the dialog was cancelled.
        If sSelectedFile = "" Then Me.Cursor = Cursors.Default : Exit Sub
        ' Indexes 0 to 131 cover the STATUS loop (0 to 130) and the SETTING loop (0 to 100);
        ' entries never filled stay Nothing.
        ReDim Value(131) : ReDim valuename(131)
        ' Recognised types use the default encoding detection of ReadAllText; any other type is
        ' read as ASCII and then goes straight to EndProc at the next check, changing nothing on
        ' the form.
        If type = "SETTING" Or type = "STATUS" Or type = "SOUND SOURCE" Or type = "DISTRIBUTE SOURCE" Then
            Data = My.Computer.FileSystem.ReadAllText(sSelectedFile)
        Else
            Data = My.Computer.FileSystem.ReadAllText(sSelectedFile, System.Text.Encoding.ASCII)
        End If
        Me.Cursor = Cursors.WaitCursor
        If type = "SETTING" Or type = "STATUS" Or type = "SOUND SOURCE" Or type = "DISTRIBUTE SOURCE" Then
            ' The first four characters of the file must match those of the type, e.g. "SETT" for
            ' SETTING or "DIST" for DISTRIBUTE SOURCE.
            If Mid(Data, 1, 4) <> Mid(type, 1, 4) Then
                MsgBox("設定データではありません", MsgBoxStyle.OkOnly, "注意")
                Me.Cursor = Cursors.Default : Exit Sub
            End If
            ' Drops everything up to and including the first comma, so the second field of the
            ' header line must start with "Velocity Dist".
            Data = Mid(Data, InStr(Data, ",") + 1)
            If Mid(Data, 1, 13) <> "Velocity Dist" Then
                MsgBox("音速分散計算用のデータではありません", MsgBoxStyle.OkOnly, "注意")
                Me.Cursor = Cursors.Default : Exit Sub
            End If
            If type = "SOUND SOURCE" Then
                ' "Data Length =" is 13 characters, so +14 also skips the following space; for
                ' "Data Length = 512" plus CRLF, valdata becomes "512".
                Data = Mid(Data, InStr(Data, "Data Length =") + 14)
                valdata = Mid(Data, 1, InStr(Data, vbCrLf) - 1)
                Data = Mid(Data, InStr(Data, vbCrLf) + 2)
                iExtWaveTotalData = Val(valdata)
                ' ReDim to n gives n+1 elements, while the loop fills only indexes 0 to n-1.
                ReDim ExtOrgWaveData(iExtWaveTotalData)

                For i = 0 To iExtWaveTotalData - 1
                    ' Each data row is "label,value": the label before the first comma is
                    ' discarded, and Val reads the leading number of the rest, giving 0 for
                    ' non-numeric text.
                    Data = Mid(Data, InStr(Data, ",") + 1)
                    valdata = Mid(Data, 1, InStr(Data, vbCrLf) - 1)
                    Data = Mid(Data, InStr(Data, vbCrLf) + 2)
                    ExtOrgWaveData(i) = Val(valdata)
                Next
                RadioButton11.Enabled = True
                GoTo EndProc
            ElseIf type = "DISTRIBUTE SOURCE" Then
                Data = Mid(Data, InStr(Data, "Data Length =") + 14)
                valdata = Mid(Data, 1, InStr(Data, vbCrLf) - 1)
                Data = Mid(Data, InStr(Data, vbCrLf) + 2)
                iExtDistributionWidth = Val(valdata)
                ReDim ExtOrgDistForm(iExtDistributionWidth)

                For i = 0 To iExtDistributionWidth - 1
                    Data = Mid(Data, InStr(Data, ",") + 1)
                    valdata = Mid(Data, 1, InStr(Data, vbCrLf) - 1)
                    Data = Mid(Data, InStr(Data, vbCrLf) + 2)
                    ExtOrgDistForm(i) = Val(valdata)
                Next
                '拡張データが読み込まれた
                RadioButton7.Enabled = True
                GoTo EndProc
            Else
                ' SETTING and STATUS data is parsed from the "SETTINGs=" marker onward; if the
                ' marker is absent, InStr returns 0 and Mid raises an error handled at Err1.
                Data = Mid(Data, InStr(Data, "SETTINGs="))

            End If
        Else
            GoTo EndProc
        End If
        If type = "STATUS" Then
            For F = 0 To 130
                ' Each line is "name,value"; the name is the text before the first comma.
                valuename(F) = Mid(Data, 1, InStr(Data, ",") - 1)
                Data = Mid(Data, InStr(Data, ",") + 1)
                ' A CRLF at position 2 to 49 marks a non-empty value and ends it; otherwise the
                ' value is cut at the first carriage return, which yields an empty string when the
                ' line ends right after the comma.
                If InStr(Data, vbCrLf) > 1 And InStr(Data, vbCrLf) < 50 Then
                    Value(F) = Strings.Left(Data, InStr(Data, vbCrLf) - 1)
                Else
                    Value(F) = Strings.Left(Data, InStr(Data, vbCr) - 1)
                End If
                ' The +1 skips only the carriage return, so the next name read begins with the
                ' line feed; the values are unaffected because they are taken after the comma.
                Data = Mid(Data, InStr(Data, vbCrLf) + 1)
            Next
        ElseIf type = "SETTING" Then
            ' SETTING reads 101 lines (indexes 0 to 100); a file with fewer lines makes Mid fail
            ' and ends in Err1 before any control is changed.
            For F = 0 To 100
                valuename(F) = Mid(Data, 1, InStr(Data, ",") - 1)
                Data = Mid(Data, InStr(Data, ",") + 1)
                If InStr(Data, vbCrLf) > 1 And InStr(Data, vbCrLf) < 50 Then
                    Value(F) = Strings.Left(Data, InStr(Data, vbCrLf) - 1)
                Else
                    Value(F) = Strings.Left(Data, InStr(Data, vbCr) - 1)
                End If
                Data = Mid(Data, InStr(Data, vbCrLf) + 1) 'Ext FrmSetting

            Next
        End If

        ' bStartUp stays True while the controls are filled below and is cleared at both EndProc
        ' and Err1.
        bStartUp = True
        ' A single-space value leaves the control as it was; a Nothing entry is not equal to " "
        ' and so clears the text.
        If Value(1) <> " " Then TextBox1.Text = Value(1) 'File
        If Value(2) <> " " Then TextBox2.Text = Value(2)
        If Value(3) <> " " Then TextBox3.Text = Value(3)
        If Value(4) <> " " Then TextBox4.Text = Value(4)
        If Value(5) <> " " Then TextBox5.Text = Value(5)
        If Value(6) <> " " Then TextBox6.Text = Value(6) 'End 計算条件
        If Value(7) <> " " Then TextBox7.Text = Value(7)
        If Value(8) <> " " Then TextBox8.Text = Value(8)
        If Value(9) <> " " Then TextBox9.Text = Value(9)
        If Value(10) <> " " Then TextBox10.Text = Value(10)
        ' The text is converted to a number for this comparison, so "1" shows black and "3" shows
        ' red; non-numeric text raises an error handled at Err1.
        If TextBox10.Text = 1 Then
            TextBox10.ForeColor = Color.Black
        Else
            TextBox10.ForeColor = Color.Red
        End If 'End 分散層数
        If Value(11) <> " " Then TextBox11.Text = Value(11)
        If Value(12) <> " " Then TextBox12.Text = Value(12)
        If Value(13) <> " " Then TextBox13.Text = Value(13)
        If Value(14) <> " " Then TextBox14.Text = Value(14)
        If Value(15) <> " " Then TextBox15.Text = Value(15) 'End  音源タイミング
        If Value(16) <> " " Then TextBox16.Text = Value(16)
        If Value(17) <> " " Then TextBox17.Text = Value(17)
        If Value(18) <> " " Then TextBox18.Text = Value(18)
        If Value(19) <> " " Then TextBox19.Text = Value(19)
        If Value(20) <> " " Then TextBox20.Text = Value(20)
        If Value(21) <> " " Then TextBox21.Text = Value(21)
        If Value(22) <> " " Then TextBox22.Text = Value(22)
        If Value(23) <> " " Then TextBox23.Text = Value(23)
        If Value(24) <> " " Then TextBox24.Text = Value(24)
        If Value(59) <> " " Then ImageFileName = Value(59)
        ' In these single-line forms the Else belongs to the inner If: "ON" checks the control and
        ' any other non-space value unchecks it. Indexes 78 and 79 are not used.
        If Value(60) <> " " Then If Value(60) = "ON" Then CheckBox1.Checked = True Else CheckBox1.Checked = False
        If Value(61) <> " " Then If Value(61) = "ON" Then CheckBox2.Checked = True Else CheckBox2.Checked = False
        If Value(62) <> " " Then If Value(62) = "ON" Then CheckBox3.Checked = True Else CheckBox3.Checked = False
        If Value(63) <> " " Then If Value(63) = "ON" Then CheckBox4.Checked = True Else CheckBox4.Checked = False
        If Value(64) <> " " Then If Value(64) = "ON" Then CheckBox5.Checked = True Else CheckBox5.Checked = False
        If Value(65) <> " " Then If Value(65) = "ON" Then CheckBox6.Checked = True Else CheckBox6.Checked = False
        If Value(66) <> " " Then If Value(66) = "ON" Then CheckBox7.Checked = True Else CheckBox7.Checked = False
        If Value(67) <> " " Then If Value(67) = "ON" Then CheckBox8.Checked = True Else CheckBox8.Checked = False
        If Value(68) <> " " Then If Value(68) = "ON" Then CheckBox9.Checked = True Else CheckBox9.Checked = False
        If Value(69) <> " " Then If Value(69) = "ON" Then CheckBox10.Checked = True Else CheckBox10.Checked = False
        If Value(70) <> " " Then If Value(70) = "ON" Then CheckBox11.Checked = True Else CheckBox11.Checked = False
        If Value(71) <> " " Then If Value(71) = "ON" Then CheckBox16.Checked = True Else CheckBox16.Checked = False
        If Value(72) <> " " Then If Value(72) = "ON" Then CheckBox17.Checked = True Else CheckBox17.Checked = False
        If Value(73) <> " " Then If Value(73) = "ON" Then CheckBox18.Checked = True Else CheckBox18.Checked = False
        If Value(74) <> " " Then If Value(74) = "ON" Then CheckBox19.Checked = True Else CheckBox19.Checked = False
        If Value(75) <> " " Then If Value(75) = "ON" Then CheckBox20.Checked = True Else CheckBox20.Checked = False
        If Value(76) <> " " Then If Value(76) = "ON" Then CheckBox21.Checked = True Else CheckBox21.Checked = False
        If Value(77) <> " " Then If Value(77) = "ON" Then CheckBox22.Checked = True Else CheckBox22.Checked = False
        If Value(80) <> " " Then If Value(80) = "ON" Then RadioButton1.Checked = True Else RadioButton1.Checked = False
        If Value(81) <> " " Then If Value(81) = "ON" Then RadioButton2.Checked = True Else RadioButton2.Checked = False
        If Value(82) <> " " Then If Value(82) = "ON" Then RadioButton3.Checked = True Else RadioButton3.Checked = False
        If Value(83) <> " " Then If Value(83) = "ON" Then RadioButton4.Checked = True Else RadioButton4.Checked = False
        If Value(84) <> " " Then If Value(84) = "ON" Then RadioButton5.Checked = True Else RadioButton5.Checked = False
        If Value(85) <> " " Then If Value(85) = "ON" Then RadioButton6.Checked = True Else RadioButton6.Checked = False
        If Value(86) <> " " Then If Value(86) = "ON" Then RadioButton7.Checked = True Else RadioButton7.Checked = False
        If Value(87) <> " " Then If Value(87) = "ON" Then RadioButton8.Checked = True Else RadioButton8.Checked = False
        If Value(88) <> " " Then If Value(88) = "ON" Then RadioButton9.Checked = True Else RadioButton9.Checked = False
        If Value(89) <> " " Then If Value(89) = "ON" Then RadioButton10.Checked = True Else RadioButton10.Checked = False
        If Value(90) <> " " Then If Value(90) = "ON" Then RadioButton11.Checked = True Else RadioButton11.Checked = False
        If type = "STATUS" Then
            ' Position and size are applied only inside these open ranges, e.g. a width of 800 is
            ' ignored and the current width kept.
            If Val(Value(101)) > 1 And Val(Value(101)) < 60000 Then Me.Left = Val(Value(101))
            If Val(Value(102)) > 1 And Val(Value(102)) < 20000 Then Me.Top = Val(Value(102))
            If Val(Value(103)) > 1000 And Val(Value(103)) < 60000 Then Me.Width = Val(Value(103))
            If Val(Value(104)) > 1000 And Val(Value(104)) < 20000 Then Me.Height = Val(Value(104))
            FormSizePosAdjust()
            ' F runs to 26 and reads Value(105) to Value(130), but only F 1 to 14 (Value(105) to
            ' Value(118)) match a case; the rest do nothing.
            For F = 1 To 26
                valdata = Value(F + 104)
                Select Case F
                Case 1 : StringToColor(valdata, ColorScale)
                Case 2 : StringToColor(valdata, ColorLightScale)
                Case 3 : StringToColor(valdata, ColorDarkScale)
                Case 4 : StringToColor(valdata, ColorOrgWave)
                Case 5 : StringToColor(valdata, ColorDistribution)
                Case 6 : StringToColor(valdata, ColorWaveDistributed)
                Case 7 : StringToColor(valdata, ColorOrgDistribution)
                Case 8 : StringToColor(valdata, Color1stTimeLag)
                Case 9 : StringToColor(valdata, ColorOrgWave1)
                Case 10 : StringToColor(valdata, ColorOrgWave2)
                Case 11 : StringToColor(valdata, ColorOrgWave3)
                Case 12 : StringToColor(valdata, ColorOrgWave4)
                Case 13 : StringToColor(valdata, ColorWaveDistributed2)
                Case 14 : StringToColor(valdata, ColorDistribution2)
                End Select
            Next
            ' SetColors runs only after all fourteen color strings have been passed to
            ' StringToColor.
            SetColors()

        End If
        ' The window title shows the loaded path, cut short by Shorten when it is long.
        Me.Text = MeText & Shorten(sSelectedFile)
        DrawAll()

EndProc:
        Me.Cursor = Cursors.Default
        ' Exit Sub keeps the normal path from falling into the Err1 handler below.
        bStartUp = False : Exit Sub
Err1:
        If Err.Number <> 0 Then
            Data = "Error # " & Str(Err.Number) & " was generated by " & Err.Source & vbCrLf & Err.Description
            MsgBox(Data, vbInformation, "Error")
        End If
        Me.Cursor = Cursors.Default
        bStartUp = False
    End Sub

    ''' <summary>
    ''' Strings longer than 30 characters keep the first 10 characters and the last 21, joined by
    ''' "....". A 40-character path gives Mid(s, 20), i.e. characters 20 to 40, for a 35-character
    ''' result.
    ''' </summary>
    Private Function Shorten(ByVal s As String) As String
        If Len(s) > 30 Then
            s = Mid(s, 1, 10) & "...." & Mid(s, Len(s) - 20)
        End If
        Return s
    End Function
End Class
